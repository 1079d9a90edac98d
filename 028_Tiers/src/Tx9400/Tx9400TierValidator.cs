/*
 * Answers the tier-validation interface by forwarding most calls to the delegate tier's validator
 * and adding Tx9400-specific checks where needed. Permission, final and pre-program validation
 * need both the delegate and the Tx9400 check to pass, and `&&` runs the Tx9400 check only after
 * the delegate agrees. Triggers are tried on the delegate first, and the Tx9400 handler runs only
 * if the delegate returns false. Form validation, field validation and enabled state go entirely
 * to static Tx9400 helpers, which receive both tiers. Initialize must be called before any other
 * member, because every method reads fields that only Initialize sets.
 */
using System;
using System.Collections.Generic;
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using Types;

namespace Tiers.Tx9400
{
    public class Tx9400TierValidator : ItierValidator
    {
        /// <summary>
        /// Set by Initialize or by the Validator property; AddSideEffect forwards to it.
        /// </summary>
        private Ivalidator _validator;
        private Itier _primaryTier;
        /// <summary>
        /// Until Initialize runs, this field and _primaryTier are null, so any forwarding method
        /// throws NullReferenceException.
        /// </summary>
        private Itier _delegateTier;

        private Tx9400PreProgramValidation _tx9400PreProgramValidator;

        /// <summary>
        /// Builds one Tx9400PreProgramValidation on first read and reuses it for later pre-program
        /// checks and GetRequiredFeatures.
        /// </summary>
        private Tx9400PreProgramValidation Tx9400PreProgramValidation
        {
            get { return _tx9400PreProgramValidator ?? (_tx9400PreProgramValidator = new Tx9400PreProgramValidation()); }
        }

        public bool AllowedToProgram(Itier tier, Func<Iprovider> providerFunc, Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers)
        {
            return _delegateTier.Validator.AllowedToProgram(tier, providerFunc, getRadioItemsByItemNumbers);
        }
        public bool AddRecord(int itemNumber, int recordCount)
        {
            // The standard limit is checked first, so an item over its limit is refused before the
            // per-item cases below.
            if (!TierSupport.gobjLocalTier.Specifications.ValidateStandardLimit(_primaryTier, itemNumber, false))
            {
                return false;
            }
            // The two listed items are accepted once within the limit and never reach the
            // delegate; every other item is decided by the delegate together with the record
            // count.
            switch ((dsdbm_items_main)itemNumber)
            {
                case dsdbm_items_main.DSDBMOPSYSDSPTXT:
                    return true;
                case dsdbm_items_main.DSDBMSPECIALMSG:
                    return true;
                default:
                    return _delegateTier.Validator.AddRecord(itemNumber, recordCount);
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
        public bool ExecuteByTriggerID(string triggerId, int recordNumber, params object[] arguments)
        {
            // `||` short-circuits, so the Tx9400 handler runs only when the delegate returns
            // false; the handler shown always returns false, so the result equals the delegate's.
            return _delegateTier.Validator.ExecuteByTriggerID(triggerId, recordNumber, arguments) ||
                   Tx9400Trigger.ExecuteByTriggerId(triggerId, recordNumber, _primaryTier, arguments);
        }
        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            return _delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber);
        }
        public bool FormValidationByFormName(String formName, bool closingForm = true, bool isParentNavigatorChange = false)
        {
            // The delegate is not called here; the helper gets both tiers and decides on its own
            // whether to use the delegate.
            return Tx9400FormValidation.FormValidationByFormName(formName, _primaryTier, _delegateTier, closingForm, isParentNavigatorChange);
        }
        public bool GetEnabledStatebyUIID(String uiid, int recordNumber = 1)
        {
            return Tx9400FieldEnabled.GetEnabledStateByUIID(_primaryTier, _delegateTier, uiid, recordNumber);
        }
        /// <summary>
        /// Stores the three references every other member reads; call this before anything else.
        /// </summary>
        public void Initialize(Itier tier, Itier delegateTier, Ivalidator validator)
        {
            _primaryTier = tier;
            _delegateTier = delegateTier;
            _validator = validator;
        }

        public bool PermissionToOpenFormByFormName(String formName)
        {
            // Both must permit; the Tx9400 check is skipped whenever the delegate refuses.
            return _delegateTier.Validator.PermissionToOpenFormByFormName(formName) && Tx9400PermitOpenForm.PermissionToOpenFormByFormName(formName);
        }
        public bool RunFinalValidation()
        {
            // The Tx9400 final check runs only after the delegate's final validation has passed.
            return _delegateTier.Validator.RunFinalValidation() && Tx9400FinalValidation.RunFinalValidation(_primaryTier);
        }
        public bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo)
        {
            // The Tx9400 check receives only the radio info, not the target provider that the
            // delegate also gets.
            return _delegateTier.Validator.RunPreProgramValidation(targetProvider, targetRadioInfo) &&
                   Tx9400PreProgramValidation.RunPreProgramValidation(_primaryTier, targetRadioInfo);
        }
        public IEnumerable<IFeature> GetRequiredFeatures()
        {
            // The required features come only from the Tx9400 helper; the delegate is not asked.
            return Tx9400PreProgramValidation.GetRequiredFeatures(_primaryTier);
        }
        public bool ValidatingByUIID(String uiid, ref object value, int recordNr)
        {
            return Tx9400FieldValidation.ValidatingByUIID(uiid, ref value, recordNr, _primaryTier, _delegateTier);
        }
        public void FieldValidated(string uiid, object oldValue, int recordNumber)
        {
            uiid.ToUpperInvariant();
            _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
        }
        public int HowManyRowsCanBeAddedToGrid(string gridId)
        {
            return _delegateTier.Validator.HowManyRowsCanBeAddedToGrid(gridId);
        }

        /// <summary>
        /// Reads and writes the same field as Initialize, so assigning here changes where
        /// AddSideEffect queues actions.
        /// </summary>
        public Types.Ivalidator Validator
        {
            get { return _validator; }
            set { _validator = value; }
        }

        /// <summary>
        /// Actions are queued on this validator, not on the delegate tier's validator.
        /// </summary>
        public void AddSideEffect(Action action)
        {
            _validator.AddSideEffect(action);
        }
    }
}
