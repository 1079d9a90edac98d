/*
 * Supplies the validation rules for a calibration tier, forwarding field, focus, trigger,
 * instruction and final checks to module helpers along with the tier cast in Initialize, which
 * must be called before any of them. Initialize also builds the form-permission helper and keeps
 * the validator that the Validator property exposes and AddSideEffect forwards to. Form validation
 * adds its own failure handling: it can warn the user and return the radio to the ready state, and
 * it asks the messenger to switch to the specifications form. Programming is allowed without
 * checks, but pre-program validation asks the user to confirm overwriting calibration data.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{
    public class clsCalTmaTpaTierValidator : Types.ICalTierValidator
    {
        /// <summary>
        /// Set by Initialize or by the Validator setter; AddSideEffect calls through it, so one of
        /// them must run first.
        /// </summary>
        private Types.Ivalidator _validator = null!;
        private Types.ICalTier _primaryTier = null!;
        /// <summary>
        /// Created fresh by every Initialize call and used only by PermissionToOpenFormByFormName.
        /// </summary>
        private CalTmaTpaPermitOpenForm _permitOpenForm = null!;

        /// <summary>
        /// Accepts programming for every tier and never calls either delegate.
        /// </summary>
        public bool AllowedToProgram(Types.Itier tier, Func<Types.Iprovider> providerFunc, Func<Types.Iprovider, IEnumerable<int>, Dictionary<int, Types.IdbItem>> getRadioItemsByItemNumbers)
        {
            return true;
        }

        /// <summary>
        /// Item numbers 0, 1 and 2 refuse new records whatever the record count; for example
        /// AddRecord(1, 3) returns false while AddRecord(5, 0) returns true.
        /// </summary>
        public bool AddRecord(int lngItemNr, int lngRecordCount)
        {
            switch (lngItemNr)
            {
                case 0:         //Equalization1
                    return false;
                case 1:         //Hpm Clamp power
                case 2:
                    return false;
                default:        // true on all other tables allow you to add
                    return true;
            }
        }

        /// <summary>
        /// Every deletion request is allowed.
        /// </summary>
        public bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers)
        {
            return true;
        }

        public bool EnterFocusByUIID(string uiid, object value, int recordNumber)
        {
            return modvalEnterFocus.EnterFocusByUIID(uiid, value, recordNumber, _primaryTier);
        }

        public bool ExecuteByTriggerID(string triggerID, int recordNumber, params object[] arguments)
        {
            // Only the trigger ID and the tier are passed on, so the module alone decides the
            // result.
            return modvalTrigger.ExecuteByTriggerID(triggerID, _primaryTier);
        }

        public bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false)
        {
            // Receives the CommPort setting only on the shutdown path.
            string executePath;
            var messenger = _primaryTier.Messenger;
            bool isFormValidationSuccessful = false;

            // This one result drives both failure branches below.
            isFormValidationSuccessful = modvalFormValidation.FormValidationByFormName(formName, _primaryTier);

            if (!isFormValidationSuccessful)
            {
                // Throw this message only when closing Specifications form. 
                // No need to show message when launching form by clicking the node because only Specifications page is launched first then data transfered to radio.
                if (closingForm && messenger.PhoenixRadioState == Types.ePhoenix_Radio_State.ePhoenix_Radio_CCTM)
                {
                    messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.cal_UnableToPerformTestShutdownCommandsForThisRadio, MsgBoxStyle.Exclamation);
                    // The CommPort setting is passed as the path for the state change back to
                    // Ready.
                    executePath = messenger.GetSetting("CommPort");
                    messenger.ChangePhoenixRadioState(Types.ePhoenix_Radio_State.ePhoenix_Radio_Ready, executePath, false);
                }
            }

            if (!isFormValidationSuccessful)
            {
                // Runs on every failure, whether or not a form was closing and whatever the radio
                // state.
                messenger.RaiseChangeToSpecificationsForm();
            }

            return isFormValidationSuccessful;
        }

        public bool GetEnabledStatebyUIID(string strUIID, int lngRecordnr = 1)
        {
            return modvalFieldEnabled.GetEnabledStatebyUIID(_primaryTier, strUIID, lngRecordnr);
        }

        public IEnumerable<string> GetInstructions(string instructionSetId)
        {
            // Matching is case-insensitive through ToUpperInvariant, so "tcxo_instructions"
            // selects the TCXO set; a null ID throws NullReferenceException before any case is
            // checked, and unknown IDs return null rather than an empty sequence.
            switch (instructionSetId.ToUpperInvariant())
            {
                case "TCXO_INSTRUCTIONS":
                    return modvalCalInstructions.TCXOInstructions();

                case "AD6521_INSTRUCTIONS":
                    return modvalCalInstructions.AD6521Instructions(_primaryTier);

                case "RECEIVER_INSTRUCTIONS":
                    return modvalCalInstructions.ReceiverInstructions();

                case "MUTE_INSTRUCTIONS":
                    return modvalCalInstructions.MuteInstructions();

                // Both final bias IDs share one instruction set built from the tier.
                case "FINALBIAS1_INSTRUCTIONS":
                case "FINALBIAS2_INSTRUCTIONS":
                    return modvalCalInstructions.FinalBiasInstructions(_primaryTier);
                case "TXDRIVERLIMIT_INSTRUCTIONS":
                    return modvalCalInstructions.TxDriverLimitInstructions(_primaryTier);
                case "TXPWRCNTRL_INSTRUCTIONS":
                    return modvalCalInstructions.TxPowerControlInstructions(_primaryTier);
                case "HPMCLAMPPOWER_INSTRUCTIONS":
                    return modvalCalInstructions.HPMClampPowerInstructions(_primaryTier);
                case "MOVESENSE_INSTRUCTIONS":
                    return modvalCalInstructions.MoveSenseInstructions(_primaryTier);
                default:
                    return null;
            }
        }

        public void Initialize(Types.Itier objTier, Types.Itier? delegateTier, Types.Ivalidator objValidator)
        {
            // Throws InvalidCastException when objTier is not an ICalTier; a null tier passes the
            // cast, and FormValidationByFormName then fails when it reads the tier's messenger.
            _primaryTier = (Types.ICalTier)objTier;
            _validator = objValidator;
            _permitOpenForm = new CalTmaTpaPermitOpenForm();
        }

        public bool PermissionToOpenFormByFormName(string strFormName)
        {
            return _permitOpenForm.PermissionToOpenFormByFormName(strFormName, _primaryTier);
        }

        public bool RunFinalValidation()
        {
            return modvalFinalValidation.RunFinalValidation(_primaryTier);
        }

        public bool RunPreProgramValidation(Types.IProviderReader<Types.IPartitionReader> targetProvider, Types.IRadioInfo targetRadioInfo)
        {
            // The initial Yes is always overwritten by the dialog's answer.
            var msgBoxResult = MsgBoxResult.Yes;

            // The resource text is formatted with Environment.NewLine as its {0} argument; only
            // the user's answer decides, with Yes letting programming go on and No stopping it.
            msgBoxResult = _primaryTier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_YouWillOverwriteTheCalibrationDataInTheRadioWithThisProgramRadioAction_Tk0_AreYouSureYouWishToCo, Environment.NewLine), MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question);

            return msgBoxResult == MsgBoxResult.Yes;
        }

        public IEnumerable<Garteno.XpaPublicInterface.IFeature> GetRequiredFeatures()
        {
            // Returns null, not an empty sequence, for the required features.
            return null;
        }

        public bool ValidatingByUIID(string uiid, ref object value, int recordNr)
        {
            // The value is passed by reference, so the module can change what the caller keeps.
            return modvalFieldValidation.ValidatingByUIID(_primaryTier, uiid, ref value, recordNr);
        }
        public void FieldValidated(string uiid, object oldValue, int recordNumber) { }

        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            return modvalExitFocus.ExitFocusByUIID(_primaryTier, uiid, value, recordNumber);
        }

        public int HowManyRowsCanBeAddedToGrid(string GridId)
        {
            // Returns -1 for every grid, and the caller decides what that value means.
            return -1;
        }

        public Types.Ivalidator Validator
        {
            get
            {
                return _validator;
            }
            set
            {
                _validator = value;
            }
        }

        public void AddSideEffect(Action action)
        {
            // Side effects are registered on the stored validator, so Initialize or the Validator
            // setter must have run before this.
            _validator.AddSideEffect(action);
        }
    }

}
