namespace Types
{
    using System;
    using System.Collections.Generic;
    using Garteno.XpaPublicInterface;

    /// <summary>
    /// Per-tier validator. The Validator property and Initialize both take the underlying
    /// Ivalidator.
    /// </summary>
    public interface ItierValidator
    {
        /// <summary>
        /// Method to decide if Record/s can be added in the given the item.
        /// </summary>
        /// <param name="itemNumber"></param>
        /// <param name="recordCount"></param>
        /// <returns></returns>
        bool AddRecord(int itemNumber, int recordCount);

        /// <summary>
        /// Checks if records can be deleted in a given item. Works for a list of one or more record numbers.
        /// </summary>
        /// <param name="itemNumber"></param>
        /// <param name="recordNumbers"></param>
        /// <returns></returns>
        bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers);

        /// <summary>
        /// Method for database validation. Takes the triggerId (which is the uiid of the field Database.TriggerValidation) for specifying which validation to carry out. The recordNumber represents the database record number (Database.CurrentIndex itself is not needed). The arguments are varied and depend on the triggerID. The arguments have to be in the order in which they are used in the execution logic.
        /// </summary>
        /// <param name="triggerId"></param>
        /// <param name="recordNumber"></param>
        /// <param name="arguments"></param>
        /// <returns></returns>
        bool ExecuteByTriggerID(string triggerId, int recordNumber, params object[] arguments);

        /// <summary>
        /// Method takes the form name as argument and performs validation based on the form name and the record number. This should be ID on the db field Database.TriggerValidation to determine which form will be validated. This works for all cases where the database is Control head, torso main, display main or display calibration. In case of display databases, the Database.InterfaceType should also be referred. Many validations by form depend on the value of Database.CurrentIndex. Hence it must be always set before calling this method.
        /// </summary>
        /// <param name="formName"></param>
        /// <param name="closingForm"></param>
        /// <param name="isParentNavigatorChange"></param>
        /// <returns></returns>
        bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false);

        /// <summary>
        /// recordNumber defaults to 1 when left out.
        /// </summary>
        bool GetEnabledStatebyUIID(string uiid, int recordNumber = 1);

        /// <summary>
        /// Method to check permission to open a form given a form name.
        /// </summary>
        /// <param name="formName"></param>
        /// <returns></returns>
        bool PermissionToOpenFormByFormName(string formName);

        /// <summary>
        /// Takes a reader view of the target provider plus the target radio info.
        /// </summary>
        bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo);

        bool RunFinalValidation();

        /// <summary>
        /// value is ref, so the callee can replace the caller's value. Ivalidator.ValidatingByUIID
        /// takes it by value.
        /// </summary>
        bool ValidatingByUIID(string uiid, ref object value, int recordNumber);

        void FieldValidated(string uiid, object oldValue, int recordNumber);

        bool ExitFocusByUIID(string uiid, object value, int recordNumber);

        bool EnterFocusByUIID(string uiid, object value, int recordNumber);

        /// <summary>
        /// Returns a count as int.
        /// </summary>
        int HowManyRowsCanBeAddedToGrid(string gridId);

        Ivalidator Validator { get; set; }

        void Initialize(Itier tier, Itier delegateTier, Ivalidator validator);

        /// <summary>
        /// main method by which a tier determines what it is willing to program to a radio
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="providerFunc"></param>
        /// <param name="getRadioItemsByItemNumbers"></param>
        /// <returns></returns>
        bool AllowedToProgram(Itier tier, Func<Iprovider> providerFunc, Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers);

        /// <summary>
        /// Returns the features this tier requires as IFeature values.
        /// </summary>
        IEnumerable<IFeature> GetRequiredFeatures();

        /// <summary>
        /// Side effects are plain Actions with no arguments or result.
        /// </summary>
        void AddSideEffect(Action sideEffect);
    }
}
