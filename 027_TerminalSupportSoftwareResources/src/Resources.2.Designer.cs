namespace TerminalSupportSoftwareResources.Properties {
    public partial class Resources {
        
        public static string AValidTrunkingKeyMustBeConnectedToCreateATrunkingProfile {
            get {
                return ResourceManager.GetString("AValidTrunkingKeyMustBeConnectedToCreateATrunkingProfile", resourceCulture);
            }
        }
        
        public static string AValueOf_Tk0_IsNotAllowed {
            get {
                return ResourceManager.GetString("AValueOf_Tk0_IsNotAllowed", resourceCulture);
            }
        }
        
        public static string AValueOf110IsInvalidWhenUsingTheZveiDiallingScheme {
            get {
                return ResourceManager.GetString("AValueOf110IsInvalidWhenUsingTheZveiDiallingScheme", resourceCulture);
            }
        }
        
        public static string BacklightingLevelOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeContinu {
            get {
                return ResourceManager.GetString("BacklightingLevelOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeContinu", resourceCulture);
            }
        }
        
        public static string BackwardsCompatibilityDatabaseNotSupported {
            get {
                return ResourceManager.GetString("BackwardsCompatibilityDatabaseNotSupported", resourceCulture);
            }
        }
        
        public static string BackwardsCompatibilityDetectedAndRepairedInvalidDtmfSequences {
            get {
                return ResourceManager.GetString("BackwardsCompatibilityDetectedAndRepairedInvalidDtmfSequences", resourceCulture);
            }
        }
        
        public static string BackwardsCompatibilityListMemberLabelTooLong {
            get {
                return ResourceManager.GetString("BackwardsCompatibilityListMemberLabelTooLong", resourceCulture);
            }
        }
        
        public static string BackwardsCompatibilityListMemberLabelTooLongPrompt {
            get {
                return ResourceManager.GetString("BackwardsCompatibilityListMemberLabelTooLongPrompt", resourceCulture);
            }
        }
        
        public static string BackwardsCompatibilityMultipleDistanceSpeedThresholdsNotSupportForMptDmr {
            get {
                return ResourceManager.GetString("BackwardsCompatibilityMultipleDistanceSpeedThresholdsNotSupportForMptDmr", resourceCulture);
            }
        }
        
        public static string BackwardsCompatibilityMultipleTriggerProfilesNotSupported {
            get {
                return ResourceManager.GetString("BackwardsCompatibilityMultipleTriggerProfilesNotSupported", resourceCulture);
            }
        }
        
        public static string BackwardsCompatibilityMultipleTriggerProfilesNotSupportedDmr {
            get {
                return ResourceManager.GetString("BackwardsCompatibilityMultipleTriggerProfilesNotSupportedDmr", resourceCulture);
            }
        }
        
        public static string BackwardsCompatibilityNotImplementedBetween_Tk0_And_Tk1_ {
            get {
                return ResourceManager.GetString("BackwardsCompatibilityNotImplementedBetween_Tk0_And_Tk1_", resourceCulture);
            }
        }
        
        public static string BackwardsCompatibilityTooManyHuntChannelsForDB {
            get {
                return ResourceManager.GetString("BackwardsCompatibilityTooManyHuntChannelsForDB", resourceCulture);
            }
        }
        
        public static string Battery {
            get {
                return ResourceManager.GetString("Battery", resourceCulture);
            }
        }
        
        public static string BatteryFlat {
            get {
                return ResourceManager.GetString("BatteryFlat", resourceCulture);
            }
        }
        
        public static string BatteryLevelFlat {
            get {
                return ResourceManager.GetString("BatteryLevelFlat", resourceCulture);
            }
        }
        
        public static string BatteryLevelFull {
            get {
                return ResourceManager.GetString("BatteryLevelFull", resourceCulture);
            }
        }
        
        public static string BatteryLevelGood {
            get {
                return ResourceManager.GetString("BatteryLevelGood", resourceCulture);
            }
        }
        
        public static string BatteryLevelLow {
            get {
                return ResourceManager.GetString("BatteryLevelLow", resourceCulture);
            }
        }
        
        public static string BcdPin0 {
            get {
                return ResourceManager.GetString("BcdPin0", resourceCulture);
            }
        }
        
        public static string BcdPin1 {
            get {
                return ResourceManager.GetString("BcdPin1", resourceCulture);
            }
        }
        
        public static string BcdPin2 {
            get {
                return ResourceManager.GetString("BcdPin2", resourceCulture);
            }
        }
        
        public static string BcdPin3 {
            get {
                return ResourceManager.GetString("BcdPin3", resourceCulture);
            }
        }
        
        public static string BcdPin4 {
            get {
                return ResourceManager.GetString("BcdPin4", resourceCulture);
            }
        }
        
        public static string BCombine {
            get {
                return ResourceManager.GetString("BCombine", resourceCulture);
            }
        }
        
        public static string Blank {
            get {
                return ResourceManager.GetString("Blank", resourceCulture);
            }
        }
        
        public static string BluetoothNotAvailableOnMobile {
            get {
                return ResourceManager.GetString("BluetoothNotAvailableOnMobile", resourceCulture);
            }
        }
        
        public static string BlueToothPttSettingsWillBeDefaulted {
            get {
                return ResourceManager.GetString("BlueToothPttSettingsWillBeDefaulted", resourceCulture);
            }
        }
        
        public static string Both_Tk0_And_Tk1_AreSetToZeroForExternalAlert_Tk2_OneOf_Tk0_And_Tk1_MustBeANonzeroValue {
            get {
                return ResourceManager.GetString("Both_Tk0_And_Tk1_AreSetToZeroForExternalAlert_Tk2_OneOf_Tk0_And_Tk1_MustBeANonzeroValue", resourceCulture);
            }
        }
        
        public static string Both_Tk0_And_Tk1_MustBe0 {
            get {
                return ResourceManager.GetString("Both_Tk0_And_Tk1_MustBe0", resourceCulture);
            }
        }
        
        public static string BothSelectorsCannotBeSetToWorkgroups {
            get {
                return ResourceManager.GetString("BothSelectorsCannotBeSetToWorkgroups", resourceCulture);
            }
        }
        
        public static string BothSelectorsCannotBeSetToZones {
            get {
                return ResourceManager.GetString("BothSelectorsCannotBeSetToZones", resourceCulture);
            }
        }
        
        public static string BrazilCompliancePreProgramValidation {
            get {
                return ResourceManager.GetString("BrazilCompliancePreProgramValidation", resourceCulture);
            }
        }
        
        public static string BrazilCompliancePreProgramValidation110w {
            get {
                return ResourceManager.GetString("BrazilCompliancePreProgramValidation110w", resourceCulture);
            }
        }
        
        public static string BrazilianComplianceStandardsAreOnlyAvailableOnB1AndK5Band {
            get {
                return ResourceManager.GetString("BrazilianComplianceStandardsAreOnlyAvailableOnB1AndK5Band", resourceCulture);
            }
        }
        
        public static string BrazilianComplianceStandardsEmergencyTxOnHighPower {
            get {
                return ResourceManager.GetString("BrazilianComplianceStandardsEmergencyTxOnHighPower", resourceCulture);
            }
        }
        
        public static string BrazilianComplianceStandardsTxPowerLimitB1 {
            get {
                return ResourceManager.GetString("BrazilianComplianceStandardsTxPowerLimitB1", resourceCulture);
            }
        }
        
        public static string BrazilianComplianceStandardsTxPowerLimitK5 {
            get {
                return ResourceManager.GetString("BrazilianComplianceStandardsTxPowerLimitK5", resourceCulture);
            }
        }
        
        public static string BusyDetect {
            get {
                return ResourceManager.GetString("BusyDetect", resourceCulture);
            }
        }
        
        public static string BusyDetectSubaud {
            get {
                return ResourceManager.GetString("BusyDetectSubaud", resourceCulture);
            }
        }
        
        public static string BusyStatus {
            get {
                return ResourceManager.GetString("BusyStatus", resourceCulture);
            }
        }
        
        public static string BusyStatusradioHasService {
            get {
                return ResourceManager.GetString("BusyStatusradioHasService", resourceCulture);
            }
        }
        
        public static string cal_Ad6521VoltageReferenceCalibrationComplete {
            get {
                return ResourceManager.GetString("cal_Ad6521VoltageReferenceCalibrationComplete", resourceCulture);
            }
        }
        
        public static string cal_Ad6521VoltageReferenceCalibrationFailedBecauseOfAnOutOfRangeReferenceCalibrationRegisterValueThe {
            get {
                return ResourceManager.GetString("cal_Ad6521VoltageReferenceCalibrationFailedBecauseOfAnOutOfRangeReferenceCalibrationRegisterValueThe", resourceCulture);
            }
        }
        
        public static string cal_Ad6521VoltageReferenceCalibrationFailedBecauseTheInternalVoltageMeasurementWasNotCloseToTheEnter {
            get {
                return ResourceManager.GetString("cal_Ad6521VoltageReferenceCalibrationFailedBecauseTheInternalVoltageMeasurementWasNotCloseToTheEnter", resourceCulture);
            }
        }
        
        public static string cal_AdcVoltageReferenceCalibrationComplete {
            get {
                return ResourceManager.GetString("cal_AdcVoltageReferenceCalibrationComplete", resourceCulture);
            }
        }
        
        public static string cal_AdcVoltageReferenceCalibrationFailedBecauseOfAnOutOfRangeReferenceCalibrationRegisterValueTheCa {
            get {
                return ResourceManager.GetString("cal_AdcVoltageReferenceCalibrationFailedBecauseOfAnOutOfRangeReferenceCalibrationRegisterValueTheCa", resourceCulture);
            }
        }
        
        public static string cal_AdcVoltageReferenceCalibrationFailedBecauseTheInternalVoltageMeasurementWasNotCloseToTheEntered {
            get {
                return ResourceManager.GetString("cal_AdcVoltageReferenceCalibrationFailedBecauseTheInternalVoltageMeasurementWasNotCloseToTheEntered", resourceCulture);
            }
        }
        
        public static string cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A {
            get {
                return ResourceManager.GetString("cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A", resourceCulture);
            }
        }
        
        public static string cal_AdjustRfLevelUntilSinadReads12DbThenClickTheCalibrateButton {
            get {
                return ResourceManager.GetString("cal_AdjustRfLevelUntilSinadReads12DbThenClickTheCalibrateButton", resourceCulture);
            }
        }
        
        public static string cal_AdjustTheSignalGeneratorToGenerateASignalOnTheNextFrequencyIdentifiedInTheTestFrequencyBoxWithTh {
            get {
                return ResourceManager.GetString("cal_AdjustTheSignalGeneratorToGenerateASignalOnTheNextFrequencyIdentifiedInTheTestFrequencyBoxWithTh", resourceCulture);
            }
        }
        
        public static string cal_AgcCalibrationForCurrentPowerLevelDone {
            get {
                return ResourceManager.GetString("cal_AgcCalibrationForCurrentPowerLevelDone", resourceCulture);
            }
        }
        
        public static string cal_AgcVoltageValue {
            get {
                return ResourceManager.GetString("cal_AgcVoltageValue", resourceCulture);
            }
        }
        
        public static string cal_CalibrationCommandError {
            get {
                return ResourceManager.GetString("cal_CalibrationCommandError", resourceCulture);
            }
        }
        
        public static string cal_ClickTheCalibrateButton {
            get {
                return ResourceManager.GetString("cal_ClickTheCalibrateButton", resourceCulture);
            }
        }
        
        public static string cal_ClickTheSetButton {
            get {
                return ResourceManager.GetString("cal_ClickTheSetButton", resourceCulture);
            }
        }
        
        public static string cal_Command46FailureDuringAd6521VoltageReferenceCalibrationTest {
            get {
                return ResourceManager.GetString("cal_Command46FailureDuringAd6521VoltageReferenceCalibrationTest", resourceCulture);
            }
        }
        
        public static string cal_ConnectAnRfPowerMeterToTheAntennaConnector {
            get {
                return ResourceManager.GetString("cal_ConnectAnRfPowerMeterToTheAntennaConnector", resourceCulture);
            }
        }
        
        public static string cal_ConnectAnRfSignalGeneratorAndSetItToGenerateASignalAtTheFrequencyIndicatedBelow {
            get {
                return ResourceManager.GetString("cal_ConnectAnRfSignalGeneratorAndSetItToGenerateASignalAtTheFrequencyIndicatedBelow", resourceCulture);
            }
        }
        
        public static string cal_ConnectASignalGeneratorAndPrepareItToGenerateASignalOnTheFirstFrequencyIdentifiedInTheTestFreque {
            get {
                return ResourceManager.GetString("cal_ConnectASignalGeneratorAndPrepareItToGenerateASignalOnTheFirstFrequencyIdentifiedInTheTestFreque", resourceCulture);
            }
        }
        
        public static string cal_EnsureTheVoltageSupplyToTheRadioIsNear_Tk0_V10PercentMeasureTheExactVoltageAtTheRadioTerminalsWi {
            get {
                return ResourceManager.GetString("cal_EnsureTheVoltageSupplyToTheRadioIsNear_Tk0_V10PercentMeasureTheExactVoltageAtTheRadioTerminalsWi", resourceCulture);
            }
        }
        
        public static string cal_FinalBias1FinalBias2AndTxDriverBiasLimitTestsMustBePerformedPriorToPowerControlTest {
            get {
                return ResourceManager.GetString("cal_FinalBias1FinalBias2AndTxDriverBiasLimitTestsMustBePerformedPriorToPowerControlTest", resourceCulture);
            }
        }
        
        public static string cal_FinalBias1FinalBias2TxDriverBiasLimitAndClampPowerTestsMustBePerformedPriorToPowerControlTest {
            get {
                return ResourceManager.GetString("cal_FinalBias1FinalBias2TxDriverBiasLimitAndClampPowerTestsMustBePerformedPriorToPowerControlTest", resourceCulture);
            }
        }
        
        public static string cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel {
            get {
                return ResourceManager.GetString("cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel", resourceCulture);
            }
        }
        
        public static string cal_FrontEndTuneLimit {
            get {
                return ResourceManager.GetString("cal_FrontEndTuneLimit", resourceCulture);
            }
        }
        
        public static string cal_IfNotAllFrequenciesHaveBeenCalibratedSelectTheNextFrequencyAndClickTheGoToInstruction3ButtonYouW {
            get {
                return ResourceManager.GetString("cal_IfNotAllFrequenciesHaveBeenCalibratedSelectTheNextFrequencyAndClickTheGoToInstruction3ButtonYouW", resourceCulture);
            }
        }
        
        public static string cal_IfTheFinalFrequencyHasNotBeenCalibratedLoopBackToInstruction_Tk0_AndRepeatForTheNextTestFrequencyIfT {
            get {
                return ResourceManager.GetString("cal_IfTheFinalFrequencyHasNotBeenCalibratedLoopBackToInstruction_Tk0_AndRepeatForTheNextTestFrequencyIfT", resourceCulture);
            }
        }
        
        public static string cal_IncreaseDacSlowlyUntilTransmitterDriverBiasTargetCurrentReachedOnDigitalPowerSupplysAmmeterOrAsC {
            get {
                return ResourceManager.GetString("cal_IncreaseDacSlowlyUntilTransmitterDriverBiasTargetCurrentReachedOnDigitalPowerSupplysAmmeterOrAsC", resourceCulture);
            }
        }
        
        public static string cal_IncreaseTheLevelOnEachDacSliderSlowlyUntilTheTargetCurrentLevelIsReadingOnTheDigitalPowerSupplys {
            get {
                return ResourceManager.GetString("cal_IncreaseTheLevelOnEachDacSliderSlowlyUntilTheTargetCurrentLevelIsReadingOnTheDigitalPowerSupplys", resourceCulture);
            }
        }
        
        public static string cal_IncreaseThePowerLevelAgainToTheNewPowerLevelIdentifiedOnTheSignalInputLevelBoxDoNotIncreaseItPas {
            get {
                return ResourceManager.GetString("cal_IncreaseThePowerLevelAgainToTheNewPowerLevelIdentifiedOnTheSignalInputLevelBoxDoNotIncreaseItPas", resourceCulture);
            }
        }
        
        public static string cal_IncreaseThePowerLevelToTheNewPowerLevelIdentifiedOnTheSignalInputLevelBoxDoNotIncreaseItPastThis {
            get {
                return ResourceManager.GetString("cal_IncreaseThePowerLevelToTheNewPowerLevelIdentifiedOnTheSignalInputLevelBoxDoNotIncreaseItPastThis", resourceCulture);
            }
        }
        
        public static string cal_LowRfLevelDetectedCheckSignalGeneratorFrequencyAndAmplitudeAndClickCalibrateAgain {
            get {
                return ResourceManager.GetString("cal_LowRfLevelDetectedCheckSignalGeneratorFrequencyAndAmplitudeAndClickCalibrateAgain", resourceCulture);
            }
        }
        
        public static string cal_PlaceYourPortableOnALevelSurfaceLcdSideOnTheSurfaceThenClickTheCalibrateButtonToEnsureThereIsLit {
            get {
                return ResourceManager.GetString("cal_PlaceYourPortableOnALevelSurfaceLcdSideOnTheSurfaceThenClickTheCalibrateButtonToEnsureThereIsLit", resourceCulture);
            }
        }
        
        public static string cal_PleaseCalibrateAtLowestFrequencyInBandFirstDeltaGainValuesHaveNotBeenSet {
            get {
                return ResourceManager.GetString("cal_PleaseCalibrateAtLowestFrequencyInBandFirstDeltaGainValuesHaveNotBeenSet", resourceCulture);
            }
        }
        
        public static string cal_ProvideAnUnmodulatedRfInputSignalAtGreaterThan20DbmFromAnAccurate01PpmRfSignalGeneratorSetToTheT {
            get {
                return ResourceManager.GetString("cal_ProvideAnUnmodulatedRfInputSignalAtGreaterThan20DbmFromAnAccurate01PpmRfSignalGeneratorSetToTheT", resourceCulture);
            }
        }
        
        public static string cal_RadioInUnknownState {
            get {
                return ResourceManager.GetString("cal_RadioInUnknownState", resourceCulture);
            }
        }
        
        public static string cal_RampProfileDataContainsAtLeastOneInvalidValueOrDoesNotContainAllPoints {
            get {
                return ResourceManager.GetString("cal_RampProfileDataContainsAtLeastOneInvalidValueOrDoesNotContainAllPoints", resourceCulture);
            }
        }
        
        public static string cal_ReadTheCurrentInMaDrawnByTheRadioFromTheDigitalPowerSupplysAmmeterEnterThisNumberInFieldLabelled {
            get {
                return ResourceManager.GetString("cal_ReadTheCurrentInMaDrawnByTheRadioFromTheDigitalPowerSupplysAmmeterEnterThisNumberInFieldLabelled", resourceCulture);
            }
        }
        
        public static string cal_ReceiverCalibrationForCurrentFrequencyDone {
            get {
                return ResourceManager.GetString("cal_ReceiverCalibrationForCurrentFrequencyDone", resourceCulture);
            }
        }
        
        public static string cal_RssiDeltaGain {
            get {
                return ResourceManager.GetString("cal_RssiDeltaGain", resourceCulture);
            }
        }
        
        public static string cal_RxGainFactorK {
            get {
                return ResourceManager.GetString("cal_RxGainFactorK", resourceCulture);
            }
        }
        
        public static string cal_SetEachOfTheDacSlidersInTurnUntilTheRfPowerMeterReadsTheTargetPowerLevelNextToTheSliderYouWillNo {
            get {
                return ResourceManager.GetString("cal_SetEachOfTheDacSlidersInTurnUntilTheRfPowerMeterReadsTheTargetPowerLevelNextToTheSliderYouWillNo", resourceCulture);
            }
        }
        
        public static string cal_SetEachOfTheDacSlidersInTurnUntilTheRfPowerMeterReadsTheTargetPowerYouWillNotNeedToAcceptWhenCha {
            get {
                return ResourceManager.GetString("cal_SetEachOfTheDacSlidersInTurnUntilTheRfPowerMeterReadsTheTargetPowerYouWillNotNeedToAcceptWhenCha", resourceCulture);
            }
        }
        
        public static string cal_SigLevelFor_Tk0_NotFound {
            get {
                return ResourceManager.GetString("cal_SigLevelFor_Tk0_NotFound", resourceCulture);
            }
        }
        
        public static string cal_SignalStrengthMayBeTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm {
            get {
                return ResourceManager.GetString("cal_SignalStrengthMayBeTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm", resourceCulture);
            }
        }
        
        public static string cal_TcxoCalibrationComplete {
            get {
                return ResourceManager.GetString("cal_TcxoCalibrationComplete", resourceCulture);
            }
        }
        
        public static string cal_TcxoCalibrationFailed_Tk0_RespondedWithOnly_Tk1_Values {
            get {
                return ResourceManager.GetString("cal_TcxoCalibrationFailed_Tk0_RespondedWithOnly_Tk1_Values", resourceCulture);
            }
        }
        
        public static string cal_TcxoCalibrationFailedFailureToAssignAccurateVolatileRxAndTxTcxoCalOffsetsToRadioWith371Command {
            get {
                return ResourceManager.GetString("cal_TcxoCalibrationFailedFailureToAssignAccurateVolatileRxAndTxTcxoCalOffsetsToRadioWith371Command", resourceCulture);
            }
        }
        
        public static string cal_TcxoCalibrationOffsetNotConfirmedOrRssiSignalStrengthTooLowCheckTheRfSignalLineOrIncreaseThePowe {
            get {
                return ResourceManager.GetString("cal_TcxoCalibrationOffsetNotConfirmedOrRssiSignalStrengthTooLowCheckTheRfSignalLineOrIncreaseThePowe", resourceCulture);
            }
        }
        
        public static string cal_TcxoTestFailedRssiSignalStrengthTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm {
            get {
                return ResourceManager.GetString("cal_TcxoTestFailedRssiSignalStrengthTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm", resourceCulture);
            }
        }
        
        public static string cal_The_Tk0_IsOutOfRangeTheCalibrationTestWillNeedToBeRestarted {
            get {
                return ResourceManager.GetString("cal_The_Tk0_IsOutOfRangeTheCalibrationTestWillNeedToBeRestarted", resourceCulture);
            }
        }
        
        public static string cal_TheAttachedRadioDoesNotMatchTheSelectedTier {
            get {
                return ResourceManager.GetString("cal_TheAttachedRadioDoesNotMatchTheSelectedTier", resourceCulture);
            }
        }
        
        public static string cal_ThePortablesFinalBiasTestMustBePerformedPriorToThePowerControlTest {
            get {
                return ResourceManager.GetString("cal_ThePortablesFinalBiasTestMustBePerformedPriorToThePowerControlTest", resourceCulture);
            }
        }
        
        public static string cal_TheRadioIsNotRespondingCorrectlyToTheR00CommandRadioInterrogationCannotContinuePleaseCheckYourFi {
            get {
                return ResourceManager.GetString("cal_TheRadioIsNotRespondingCorrectlyToTheR00CommandRadioInterrogationCannotContinuePleaseCheckYourFi", resourceCulture);
            }
        }
        
        public static string cal_TheSelectedBandIsNotSupported {
            get {
                return ResourceManager.GetString("cal_TheSelectedBandIsNotSupported", resourceCulture);
            }
        }
        
        public static string cal_TheSpecifiedFrequencyRangesDoNotCorrespondToAnyKnownBandTheDefaultBandWillBeUsed {
            get {
                return ResourceManager.GetString("cal_TheSpecifiedFrequencyRangesDoNotCorrespondToAnyKnownBandTheDefaultBandWillBeUsed", resourceCulture);
            }
        }
        
        public static string cal_ThisFileMayBeCorruptPleaseTryAgainWithAFreshBackupFile {
            get {
                return ResourceManager.GetString("cal_ThisFileMayBeCorruptPleaseTryAgainWithAFreshBackupFile", resourceCulture);
            }
        }
        
        public static string cal_UnableToPerformTestShutdownCommandsForThisRadio {
            get {
                return ResourceManager.GetString("cal_UnableToPerformTestShutdownCommandsForThisRadio", resourceCulture);
            }
        }
        
        public static string cal_VcoCalibrationFailedM3NumeratorBeingWrittenAsDefault_Tk0_ {
            get {
                return ResourceManager.GetString("cal_VcoCalibrationFailedM3NumeratorBeingWrittenAsDefault_Tk0_", resourceCulture);
            }
        }
        
        public static string cal_VcoModDeviationCalibrationComplete {
            get {
                return ResourceManager.GetString("cal_VcoModDeviationCalibrationComplete", resourceCulture);
            }
        }
        
        public static string cal_VcoTestFailedSignalStrengthMayBeTooLowTheVcoLockCheckFailedOrVerificationOfResultFailed {
            get {
                return ResourceManager.GetString("cal_VcoTestFailedSignalStrengthMayBeTooLowTheVcoLockCheckFailedOrVerificationOfResultFailed", resourceCulture);
            }
        }
        
        public static string cal_YouWillOverwriteTheCalibrationDataInTheRadioWithThisProgramRadioAction_Tk0_AreYouSureYouWishToCo {
            get {
                return ResourceManager.GetString("cal_YouWillOverwriteTheCalibrationDataInTheRadioWithThisProgramRadioAction_Tk0_AreYouSureYouWishToCo", resourceCulture);
            }
        }
        
        public static string Call_Tk0_ {
            get {
                return ResourceManager.GetString("Call_Tk0_", resourceCulture);
            }
        }
        
        public static string Call_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("Call_Tk0__Tk1_", resourceCulture);
            }
        }
        
        public static string CallDiversion {
            get {
                return ResourceManager.GetString("CallDiversion", resourceCulture);
            }
        }
        
        public static string CallerId {
            get {
                return ResourceManager.GetString("CallerId", resourceCulture);
            }
        }
        
        public static string CallList {
            get {
                return ResourceManager.GetString("CallList", resourceCulture);
            }
        }
        
        public static string CallList_Tk0_ {
            get {
                return ResourceManager.GetString("CallList_Tk0_", resourceCulture);
            }
        }
        
        public static string CallList_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("CallList_Tk0__Tk1_", resourceCulture);
            }
        }
        
        public static string CallList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisCallList {
            get {
                return ResourceManager.GetString("CallList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisCallList", resourceCulture);
            }
        }
        
        public static string CallList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisCallListForAProtectedTrunkingProfile {
            get {
                return ResourceManager.GetString("CallList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisCallListForAProtectedTrunkingProfile", resourceCulture);
            }
        }
        
        public static string CallLists {
            get {
                return ResourceManager.GetString("CallLists", resourceCulture);
            }
        }
        
        public static string CallOptionsCallQueuingWillBeTreatedAsSetToSingleUnansweredOnAllMptNetworks {
            get {
                return ResourceManager.GetString("CallOptionsCallQueuingWillBeTreatedAsSetToSingleUnansweredOnAllMptNetworks", resourceCulture);
            }
        }
        
        public static string CallOptionsDtmfDiallingOptionWillBeTreatedAsSetToUncheckedOnAllMptNetworks {
            get {
                return ResourceManager.GetString("CallOptionsDtmfDiallingOptionWillBeTreatedAsSetToUncheckedOnAllMptNetworks", resourceCulture);
            }
        }
        
        public static string CallSetupStatus {
            get {
                return ResourceManager.GetString("CallSetupStatus", resourceCulture);
            }
        }
        
        public static string CallSetupStatusradioIdle {
            get {
                return ResourceManager.GetString("CallSetupStatusradioIdle", resourceCulture);
            }
        }
        
        public static string CallString_Tk0_ {
            get {
                return ResourceManager.GetString("CallString_Tk0_", resourceCulture);
            }
        }
        
        public static string Cancel {
            get {
                return ResourceManager.GetString("Cancel", resourceCulture);
            }
        }
        
        public static string Cannot_Delete_Assignment_It_is_used_As_Startup_Workgroup {
            get {
                return ResourceManager.GetString("Cannot_Delete_Assignment_It_is_used_As_Startup_Workgroup", resourceCulture);
            }
        }
        
        public static string Cannot_Delete_Assignment_It_is_used_As_Startup_Zone {
            get {
                return ResourceManager.GetString("Cannot_Delete_Assignment_It_is_used_As_Startup_Zone", resourceCulture);
            }
        }
        
        public static string CannotAddAControlStatusAllPossibleStatusValuesAreInUsePleaseRemoveOneOrMoreAutoacknowledgeAniFixedFo {
            get {
                return ResourceManager.GetString("CannotAddAControlStatusAllPossibleStatusValuesAreInUsePleaseRemoveOneOrMoreAutoacknowledgeAniFixedFo", resourceCulture);
            }
        }
        
        public static string CannotAddANormalHuntChannelAsAllChannelAreInUse {
            get {
                return ResourceManager.GetString("CannotAddANormalHuntChannelAsAllChannelAreInUse", resourceCulture);
            }
        }
        
        public static string CannotAddNetworkTheTotalNumberOf_Tk0_AllowedAcrossAllNetworksIs_Tk1_ {
            get {
                return ResourceManager.GetString("CannotAddNetworkTheTotalNumberOf_Tk0_AllowedAcrossAllNetworksIs_Tk1_", resourceCulture);
            }
        }
        
        public static string CannotAddScanGroupForTerminalRepeater {
            get {
                return ResourceManager.GetString("CannotAddScanGroupForTerminalRepeater", resourceCulture);
            }
        }
        
        public static string CannotAddTalkgroupDueToNoFreeIdsInRestriction {
            get {
                return ResourceManager.GetString("CannotAddTalkgroupDueToNoFreeIdsInRestriction", resourceCulture);
            }
        }
        
        public static string CannotAddThisChannelAsAnInZoneScanGroupMemberAsItIsATerminalRepeaterChannel {
            get {
                return ResourceManager.GetString("CannotAddThisChannelAsAnInZoneScanGroupMemberAsItIsATerminalRepeaterChannel", resourceCulture);
            }
        }
        
        public static string CannotAnticloneThisProfileAsTheCallListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile {
            get {
                return ResourceManager.GetString("CannotAnticloneThisProfileAsTheCallListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile", resourceCulture);
            }
        }
        
        public static string CannotAnticloneThisProfileAsTheSiteListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile {
            get {
                return ResourceManager.GetString("CannotAnticloneThisProfileAsTheSiteListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile", resourceCulture);
            }
        }
        
        public static string CannotAnticloneThisProfileAsTheTalkgroupListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile {
            get {
                return ResourceManager.GetString("CannotAnticloneThisProfileAsTheTalkgroupListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile", resourceCulture);
            }
        }
        
        public static string CannotAssign3WaySelectorToEncryptionAsAFunctionKeyOrMenuHasAlreadyBeenAssigned {
            get {
                return ResourceManager.GetString("CannotAssign3WaySelectorToEncryptionAsAFunctionKeyOrMenuHasAlreadyBeenAssigned", resourceCulture);
            }
        }
    }
}
