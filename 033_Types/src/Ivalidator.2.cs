using System;

namespace Types
{
    using System.Collections.Generic;
    using System.Linq;

    /// <summary>
    /// Tier is settable. ItierValidator holds an Ivalidator through its own Validator property.
    /// </summary>
    public interface Ivalidator
    {
        Itier Tier { get; set; }

        /// <summary>
        /// determine access permission
        /// </summary>
        /// <param name="userControlName"></param>
        /// <param name="formName"></param>
        /// <returns></returns>
        bool PermissionToOpenFormByFormName(string userControlName, string formName);

        /// <summary>
        /// Method takes the form name as argument and performs validation based
        /// on the form name and the record number. This should  be ID on the db
        /// field Database.TriggerValidation to determine which form will be validated.
        /// </summary>
        /// <param name="userControlName">name of the user control</param>
        /// <param name="formName">name of the form</param>
        /// <param name="closingForm">indicates if form is closing and needs further validation</param>
        /// <param name="isParentNavigatorChange">Was this method is being called from a navigator change?</param>
        bool FormValidationByFormName(string userControlName, string formName, bool closingForm, bool isParentNavigatorChange);

        /// <summary>
        /// main validation, called as a control validates itself
        /// </summary>
        /// <param name="uiid"></param>
        /// <param name="value"></param>
        /// <param name="recordNumber"></param>
        /// <returns></returns>
        bool ValidatingByUIID(string uiid, object value, int recordNumber);

        /// <summary>
        /// The hex form takes the value as a string plus rawField, unlike the object value in
        /// ValidatingByUIID.
        /// </summary>
        bool ValidatingByUiidHex(string uiid, string value, int recordNumber, string rawField);

        bool ExitFocusByUIID(string uiid, object value, int recordNumber);

        /// <summary>
        /// Takes the same parameters as ItierValidator.RunPreProgramValidation.
        /// </summary>
        bool PreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo);

        bool FinalValidation();

        /// <summary>
        /// given the gridItem number, checks to see if it is possible to add record/records or display an appropriate message.
        /// </summary>
        /// <param name="itemId"></param>
        /// <returns></returns>
        bool RequestAddRecord(int itemId);

        /// <summary>
        /// Method to delete records. If it is not possible to delete record,
        /// it will display a message and the messages can differ case by case.
        /// </summary>
        /// <param name="itemId"></param>
        /// <param name="recordNumbers"></param>
        /// <returns></returns>
        bool RequestDeleteRecords(int itemId, IEnumerable<int> recordNumbers);

        /// <summary>
        /// value is int, so this applies only to integer fields.
        /// </summary>
        bool ValidateMutualExclusiveFields(string currentUiid, string dependentUiid, int value, int recordNumber);

        /// <summary>
        /// AddSideEffect, ClearSideEffects and RunSideEffects share plain Action callbacks.
        /// </summary>
        void AddSideEffect(Action sideEffect);

        void ClearSideEffects();

        void RunSideEffects();
    }
}
