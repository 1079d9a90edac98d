using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using Tiers.Types;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.T8100
{
    public class clsT8100TierValidator : ItierValidator
    {
        private Ivalidator _validator;
        Itier _primaryTier;

        /// <summary>
        /// Programming is never blocked here.
        /// </summary>
        public bool AllowedToProgram(Itier tier, Func<Iprovider> providerFunc, Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers)
        {
            return true;
        }

        public bool AddRecord(int itemNumber, int recordCount)
        {
            Iprovider provider = _primaryTier.CurrentProvider;
            // Adding a channel or network also adds the matching records in the linked tables, so
            // the tables stay row-aligned.
            switch ((dsdbm_items_main)itemNumber)
            {
                case dsdbm_items_main.Channels_ITEM21:
                    provider.Items[(int)dsdbm_items_main.RxParams_ITEM53].AddRecord();
                    provider.Items[(int)dsdbm_items_main.TxParams_ITEM36].AddRecord();
                    provider.Items[(int)dsdbm_items_main.ScanParms_ITEM75].AddRecord();
                    provider.Items[(int)dsdbm_items_main.TnPbFIUp_ITEM67].AddRecord();
                    provider.Items[(int)dsdbm_items_main.TnPbFIDown_ITEM72].AddRecord();

                    return true;

                case dsdbm_items_main.Networks_ITEM29:
                    provider.Items[(int)dsdbm_items_main.SigParams_ITEM48].AddRecord();
                    provider.Items[(int)dsdbm_items_main.FCCParams_ITEM31].AddRecord();
                    // Each network gets seven QtcTones records.
                    for (int idx = 1; idx <= 7; idx++)
                    {
                        provider.Items[(int)dsdbm_items_main.QtcTones_ITEM49].AddRecord();
                    }
                    return true;

                case dsdbm_items_main.EmDispInput_ITEM37:
                    return true;

                case dsdbm_items_main.FMChannels_ITEM1115:
                    // An FM channel can only be added when the current selcall system's receive
                    // format contains an "S" burst. The match is case-sensitive.
                    int CurrentIndex = (int)provider.get_Field("CurrentSelcallNumber").get_ValueLong(1);
                    string format = (string)provider.get_Field("RxFormat_t9k").get_ValueString(CurrentIndex);
                    if (Strings.InStr(1, format, "S", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                    {
                        string ItemMissingPrompt = Resources.ThereIsNoSBurstPresentInTheRxFormatForTheCurrentSignallingSystemPleaseAddAnSBurstBeforeAddingAContro;
                        _primaryTier.Messenger.MsgBox(ItemMissingPrompt, MsgBoxStyle.Information);
                        return false;
                    }
                    return true;

                default:
                    return true;
            }
        }

        /// <summary>
        /// Single() throws unless exactly one record number is given, so multi-row deletes of these
        /// items fail.
        /// </summary>
        public bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers)
        {
            switch ((dsdbm_items_main)itemNumber)
            {
                case dsdbm_items_main.Scivlink_ITEM5:
                    return modvalChannels.DeleteChannel(_primaryTier, recordNumbers.Single());

                case dsdbm_items_main.ScanGroups_ITEM18:
                    return modvalScanGroups.DeleteScanGroupMember(_primaryTier, recordNumbers.Single());

                //Delete 900 Networks
                case dsdbm_items_main.Channels_ITEM21:
                    return modvalNetworks.DeleteNetwork(_primaryTier, recordNumbers.Single());

                case dsdbm_items_main.Networks_ITEM29:
                    return modvalSelcall.DeleteSelcall(_primaryTier, recordNumbers.Single());

                case dsdbm_items_main.EmDispInput_ITEM37:
                    return modvalType99.DeleteType99(_primaryTier, recordNumbers.Single());

                case dsdbm_items_main.FMDTMF_ITEM64:
                    return modvalDTMF.DeleteDTMF(_primaryTier, recordNumbers.Single());

                default:
                    return true;

            }
        }

        #region Validation Functions

        /// <summary> UIID changed to fully passed by reference, changed signature. 
        /// </summary>
        /// <param name="uiid"> Id of the control of which is entering focus.</param>
        /// <param name="value"> const value.</param>
        /// <param name="recordNumber"> Records number of the control in focus</param>
        /// <returns> Always false</returns>
        public bool EnterFocusByUIID(string uiid, object value, int recordNumber)
        {
            return false;
        }

        /// <summary>Will be automatically directed from Terminal to this and then to upper tier.
        /// Tier does ExecuteByTriggerID in ItrmValidation.
        /// </summary>
        /// <param name="triggerId">Trigger ID.</param>
        /// <param name="recordNumber">Record number of the control in focus</param>
        /// <param name="arguments"></param>
        /// <remarks></remarks>
        public bool ExecuteByTriggerID(string triggerId, int recordNumber, params object[] arguments)
        {
            return false;
        }

        /// <summary>Is a delegate function of form validation. Directed from terminal to this delegate and then to upper tier. Tier does FormValidationByFormname in ItrmValidation
        /// </summary>
        /// <param name="formName"></param>
        public bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false)
        {
            //Validation of the forms code goes in respective module
            return modvalT8100FormValidation.FormValidationByFormName(formName, _primaryTier, closingForm);
        }

        /// <summary> UIID is changed to fully passed by reference, changed signature.
        /// </summary>
        /// <param name="uiid"> Id of the control of which the state is to be got.</param>
        /// <param name="recordNumber">  Records number of the control in focus</param>
        public bool GetEnabledStatebyUIID(string uiid, int recordNumber = 1)
        {
            //Validation of the controls in the forms code goes in respective module
            return modvalT8100FieldEnabled.GetEnabledStateByUIID(_primaryTier, uiid, recordNumber);

        }

        public void Initialize(Itier tier, Itier delegateTier, Ivalidator validator)
        {
            _primaryTier = tier;
            _validator = validator;
        }

        public bool PermissionToOpenFormByFormName(string formName)
        {
            return true;
        }

        /// <summary>
        /// Always returns false, which makes the calibration tier's final validation fail before
        /// its radio check.
        /// </summary>
        public bool RunFinalValidation()
        {
            return false;
        }

        /// <summary>  
        /// ITierValidator Function is used for programming Tier by Tier.
        /// called from validator.RunPreProgramValidation
        /// </summary>
        /// <param name="targetProvider"></param>
        /// <remarks></remarks>
        public bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo)
        {
            // Always reports failure.
            return false;
        }

        public IEnumerable<IFeature> GetRequiredFeatures()
        {
            return null;
        }

        /// <summary> UIID is changed to fully passed by reference, changed signature.
        /// </summary>
        /// <param name="uiid">  the string UIID of the control to be validated</param>
        /// <param name="value">Likely the intended UI value</param>
        /// <param name="recordNr">records number of the control in focus</param>
        public bool ValidatingByUIID(string uiid, ref object value, int recordNr)
        {
            //Validation of the controls in the forms code goes in respective controls's module
            return modvalT8100FieldValidation.ValidatingByUIID(uiid, ref value, recordNr, _primaryTier);
        }

        /// <summary>Occurs when a control's data has been submitted.
        /// </summary>
        /// <param name="uiid">UIID of the control that passed validation,</param>
        /// <param name="oldValue">This is the value that was present before the control passed validation, and it is the value that was going to be committed to the database.</param>
        /// <param name="recordNumber">Record number the control relates to if its an array, otherwise zero</param>
        public void FieldValidated(string uiid, object oldValue, int recordNumber)
        {
        }

        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            return true;
        }

        #endregion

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

        public int HowManyRowsCanBeAddedToGrid(string gridId)
        {
            // -1 is returned for every grid.
            return -1;
        }

        public void AddSideEffect(Action action)
        {
            // Throws if called before Initialize has set a validator.
            _validator.AddSideEffect(action);
        }
    }
}
