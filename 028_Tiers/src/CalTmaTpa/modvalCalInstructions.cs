/*
 * Builds the ordered instruction text that each calibration page shows, one array of resource
 * strings per test. Most lists end with the same accept-or-reject step. Some entries are formatted
 * with values chosen at run time: the local decimal symbol, a supply voltage or current limit
 * picked by tier name, or the CurrentLimit entry of a calibration parameter table for the
 * connected radio. Positions matter because a step can refer to another by number, so inserting or
 * removing an entry can put that reference out of step.
 */
using System;
using System.Collections.Generic;
using Types;
using XpaCore;
using TerminalSupportSoftwareResources;


namespace Tiers.CalTmaTpa
{
    /// <summary>
    /// Holds only static methods that build a new array on each call, and keeps no state.
    /// </summary>
    static class modvalCalInstructions
    {
        /// <summary>
        /// The first step is formatted with CommonGlobals.DecimalSymbol(), so any decimal figure in
        /// the text follows the local separator.
        /// </summary>
        public static IEnumerable<string> TCXOInstructions()
        {
            string[] instructions = { string.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_ProvideAnUnmodulatedRfInputSignalAtGreaterThan20DbmFromAnAccurate01PpmRfSignalGeneratorSetToTheT, CommonGlobals.DecimalSymbol()),
                                       TerminalSupportSoftwareResources.Properties.Resources.cal_ClickTheCalibrateButton,
                                       TerminalSupportSoftwareResources.Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel };

            return instructions;
        }

        /// <summary>
        /// The tier name picks the supply voltage written into the first step: exactly "TPA" gives
        /// 7.5 and any other name gives 13.8. Both are formatted together with the local decimal
        /// symbol.
        /// </summary>
        public static IEnumerable<string> AD6521Instructions(Itier tier)
        {
            // string.Equals with two strings is an ordinal, case-sensitive comparison, so a tier
            // named "tpa" would get 13.8.
            string radioVoltage = string.Equals(tier.CurrentTierInfo.TierName, "TPA") ? "7.5" : "13.8";

            string[] instructions = { string.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_EnsureTheVoltageSupplyToTheRadioIsNear_Tk0_V10PercentMeasureTheExactVoltageAtTheRadioTerminalsWi, radioVoltage, CommonGlobals.DecimalSymbol()),
                                       TerminalSupportSoftwareResources.Properties.Resources.cal_ClickTheSetButton,
                                       TerminalSupportSoftwareResources.Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel };

