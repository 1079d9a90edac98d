using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.XpaPublicInterface;
using Types;
using TerminalSupportSoftwareResources;
using Tiers.CalTmbTpd;
using Tiers;

namespace Tiers.CalTmbTpd
{
    /// <summary>
    /// The custom validator for this calibration tier.
    /// </summary>
    public class clsCalTmbTpdTierValidator : Types.ICalTierValidator
    {
        /// <summary>
        /// Wrapped validator passed to Initialize; exposed through Validator and used by
        /// AddSideEffect.
        /// </summary>
        private Ivalidator _validator;
        /// <summary>
        /// Tier this validator serves; its Messenger carries every message box and radio command
        /// issued here.
        /// </summary>
        private ICalTier _primaryTier;
        /// <summary>
        /// Tier that record, field and instruction requests fall through to. Nothing is checked for
        /// null before use, so Initialize must run before any other member.
        /// </summary>
        private ICalTier _delegateTier;
        private TmbTpdPermitOpenForm _permitOpenForm;

        /// <summary>
        /// Check whether it is allowed to program this radio or not.
        /// </summary>
        /// <param name="tier">The tier being programmed.</param>
        /// <param name="providerFunc">Function to get the current provider for the tier being programmed.</param>
        /// <param name="getRadioItemsByItemNumbers">Function to get information about the radio being programmed.</param>
        /// <returns>Always returns true.</returns>
        public bool AllowedToProgram(Itier tier, Func<Iprovider> providerFunc, Func<Iprovider, IEnumerable<Int32>, Dictionary<Int32, IdbItem>> getRadioItemsByItemNumbers)
        {
            return true;
        }

        /// <summary>
        /// Perform a list of validation routines after the user has added a new record to the specified item.
        /// </summary>
        /// <param name="lngItemNr">Item that has been added.</param>
        /// <param name="lngRecordCount">Record number of the new record.</param>
        /// <returns>Returns True if all validated, else false</returns>
        public bool AddRecord(Int32 lngItemNr, Int32 lngRecordCount)
        {
            return _delegateTier.Validator.AddRecord(lngItemNr, lngRecordCount);
        }

        /// <summary>
        /// Perform any additional validation required, after the user has deleted records from
        /// the specified item.
        /// </summary>
        /// <param name="itemNumber">Item number of the records to delete</param>
        /// <param name="recordNumbers">The records to delete.</param>
        /// <returns></returns>
        public bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers)
        {
            return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
        }

        /// <summary>
        /// Perform a list of validation routines for a particular control after it has received focus.
        /// </summary>
        /// <param name="uiid">The Unique Identifier of the control.</param>
        /// <param name="value">Value</param>
        /// <param name="recordNumber">Record number</param>
        /// <returns></returns>
        public bool EnterFocusByUIID(string uiid, object value, int recordNumber)
        {
            return modvalEnterFocus.EnterFocusByUIID(uiid, value, recordNumber, _primaryTier, _delegateTier);
        }

        /// <summary>
        /// Execute a triggered item based on its Trigger ID.
        /// </summary>
        /// <param name="triggerID">Unique identifier for the triggered item to be executed.</param>
        /// <param name="recordNumber">Record number</param>
        /// <param name="arguments">Arguments</param>
        /// <returns></returns>
        public bool ExecuteByTriggerID(string triggerID, int recordNumber, params object[] arguments)
        {
            // The arguments array is not forwarded; only the trigger ID, both tiers and the record
            // number reach the trigger handler.
            return modvalTrigger.ExecuteByTriggerID(triggerID, _primaryTier, _delegateTier, recordNumber);
        }

