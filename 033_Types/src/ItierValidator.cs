using System;
using System.Collections.Generic;
using Garteno.XpaPublicInterface;

namespace Types
{
    /// <summary>
    /// Validation wrapper a tier calls. It forwards to the Ivalidator held in Validator.
    /// </summary>
    public interface ItierValidator
    {       
        /// <summary>
        /// Takes the current record count so the rule can judge whether one more record fits.
        /// </summary>
        bool AddRecord(int itemNumber, int recordCount);

        bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers);

        // returns the validator used. Not to be used outside Tier and TransValidationTier classes
        Ivalidator Validator { get; set; }

        // Initialises validator tier controls ValidatorObject property
        // Called from tier's Activate function, TransValidationTier Initialise function and 
        // Load event of the TransIndividualValidations form when the "Edit" button at Row Select forms is clicked.
        void Initialize(Itier tier, Itier delegateTier, Ivalidator validator);

        // Executes the specified Trigger ID from the targeted validator.
        // Returns false if the trigger ID is not recognised.
        bool ExecuteByTriggerID(string triggerId, int recordNumber, params object[] arguments);

        /// <summary>
        /// closingForm defaults to true. Pass false when validating a form that stays open.
        /// </summary>
        bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false);
       
        /// <summary>
        /// recordNumber defaults to 1, so record numbers here start at 1.
        /// </summary>
        bool GetEnabledStatebyUIID(string uiid, int recordNumber = 1);

        bool PermissionToOpenFormByFormName(string formName);

        // Checks the target against the device(s), tier and software bands and electerate design. Only in cases all are satisfied the
        // Iprovider.WriteToRadio() method should be called.
        //
        bool AllowedToProgram(Itier tier, System.Func<Iprovider> providerFunc, System.Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers);
        /// <summary>
        /// Checks the target radio's provider and radio info before programming starts.
        /// </summary>
        bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo);

        bool RunFinalValidation();

        /// <summary>
        /// value is passed by ref, so the validator can rewrite the entered value, while
        /// Ivalidator.ValidatingByUIID takes it by value.
        /// </summary>
        bool ValidatingByUIID(string uiid, ref object value, int recordNumber);

        void FieldValidated(string uiid, object oldValue, int recordNumber);

        bool ExitFocusByUIID(string uiid, object value, int recordNumber);

        bool EnterFocusByUIID(string uiid, object value, int recordNumber);

        int HowManyRowsCanBeAddedToGrid(string gridId);

        IEnumerable<IFeature> GetRequiredFeatures();
        /// <summary>
        /// Actions queued here go to the validator's side-effect list. Ivalidator runs them with
        /// RunSideEffects and drops them with ClearSideEffects.
        /// </summary>
        void AddSideEffect(Action sideEffect);
    }
}