            return instructions;
        }

        public static IEnumerable<string> ReceiverInstructions()
        {
            // Twelve steps: four calibrate presses at rising input levels, a change to the next
            // test frequency with a fifth press, a loop-back step, then the accept step. The
            // loop-back step is formatted with 9 because the ninth entry is the move to the next
            // test frequency, so adding or removing an earlier step means changing that number.
            string[] instructions = { TerminalSupportSoftwareResources.Properties.Resources.cal_ConnectASignalGeneratorAndPrepareItToGenerateASignalOnTheFirstFrequencyIdentifiedInTheTestFreque, 
                                            TerminalSupportSoftwareResources.Properties.Resources.cal_ClickTheCalibrateButton,
                                            TerminalSupportSoftwareResources.Properties.Resources.cal_IncreaseThePowerLevelToTheNewPowerLevelIdentifiedOnTheSignalInputLevelBoxDoNotIncreaseItPastThis,
                                            TerminalSupportSoftwareResources.Properties.Resources.cal_ClickTheCalibrateButton, 
                                            TerminalSupportSoftwareResources.Properties.Resources.cal_IncreaseThePowerLevelAgainToTheNewPowerLevelIdentifiedOnTheSignalInputLevelBoxDoNotIncreaseItPas,
                                            TerminalSupportSoftwareResources.Properties.Resources.cal_ClickTheCalibrateButton, 
                                            TerminalSupportSoftwareResources.Properties.Resources.cal_IncreaseThePowerLevelAgainToTheNewPowerLevelIdentifiedOnTheSignalInputLevelBoxDoNotIncreaseItPas,
                                            TerminalSupportSoftwareResources.Properties.Resources.cal_ClickTheCalibrateButton, 
                                            TerminalSupportSoftwareResources.Properties.Resources.cal_AdjustTheSignalGeneratorToGenerateASignalOnTheNextFrequencyIdentifiedInTheTestFrequencyBoxWithTh,
                                            TerminalSupportSoftwareResources.Properties.Resources.cal_ClickTheCalibrateButton,
                                            string.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_IfTheFinalFrequencyHasNotBeenCalibratedLoopBackToInstruction_Tk0_AndRepeatForTheNextTestFrequencyIfT, 9), // Loop back to Instructions.Receiver instruction.
                                            TerminalSupportSoftwareResources.Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel};
 
            return instructions;
        }

        /// <summary>
        /// Three fixed steps with no formatting and no table lookup.
        /// </summary>
        public static IEnumerable<string> MuteInstructions()
        {
            string[] instructions = {
                TerminalSupportSoftwareResources.Properties.Resources.cal_ConnectAnRfSignalGeneratorAndSetItToGenerateASignalAtTheFrequencyIndicatedBelow, 
                TerminalSupportSoftwareResources.Properties.Resources.cal_AdjustRfLevelUntilSinadReads12DbThenClickTheCalibrateButton,
                TerminalSupportSoftwareResources.Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel };

            return instructions;
        }

        /// <summary>
        /// The current limit comes from the CurrentLimit entry of the cfbFinalBiasOffsets table for
        /// the connected radio.
        /// </summary>
        public static IEnumerable<string> FinalBiasInstructions(ICalTier tier)
        {
            IDictionary<string, string> parameters = tier.CalParameters.GetTableForConnectedRadio(tier, 
                "cfbFinalBiasOffsets");
                
            // The table and key lookups have no null check, so a missing table or key surfaces as
            // an exception rather than a shorter list.
            string currentLimit = parameters["CurrentLimit"];

            string[] instructions = {
                string.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A, currentLimit), 
                TerminalSupportSoftwareResources.Properties.Resources.cal_ReadTheCurrentInMaDrawnByTheRadioFromTheDigitalPowerSupplysAmmeterEnterThisNumberInFieldLabelled,
                TerminalSupportSoftwareResources.Properties.Resources.cal_IncreaseTheLevelOnEachDacSliderSlowlyUntilTheTargetCurrentLevelIsReadingOnTheDigitalPowerSupplys,
                TerminalSupportSoftwareResources.Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel};

            return instructions;
        }

        /// <summary>
        /// The current limit here is chosen by tier name rather than from a table: exactly "TMA HP"
        /// gives 1.5 A and every other tier gives 1 A.
        /// </summary>
        public static IEnumerable<string> TxDriverLimitInstructions(Itier tier)
        {
            string amps = string.Equals(tier.CurrentTierInfo.TierName, "TMA HP") ? "1.5" : "1"; 

            string[] instructions = { string.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A, amps), 
                 TerminalSupportSoftwareResources.Properties.Resources.cal_ReadTheCurrentInMaDrawnByTheRadioFromTheDigitalPowerSupplysAmmeterEnterThisNumberInFieldLabelled,
                 TerminalSupportSoftwareResources.Properties.Resources.cal_IncreaseDacSlowlyUntilTransmitterDriverBiasTargetCurrentReachedOnDigitalPowerSupplysAmmeterOrAsC,
                 TerminalSupportSoftwareResources.Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel };

            return instructions;
        }

        /// <summary>
        /// Reads CurrentLimit from cplTxPowerControlTargets, the same table whose MaxPowerLevelF
        /// entries supply the slider targets in the HPM clamp power test.
        /// </summary>
        public static IEnumerable<string> TxPowerControlInstructions(ICalTier tier)
        {
            IDictionary<string, string> parameters = tier.CalParameters.GetTableForConnectedRadio(tier,
                "cplTxPowerControlTargets");

            // The resource key of the fourth step names a go-to-instruction-3 button, and the
            // slider step is the third entry here, so that step should stay third.
            string currentLimit = parameters["CurrentLimit"];
            
            string[] instructions = { string.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A, currentLimit),
                                      TerminalSupportSoftwareResources.Properties.Resources.cal_ConnectAnRfPowerMeterToTheAntennaConnector, 
                                      TerminalSupportSoftwareResources.Properties.Resources.cal_SetEachOfTheDacSlidersInTurnUntilTheRfPowerMeterReadsTheTargetPowerLevelNextToTheSliderYouWillNo,
                                      TerminalSupportSoftwareResources.Properties.Resources.cal_IfNotAllFrequenciesHaveBeenCalibratedSelectTheNextFrequencyAndClickTheGoToInstruction3ButtonYouW,
                                      TerminalSupportSoftwareResources.Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel };
            
            return instructions;
        }

        /// <summary>
        /// Uses the same table and current limit as TxPowerControlInstructions, but has four steps
        /// instead of five, with a different slider step and no go-to-instruction step.
        /// </summary>
        public static IEnumerable<string> HPMClampPowerInstructions(ICalTier tier)
        {
            IDictionary<string, string> parameters = tier.CalParameters.GetTableForConnectedRadio(tier,
                "cplTxPowerControlTargets");

            string currentLimit = parameters["CurrentLimit"];

            string[] instructions = { string.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A, currentLimit),
                                      TerminalSupportSoftwareResources.Properties.Resources.cal_ConnectAnRfPowerMeterToTheAntennaConnector, 
                                      TerminalSupportSoftwareResources.Properties.Resources.cal_SetEachOfTheDacSlidersInTurnUntilTheRfPowerMeterReadsTheTargetPowerYouWillNotNeedToAcceptWhenCha,
                                      TerminalSupportSoftwareResources.Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel};
            
            return instructions;
        }

        /// <summary>
        /// objTier is not read, and the two steps are fixed.
        /// </summary>
        public static IEnumerable<string> MoveSenseInstructions(Itier objTier)
        {
            string[] instructions = { TerminalSupportSoftwareResources.Properties.Resources.cal_PlaceYourPortableOnALevelSurfaceLcdSideOnTheSurfaceThenClickTheCalibrateButtonToEnsureThereIsLit,
                                      TerminalSupportSoftwareResources.Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel };
            return instructions;
        }
    }
}
