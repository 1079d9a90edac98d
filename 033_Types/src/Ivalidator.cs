/*
 * Declares the validation contract a tier calls into. It covers form open and close checks,
 * per-field checks by UIID and record number, pre-program checks against a target provider and
 * radio, final checks, and approval of record add and delete. Side effects are handed over with
 * AddSideEffect and then run or cleared.
 */
using System;
using System.Collections.Generic;
using Garteno.XpaPublicInterface;

namespace Types
{
    public interface Ivalidator
    {
        Itier Tier { get; set; }

        bool PermissionToOpenFormByFormName(string userControlName, string formName);

        bool FormValidationByFormName(string userControlName, string formName, bool closingForm, bool isParentNavigatorChange);

        bool ValidatingByUIID(string uiid, object value, int recordNumber);

        bool ValidatingByUiidHex(string uiid, string value, int recordNumber, string rawField);

        bool ExitFocusByUIID(string uiid, object value, int recordNumber);

        bool PreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo);

        bool FinalValidation();

        bool RequestAddRecord(int itemId);

        bool RequestDeleteRecords(int itemId, IEnumerable<int> recordNumbers);

        /// <summary>
        /// depFieldUpdated is an optional ref bool that defaults to false through interop
        /// attributes, so the call can report back through it.
        /// </summary>
        bool ValidateMutualExclusiveFields(string currentUiid, string dependentUiid, int value, int recordNumber, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool depFieldUpdated);

        void AddSideEffect(Action sideEffect);

        void ClearSideEffects();

        void RunSideEffects();
    }
}