        /// <summary>
        /// Perform the form validation based on FormName.
        /// </summary>
        /// <param name="formName">The name of the form</param>
        /// <param name="closingForm">is true when the status form is closing</param>
        /// <param name="isParentNavigatorChange">is true when status form is focusing on another tier.</param>
        /// <returns>Returns true if validation routine passes.</returns>
        public bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false)
        {
            // Starts false so that any path not reaching the shared form check reports failure.
            bool bResult = false;
            string strPort = null;

            ITransMessage objTM = _primaryTier.Messenger;
            string sMessage = string.Empty; 
                                            
            // A false result covers two cases: the form is refused, and the user is sent back to
            // the specifications form below.
            bResult = modvalFormValidation.FormValidationByFormName(formName, _primaryTier, _delegateTier);
            if (!bResult)
            {
                //if the radio state is Phoenix_Radio_State_Programming_Mode and the form is being closed, we will need to turn the radio off
                if (closingForm && objTM.PhoenixRadioState == ePhoenix_Radio_State.ePhoenix_Radio_CCTM)
                {
                    sMessage = TerminalSupportSoftwareResources.Properties.Resources.cal_UnableToPerformTestShutdownCommandsForThisRadio;
                    objTM.MsgBox(sMessage, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);

                    //changing the Phoenix radio state to Powered_Off requires the comm port number
                    strPort = objTM.GetSetting("CommPort");

                    //The user should never be allowed to close the form without turning the power amplifier off
                    //This might get called as the form is opening, in which case we would exit programming.
                    objTM.ChangePhoenixRadioState(ePhoenix_Radio_State.ePhoenix_Radio_Ready, strPort, false);
                }
            }
            // Allow Parent to respond to special needs
            if (!bResult)
            {
                objTM.RaiseChangeToSpecificationsForm();
            }

            return bResult;
        }

        /// <summary>
        /// Returns a Boolean value on whether the control passed in is enabled.
        /// </summary>
        /// <param name="strUIID">Unique Id for the control.</param>
        /// <param name="lngRecordNr">Record number.</param>
        /// <returns>True if control is enabled, else returns False.</returns>
        public bool GetEnabledStatebyUIID(string strUIID, int lngRecordNr = 1)
        {
            return modvalFieldEnabled.GetEnabledStateByUIID(_primaryTier, _delegateTier, strUIID, lngRecordNr);
        }

        /// <summary>
        /// Maps an instruction-set ID to the local calibration helper that builds its text. IDs not
        /// listed here go to the delegate tier, which must itself be a calibration validator.
        /// </summary>
        public IEnumerable<string> GetInstructions(string instructionSetId)
        {
            switch (instructionSetId)
            {
                case "RECEIVER_INSTRUCTIONS":
                    return TierSupport.gobjLocalTier.ReceiverCalibration.Instructions(_primaryTier);
                case "DSDBM_PCA_FIELD_ADC_INSTRUCTIONS":
                    return TierSupport.gobjLocalTier.ADCCalibration.Instructions(_primaryTier);

                // Both bias IDs share one builder, so final bias 1 and 2 always show the same
                // instructions.
                case "FINALBIAS1_INSTRUCTIONS":
                case "FINALBIAS2_INSTRUCTIONS":
                    return TierSupport.gobjLocalTier.CalFinalBias.FinalBiasInstructions(_primaryTier);
                default:
                    {
                        if (_delegateTier.Validator is ICalTierValidator calValidator)
                            return calValidator.GetInstructions(instructionSetId);
                        // Throws rather than returning an empty list, so an unknown ID on a
                        // non-calibration delegate fails loudly.
                        throw new ArgumentException("Cal tiers may only delegate to other cal tiers.");
                    }
            }
        }

        /// <summary>
        /// Initialise an instance of this validator and save reference to tier and form
        /// data.
        /// </summary>
        /// <param name="objTier"></param>
        /// <param name="delegateTier"></param>
        /// <param name="objValidator"></param>
        public void Initialize(Itier objTier, Itier delegateTier, Ivalidator objValidator)
        {
            // Hard casts: a tier that is not an ICalTier throws InvalidCastException here rather
            // than failing later.
            _primaryTier = (Types.ICalTier)objTier;
            _delegateTier = (Types.ICalTier)delegateTier;
            _validator = objValidator;
            // A new permission object on each Initialize, so no form-permission state carries over
            // between initialisations.
            _permitOpenForm = new TmbTpdPermitOpenForm();
        }

        /// <summary>
        /// Indicates whether the specified form is allowed to be opened. This can be based on
        /// radio state, radio status, etc.
        /// </summary>
        /// <param name="strFormName">The name of the form to be opened.</param>
        /// <returns>True if the form may be opened.</returns>
        public bool PermissionToOpenFormByFormName(string strFormName)
        {
            return _permitOpenForm.PermissionToOpenFormByFormName(strFormName, _primaryTier, _delegateTier);
        }

        /// <summary>
        /// Perform cross-form validation. Once all user input is complete, this will be
        /// called to trap items that are dependent on values in different fields or tables.
        /// </summary>
        /// <returns>Returns true of all validation passes.</returns>
        public bool RunFinalValidation()
        {
            return modvalFinalValidation.RunFinalValidation(_primaryTier, _delegateTier);
        }

        /// <summary>
        /// Checks whether the user really wants to program the radio with the data from the database. This
        /// is required because the program command will overwrite all the calibration data in the radio, and
        /// they may not have finished tuning the radio.
        /// </summary>
        /// <param name="targetProvider">The provider for the radio that will be programmed.</param>
        /// <param name="targetRadioInfo">Information about the radio that will be programmed.</param>
        /// <returns>Returns True if all validated, else false</returns>
        public bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo)
        {
            // The initial value and the Yes assignment are both overwritten by the dialog's
            // result; only the user's answer decides.
            Microsoft.VisualBasic.MsgBoxResult result = new Microsoft.VisualBasic.MsgBoxResult();

            result = Microsoft.VisualBasic.MsgBoxResult.Yes;
            // Placeholder 0 in the resource string receives a line break. The prompt runs on every
            // program action, even when calibration is complete, because programming overwrites
            // all calibration data in the radio.
            result = this._primaryTier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_YouWillOverwriteTheCalibrationDataInTheRadioWithThisProgramRadioAction_Tk0_AreYouSureYouWishToCo, Environment.NewLine),
                                                        Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Critical | Microsoft.VisualBasic.MsgBoxStyle.Question);

            if (result == Microsoft.VisualBasic.MsgBoxResult.Yes)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Returns required features.
        /// </summary>
        /// <returns></returns>
        public IEnumerable<IFeature> GetRequiredFeatures()
        {
            // Callers get null, not an empty sequence, and must check for it before enumerating.
            return null;
        }

        /// <summary>
        /// The UI Id used as a reference for a particular control in the form. 
        /// This ID links parameter's events to specific controls in the form.
        /// </summary>
        /// <param name="uiid">The Id of the Control.</param>
        /// <param name="value">The value of the Control uiid.</param>
        /// <param name="recordNr">The record Number</param>
        /// <returns></returns>
        public bool ValidatingByUIID(string uiid, ref object value, int recordNr)
        {
            // The value is passed by reference here but by value to the field check, so the check
            // cannot alter the caller's value.
            return modvalFieldValidation.ValidatingByUIID(_primaryTier, _delegateTier, uiid, value, recordNr);
        }

        /// <summary>
        /// The field with the control_ID Id has passed basic validation.  Perform any extended
        /// validation that is required.  
        /// </summary>
        /// <param name="uiid"></param>
        /// <param name="oldValue"></param>
        /// <param name="recordNumber"></param>
        public void FieldValidated(string uiid, object oldValue, int recordNumber)
        {
            // Handle any Checks after validation has occured.
            uiid.ToUpperInvariant();
            _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
        }

        /// <summary>
        /// Perform a list of validation routines for a particular control as the user leaves the field.
        /// </summary>
        /// <param name="uiid">The Unique Identifier of the control.</param>
        /// <param name="value">Value</param>
        /// <param name="recordNumber">Record number</param>
        /// <returns></returns>
        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            return modvalExitFocus.ExitFocusByUIID(_primaryTier, _delegateTier, uiid, value, recordNumber);
        }

        public int HowManyRowsCanBeAddedToGrid(string GridId)
        {
            // -1 is returned for every grid; callers must treat it as a sentinel, not a row count.
            return -1;
        }

        public Ivalidator Validator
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
            _validator.AddSideEffect(action);
        }
    }
}
