/*
 * Acts as the Tx9400 tier validator. Most checks are passed to the delegate tier's validator, and
 * Tx9400 modules are added to them. Combined checks use && or || in a fixed order, so the
 * delegate's answer can stop the local check from running or make it unneeded. Form, field-enabled
 * and field validation go to local modules that receive both tiers and call the delegate
 * themselves. Initialize sets the tiers and the side-effect validator and must run before any
 * other member.
 */
using Garteno.XpaPublicInterface;
using System;
using System.Collections.Generic;
using Types;

namespace Tx9400
{
    public class clsTx9400TierValidator : ItierValidator
    {
        private Ivalidator _validator;
        private Itier _primaryTier;
        private Itier _delegateTier;
        private Tx9400PreProgramValidation _tx9400PreProgramValidator;
        /// <summary>
        /// Created on first access and then cached, so pre-program validation and
        /// GetRequiredFeatures share one instance.
        /// </summary>
        private Tx9400PreProgramValidation Tx9400PreProgramValidation
        {
            get { return _tx9400PreProgramValidator = _tx9400PreProgramValidator ?? new Tx9400PreProgramValidation(); }
        }

        public bool AllowedToProgram(
            Itier tier, 
            Func<Iprovider> providerFunc,
            Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers)
        {
            // Passes the tier given by the caller rather than _primaryTier.
            return _delegateTier.Validator.AllowedToProgram(tier, providerFunc, getRadioItemsByItemNumbers);
        }

        public bool AddRecord(int itemNumber, int recordCount)
        {
            // The standard-limit check comes before everything else: when it fails, false is
            // returned and neither the wildcard cases nor the delegate are consulted.
            if (TierSupport.gobjLocalTier.Specifications.ValidateStandardLimit(_primaryTier, itemNumber, false) == false)
            {
                return false;
            }

            switch (itemNumber)
            {
                case 246: //Wildcard MCN
                {
                    return true;
                }
                case 242: //Wildcard RAN
                {
                    return true;
                }
                case 247: //Wildcard WACN
                {
                    return true;
                }
                default: //No, Go to Delegate tier.
                {
                    return _delegateTier.Validator.AddRecord(itemNumber, recordCount);
                }
            }
        }
        public bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers)
        {
            return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
     
        }
        public bool EnterFocusByUIID(string uiid, object value, int recordNumber)
        {
            return _delegateTier.Validator.EnterFocusByUIID(uiid, value, recordNumber);
        }
        public bool ExecuteByTriggerID(string triggerID, int recordNumber, params object[] arguments)
        {
            // The delegate runs first; the Tx9400 trigger module runs only when the delegate
            // returns false.
            return _delegateTier.Validator.ExecuteByTriggerID(triggerID, recordNumber, arguments) || modvalTx9400Trigger.ExecuteByTriggerID(triggerID, recordNumber, _primaryTier);
        }
        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            return _delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber);
        }
        public bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false)
        {
            return modvalTx9400FormValidation.FormValidationByFormName(formName, _primaryTier, _delegateTier, closingForm, isParentNavigatorChange);
        }
        public bool GetEnabledStatebyUIID(string uiid, int recordNumber = 1)
        {
            return modvalTx9400FieldEnabled.GetEnabledStateByUIID(_primaryTier, _delegateTier, uiid, recordNumber);
        }
        public void Initialize(Itier tier, Itier delegateTier, Ivalidator validator)
        {
            _primaryTier = tier;
            _delegateTier = delegateTier;
            _validator = validator;
        }
        public bool PermissionToOpenFormByFormName(string formName)
        {
            // Both must grant permission, and the local check is skipped once the delegate
            // refuses.
            return (_delegateTier.Validator.PermissionToOpenFormByFormName(formName) && (modvalTx9400PermitOpenForm.PermissionToOpenFormByFormName(formName)));
        }
        public bool RunFinalValidation()
        {
            // The local final validation runs only when the delegate's passes.
            return (_delegateTier.Validator.RunFinalValidation() && modvalTx9400FinalValidation.RunFinalValidation(_primaryTier));
        }
        public bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo)
        {
            // Only the delegate sees the target provider and radio info; the local pre-program
            // check validates the primary tier instead.
            return _delegateTier.Validator.RunPreProgramValidation(targetProvider, targetRadioInfo)
                && Tx9400PreProgramValidation.RunPreProgramValidation(_primaryTier);
        }

        public IEnumerable<IFeature> GetRequiredFeatures()
        {
            return Tx9400PreProgramValidation.GetRequiredFeatures(_primaryTier);
        }

        public bool ValidatingByUIID(string uiid, ref object value, int recordNr)
        {
            return (modvalTx9400FieldValidation.ValidatingByUIID(uiid, ref value, recordNr, _primaryTier, _delegateTier));
        }
        public void FieldValidated(string uiid, object oldValue, int recordNumber)
        {
            uiid.ToUpper();
            _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
        }
        public int HowManyRowsCanBeAddedToGrid(string gridId)
        {
            return _delegateTier.Validator.HowManyRowsCanBeAddedToGrid(gridId);
        }

        /// <summary>
        /// Forwards to the validator given in Initialize or through the Validator setter, not to
        /// the delegate tier's validator.
        /// </summary>
        public void AddSideEffect(Action sideEffect)
        {
            _validator.AddSideEffect(sideEffect);
        }
        #region Properties
        public Ivalidator Validator
        {
            get { return _validator; }
            set { _validator = value; }
        }
        #endregion
    }
}
