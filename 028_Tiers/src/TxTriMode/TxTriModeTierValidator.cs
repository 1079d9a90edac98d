/*
 * Validates and reacts to edits for a tri-mode radio configuration by wrapping a delegate tier's
 * validator. Each ItierValidator call is first matched against item numbers, trigger IDs, form
 * names or UIIDs handled here with TierSupport.gobjLocalTier helpers, which act on the primary
 * tier's provider and messenger; anything unmatched goes to the delegate validator unchanged.
 * Several cases combine both, running a local check and then the delegate, or the delegate and
 * then a local follow-up. Initialize must run first, because it supplies the primary tier, the
 * outer Ivalidator and the delegate. Pre-program checks come from a lazily created
 * TxTriModePreProgramValidation.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Tiers.TxTriMode
{
    using Garteno.DataSchema;
    using Garteno.Utilities;
    using Garteno.XpaPublicInterface;
    using Types;
    using XpaCore;
    using XpaCore.CommonTier;
    using XpaCore.CommonTier.MptDmrTrunking;

    /// <summary>
    /// Implements ItierValidator on top of the delegate tier's validator. Every method either
    /// answers from local rules or forwards. Where a switch case ends in break instead of return,
    /// control falls to a final return false, so a failed local pre-check rejects the request
    /// without the delegate ever seeing it.
    /// </summary>
    public class TxTriModeTierValidator : ItierValidator
    {
        /// <summary>
        /// Outer Ivalidator supplied by Initialize or the Validator setter. Within this class its
        /// only use is to receive the actions passed to AddSideEffect.
        /// </summary>
        private Ivalidator _validator;
        /// <summary>
        /// Tier whose CurrentProvider, Messenger and CurrentTierInfo feed the local checks. Set by
        /// Initialize and replaceable through the PrimaryTier property.
        /// </summary>
        private Itier _primaryTier;
        /// <summary>
        /// The wrapped tier. FieldValidated and HowManyRowsCanBeAddedToGrid read its Validator
        /// property on every call, and ValidatingByUIID passes the tier itself to the function-key
        /// action check.
        /// </summary>
        private Itier _delegateTier;
        /// <summary>
        /// Validator of the delegate tier, captured once in Initialize. The other forwarding
        /// methods call through this cached reference, so it does not follow later changes to
        /// _delegateTier.Validator.
        /// </summary>
        private ItierValidator _delegateValidator;
        /// <summary>
        /// Backing field for PreProgramValidation. It stays null until the first pre-program check
        /// or feature query creates it.
        /// </summary>
        private TxTriModePreProgramValidation _preProgramValidator;

        /// <summary>
        /// Decides whether a record of the given item type may be added. itemNumber is cast
        /// straight to dsdbm_items_main, so any integer is accepted, and values with no matching
        /// case fall to the delegate. recordCount matters only on the delegate path; the local
        /// cases ignore it.
        /// </summary>
        public bool AddRecord(int itemNumber, int recordCount)
        {
            var item = (dsdbm_items_main)itemNumber;
            switch (item)
            {
                // Address book entries and roles can always be added; no record count limit is
                // checked here for them.
                case dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRY:
                case dsdbm_items_main.DSDBM_SPARES_ROLES:
                    return true;
                case dsdbm_items_main.DSDBM_CUSTOMER_DATA:
                    // Customer data is checked by the shared customer-data helper against the
                    // primary tier, and the delegate is not consulted.
                    return TierSupport.gobjLocalTier.CustomerData.ValidateAddCustomerDataRecord(_primaryTier);
                case dsdbm_items_main.DSDBM_TIME_ZONE:
                case dsdbm_items_main.DSDBM_TRANSMISSION_TAGGING_PROFILE:
                case dsdbm_items_main.DSDBM_DATA_ACQUISITION_PROFILE:
                case dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE:
                    //We never add a record in a trimode radio, but we need this to return true any time a delegate tier doesn't support inserting records
                    return true;
                default:
                    // Every other item type uses the delegate's rule with the same item number and
                    // recordCount.
                    return _delegateValidator.AddRecord(itemNumber, recordCount);
            }
        }

        /// <summary>
        /// Pure pass-through. The tier, provider factory and item lookup reach the delegate
        /// unchanged, so the decision to program belongs entirely to the delegate.
        /// </summary>
        public bool AllowedToProgram(Itier tier, Func<Iprovider> providerFunc, Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers)
        {
            return _delegateValidator.AllowedToProgram(tier, providerFunc, getRadioItemsByItemNumbers);
        }
        
        /// <summary>
        /// Decides whether records may be deleted and, for address book entries, notifies the
        /// helper of the deletion. The local cases read recordNumbers with Single(), which throws
        /// InvalidOperationException unless exactly one record number is supplied. For these item
        /// types deletion is therefore one record at a time; only the default path accepts a longer
        /// sequence.
        /// </summary>
        public bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers)
        {
            var item = (dsdbm_items_main)itemNumber;
            switch (item)
            {
                case dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRY:
                    // Address book entries are never refused. The helper is told which record is
                    // going, with the primary tier's provider and messenger, and true is returned
                    // regardless.
                    TierSupport.gobjLocalTier.AddressBookEntry.OnEntryDeleted(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumbers.Single());
                    return true;
                case dsdbm_items_main.DSDBM_SPARES_ROLES:
                    // The AddressBookEntry helper is passed in alongside the role's record number,
                    // and the outcome of ValidateDeleteRole is returned as is.
                    return TierSupport.gobjLocalTier.Roles.ValidateDeleteRole(_primaryTier.CurrentProvider,
                        _primaryTier.Messenger, TierSupport.gobjLocalTier.AddressBookEntry, recordNumbers.Single());
                case dsdbm_items_main.DSDBM_DATA_ACQUISITION_PROFILE:
                    // Data acquisition profiles, input state codes and transmission tagging
                    // profiles each go to their own helper with the single record number. That
                    // helper's verdict is the result.
                    return TierSupport.gobjLocalTier.DataAcquisition.ValidateDeleteProfile(_primaryTier.CurrentProvider, 
                        _primaryTier.Messenger, recordNumbers.Single());
                case dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE:
                    return TierSupport.gobjLocalTier.DataAcquisition.ValidateDeleteInputStateCodeId(_primaryTier.CurrentProvider,
                        _primaryTier.Messenger, recordNumbers.Single());
                case dsdbm_items_main.DSDBM_TRANSMISSION_TAGGING_PROFILE:
                    return TierSupport.gobjLocalTier.TransmissionTagging.ValidateDeleteProfile(_primaryTier.CurrentProvider,
                        _primaryTier.Messenger, recordNumbers.Single());
                // Time zones can always be deleted and, like the cases above, bypass the delegate.
                case dsdbm_items_main.DSDBM_TIME_ZONE:
                    return true;
                default:
                    // Unlisted item types are decided by the delegate, with the full recordNumbers
                    // sequence.
                    return _delegateValidator.DeleteRecords(itemNumber, recordNumbers);
            }
        }

        /// <summary>
        /// Entering focus needs no tri-mode handling. Every UIID goes to the delegate in the
        /// caller's casing.
        /// </summary>
        public bool EnterFocusByUIID(string uiid, object value, int recordNumber)
        {
            return _delegateValidator.EnterFocusByUIID(uiid, value, recordNumber);
        }

        /// <summary>
        /// Runs a named action. Trigger IDs are matched exactly, with no case folding, unlike the
        /// UIID and form-name switches elsewhere in this class. Unmatched triggers go to the
        /// delegate with the same record number and arguments.
        /// </summary>
        public bool ExecuteByTriggerID(string triggerId, int recordNumber, params object[] arguments)
        {
            switch (triggerId)
            {
                case "DSDBM_ADDRESS_BOOK_IMPORT":
                    // Import works on the primary tier with the AddressBookEntry helper passed in,
                    // and ImportAddressBook's boolean is the result.
                    return TierSupport.gobjLocalTier.AddressBook.ImportAddressBook(_primaryTier, 
                        TierSupport.gobjLocalTier.AddressBookEntry);
                case "MPT1327_CONVERT_PREPARE":
                    // Any outcome of PrepareConversion is not checked here, so this trigger always
                    // reports success.
                    TierSupport.gobjLocalTier.Mpt1327Conversion.PrepareConversion(_primaryTier.CurrentProvider, recordNumber);
                    return true;
                case "MPT1327_CONVERT_CONFIRM":
                    // The confirm step needs at least two arguments. Each is cast with (string),
                    // which throws InvalidCastException for a non-string value; an array shorter
                    // than two throws IndexOutOfRangeException, and a null entry passes the cast
                    // as null.
                    return TierSupport.gobjLocalTier.Mpt1327Conversion.ProcessConversion(_primaryTier, recordNumber, 
                        (string)arguments[0], (string)arguments[1]);
                default:
                    return _delegateValidator.ExecuteByTriggerID(triggerId, recordNumber, arguments);
            }
        }

        /// <summary>
        /// uiid is upper-cased with the invariant culture for matching only, so it must not be
        /// null. The delegate still receives the caller's casing.
        /// </summary>
        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            switch (uiid.ToUpperInvariant())
            {
                case "DATAACQUISITIONSTATECODES":
                    // Leaving the data acquisition state-codes grid refreshes its child grid
                    // through the messenger and returns true without consulting the delegate.
                    TierSupport.gobjLocalTier.DataAcquisition.RefreshChildGrid(_primaryTier.Messenger);
                    return true;
                default:
                    return _delegateValidator.ExitFocusByUIID(uiid, value, recordNumber);
            }
        }

        /// <summary>
        /// Validates a form by name. Tri-mode form names are translated to fixed delegate form
        /// names, and closingForm and isParentNavigatorChange are forwarded in every delegated
        /// case. For example, usrctlChannelsTriMode upper-cases to USRCTLCHANNELSTRIMODE and is
        /// validated by the delegate as usrctlChannelsApco9400. Names not listed reach the delegate
        /// unchanged.
        /// </summary>
        public bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false)
        {
            switch (formName.ToUpperInvariant())
            {
                case "USRCTLADDRESSBOOK":
                    // The address book form is validated locally. The lambda is the per-entry
                    // check on MPT entries and is identical to the callback in RunFinalValidation,
                    // so closing the form and final validation apply the same entry rule.
                    return TierSupport.gobjLocalTier.AddressBookEntry.OnFormValidation(
                        _primaryTier, 
                        TierSupport.gobjLocalTier.DialStrings,
                        TierSupport.gobjLocalTier.FleetIdentity,
                        TierSupport.gobjLocalTier.MptTrunkedNetworks,
                        (tier, dsItem, recordNumber) =>
                        {
                            return TierSupport.gobjLocalTier.AddressBookNokiaAnn.ValidateAddressBookMptEntry(tier, dsItem, recordNumber);
                        });
                case "USRCTLCHANNELSTRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlChannelsApco9400", closingForm, isParentNavigatorChange);
                case "USRCTLFLEETPARAMETERSTRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlMPTFleetParameters", closingForm, isParentNavigatorChange);
                case "USRCTLTRIMODENETWORKPARAMETERS":
                    return _delegateValidator.FormValidationByFormName("usrctlMPTNetworkParameters", closingForm, isParentNavigatorChange);
                case "USRCTLKEYSETTINGSTRIMODEMOBILE":
                    return _delegateValidator.FormValidationByFormName("usrctlKeySettingsAPCOMobile", closingForm, isParentNavigatorChange);
                case "USRCTLKEYSETTINGSTRIMODEPORTABLE":
                    return _delegateValidator.FormValidationByFormName("usrctlKeySettingsAPCO", closingForm, isParentNavigatorChange);
                case "USRCTLKEYSETTINGSTRIMODETRUNKED":
                    return _delegateValidator.FormValidationByFormName("usrctlMPTKeySettings", closingForm, isParentNavigatorChange);
                case "USRCTLP25COMMONTRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlAPCOP25Common", closingForm, isParentNavigatorChange);
                case "USRCTLAPCOP25TRUNKEDTRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlAPCOP25Trunked", closingForm, isParentNavigatorChange);
                case "USRCTLTAITRADIOAPITRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlGartenoRadioAPI", closingForm, isParentNavigatorChange);
                case "USRCTLTERMINALREPEATERTRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlAPCOTerminalRepeater", closingForm, isParentNavigatorChange);
                case "USRCTLTRIMODEDATAPARAMS":
                    return _delegateValidator.FormValidationByFormName("usrctlDMRDataParams", closingForm, isParentNavigatorChange);
                case "USRCTLDIAGNOSTICSTRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlDMRDiagnostics", closingForm, isParentNavigatorChange);
                case "USRCTLEMERGENCYTRIMODE":
                    // The delegate validates the emergency form first. Only if it passes is the
                    // emergency or duress function key cleared where required, using KeySettings.
                    // A failed delegate check breaks out to the final return false with nothing
                    // cleared.
                    if (_delegateValidator.FormValidationByFormName("usrctlEmergencyAPCO", closingForm, isParentNavigatorChange))
                    {
                        TierSupport.gobjLocalTier.Emergency.ClearEmergencyDuressFunctionKeyIfRequired(
                            _primaryTier.CurrentProvider, _primaryTier.Messenger, TierSupport.gobjLocalTier.KeySettings);
                        return true;
                    }
                    break;
                case "USRCTLUIPREFERENCESTRIMODEPORTABLE":
                    return _delegateValidator.FormValidationByFormName("usrctlUIPreferencesAPCO9400Portable", closingForm, isParentNavigatorChange);
                case "USRCTLUIPREFERENCESTRIMODEMOBILE":
                    return _delegateValidator.FormValidationByFormName("usrctlUIPreferencesAPCO9400", closingForm, isParentNavigatorChange);
                case "USRCTLSCANGROUPSTRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlScanGroupsApco9400", closingForm, isParentNavigatorChange);
                case "USRCTLPHONEPATCHTRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlDTMFPatch", closingForm, isParentNavigatorChange);
                case "USRCTLDATAACQUISITION":
                    // The result of FormValidation is not checked, so this form always validates
                    // as true.
                    TierSupport.gobjLocalTier.DataAcquisition.FormValidation(_primaryTier.CurrentProvider);
                    return true;
                case "MPT1327CONVERSION":
                    // The conversion form is validated locally against the primary tier, without
                    // the delegate.
                    return TierSupport.gobjLocalTier.Mpt1327Conversion.ValidateMpt1327ConversionValues(_primaryTier);
                case "USRCTLTRIMODEFLEETIDENTITY":
                    // Inter-prefix entries are checked first. The delegate's fleet identity
                    // validation runs only if they pass; otherwise break leads to false.
                    if (TierSupport.gobjLocalTier.Ann.ValidateInterPrefixEntries(_primaryTier))
                    {
                        return _delegateValidator.FormValidationByFormName("USRCTLDMRFLEETIDENTITY", closingForm, isParentNavigatorChange);
                    }
                    break;
                default:
                    return _delegateValidator.FormValidationByFormName(formName, closingForm, isParentNavigatorChange);
            }

            // Reached only by the two cases that break: a failed emergency delegate check, or a
            // failed inter-prefix check.
            return false;
        }

        /// <summary>
        /// Reports whether the control for a UIID is editable for a record, with recordNumber
        /// defaulting to 1. Matching uses the invariant upper-case form, so
        /// dsdbm_trunked_network_type also hits the first case. Many cases chain checks with
        /// &amp;&amp;, so later checks are skipped once one is false. Cases that include the
        /// delegate call it last, so the delegate is asked only when the local rule allows the
        /// control.
        /// </summary>
        public bool GetEnabledStatebyUIID(string uiid, int recordNumber = 1)
        {
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_TRUNKED_NETWORK_TYPE":
                    // The trunked network type is always locked here, regardless of the delegate.
                    return false;
                case "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID":
                case "DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE":
                case "DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING":
                case "DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL":
                case "DSDBM_ADDRESS_BOOK_MPT_PREFIX":
                case "DSDBM_ADDRESS_BOOK_MPT_IDENT":
                case "DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL":
                case "DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL":
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD":
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX":
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET":
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_UIID":
                case "DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE":
                case "DSDBM_ADDRESS_BOOK_MPT_BROADCAST":
                    // The MPT address-book fields share one helper, which receives the uiid in its
                    // original casing plus FleetIdentity and MptTrunkedNetworks, and decides per
                    // field.
                    return TierSupport.gobjLocalTier.AddressBookEntry.GetMptEntryEnabledStateByUiid(
                        _primaryTier.CurrentProvider, uiid, recordNumber, TierSupport.gobjLocalTier.FleetIdentity,
                        TierSupport.gobjLocalTier.MptTrunkedNetworks);
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID":
                    // P25 and conventional address-book fields are decided per uiid and record by
                    // the P25 entry helper.
                    return TierSupport.gobjLocalTier.AddressBookEntry.GetP25EntryEnabledStateByUiid(
                        _primaryTier.CurrentProvider, uiid, recordNumber);
                case "DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE":
                case "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE":
                case "DSDBM_GLOBAL_PRESET_ZONE":
                case "DSDBM_GLOBAL_PRESET_CHAN_GROUP":
                case "DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL":
                case "DSDBM_GLOBAL_PRESET_REPEATER_BURST":
                case "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST":
                case "DSDBM_GLOBAL_PRESET_TX_CALL_BURST":
                case "DSDBM_GLOBAL_PRESET_STATUS_BURST":
                case "DSDBM_GLOBAL_PRESET_LINE_CAPTURE":
                case "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE":
                case "DSDBM_GLOBAL_PRESET_LINE_RELEASE":
                case "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE":
                    // Global preset fields are decided per uiid and record by the analog entry
                    // helper.
                    return TierSupport.gobjLocalTier.AddressBookEntry.GetAnalogEntryEnabledStateByUiid(
                        _primaryTier.CurrentProvider, uiid, recordNumber);
                case "DSDBM_MPT_EMERGENCY_DIAL_STRING":
                    // The MPT emergency dial string is decided by the Emergency helper for the
                    // record, without the delegate.
                    return TierSupport.gobjLocalTier.Emergency.GetMptEmergencyDialStringEnabledState(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_EMERGENCY_KEY_HOLD_TIME":
                case "DSDBM_DURESS_KEY_HOLD_TIME":
                case "DSDBM_CANCEL_CALL_KEY_HOLD_TIME":
                    // The three hold-time fields depend on which key-settings screen is current.
                    // On USRCTLKEYSETTINGSTRIMODETRUNKED (compared ignoring case) they are enabled
                    // when the emergency function is assigned to an MPT or DMR trunked key; on any
                    // other screen, when it is assigned to a conventional or P25 key. All three
                    // test DSDBM_FUNCTION_KEY_EMERGENCY.
                    if (CommonGlobals.EqualsIgnoreCaseInvariant(_primaryTier.CurrentTierInfo.CurrentControlID,
                            "USRCTLKEYSETTINGSTRIMODETRUNKED"))
                    {
                        return TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(
                            _primaryTier.CurrentProvider, pcapps_functionKey_t.DSDBM_FUNCTION_KEY_EMERGENCY);
                    }
                    return TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(
                        _primaryTier.CurrentProvider, pcapps_functionKey_t.DSDBM_FUNCTION_KEY_EMERGENCY);
                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM":
                case "DSDBM_MPT_PRIME_EMERGENCY_PREFIX":
                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT":
                    // Prime emergency address fields need both the local MPT rule and the
                    // delegate's rule, and the delegate is skipped when the local rule is false.
                    return TierSupport.gobjLocalTier.Emergency.GetMptNumPrefixIdentEnabledState(_primaryTier.CurrentProvider, recordNumber) &&
                           _delegateValidator.GetEnabledStatebyUIID(uiid, recordNumber);
                case "DSDBM_FORCE_EMERGENCY_CALLS_TO_CLEAR_COMMS":
                    // Force-to-clear is enabled only when emergency is on and the channel profile
                    // is neither analog nor dual with analog transmit. FieldValidated for
                    // DSDBM_APCO_DUAL_TX_MODE passes the same profile predicate to
                    // DisableForceEmergencyCallsToClearCommsIfRequired.
                    return TierSupport.gobjLocalTier.Emergency.IsEmergencyEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                           !TierSupport.gobjLocalTier.ChannelProfile.IsProfileAnalogOrDualWithAnalogTx(
                               _primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_INFO_STRING_ID":
                // The info string ID and text are always read-only and the custom string below is
                // always editable. None of the three consults the delegate.
                case "DSDBM_INFO_STRINGS_STRING":
                    return false;
                case "DSDBM_INFO_STRINGS_CUSTOM_STRING":
                    return true;
                //Setting these values (which are in an active grid) blanks the dial string, so they are only
                //enabled while no dial string is set
                case "EMCHANNELTYPE":
                case "DSDBM_53_ZONE_ID":
                case "DSDBM_53_CHANNEL_NUMBER":
                    return !TierSupport.gobjLocalTier.Emergency.IsEmergencyDialStringSet(_primaryTier.CurrentProvider, recordNumber) &&
                           _delegateValidator.GetEnabledStatebyUIID(uiid, recordNumber);
                case "DSDBM_EMERGENCY_DIAL_STRING":
                case "DSDBM_DURESS_DIAL_STRING":
                    // Enabled only on a trunked channel profile with emergency turned on. For
                    // example, emergency on with a non-trunked profile gives false.
                    return TierSupport.gobjLocalTier.Emergency.IsEmergencyEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                        TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_USER_EMERGENCY_DIAL_SEQUENCE":
                    return TierSupport.gobjLocalTier.Emergency.IsEmergencyEnabled(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_LONEWORKER_DIAL_STRING":
                    // The lone-worker dial string needs the P25 lone-worker dial string to be
                    // available and the profile to be trunked.
                    return TierSupport.gobjLocalTier.LoneWorker.IsP25LoneWorkerDialStringAvailable(
                            _primaryTier.CurrentProvider) &&
                        TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_EMERGENCY_CYCLING_ENABLED":
                case "DSDBM_DURESS_CYCLING_ENABLED":
                    // Cycling controls need cycling enabled and a trunked profile.
                    return TierSupport.gobjLocalTier.Emergency.IsCyclingEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_LONEWORKER_CYCLING_ENABLED":
                    // Lone-worker cycling needs all three conditions: the lone-worker dial string
                    // available, cycling on, and a trunked profile.
                    return TierSupport.gobjLocalTier.LoneWorker.IsP25LoneWorkerDialStringAvailable(
                            _primaryTier.CurrentProvider) && 
                           TierSupport.gobjLocalTier.Emergency.IsCyclingEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX":
                case "DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT":
                    // The MPT destination prefix and ident are enabled when any MPT/DMR data
                    // acquisition profile is assigned for the record.
                    return TierSupport.gobjLocalTier.DataAcquisition.IsAnyMptDmrProfileAssigned(
                        _primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID":
                    // The data acquisition profile selector is gated on
                    // TransmissionTagging.IsAnyProfileAssigned, not on the DataAcquisition helper
                    // used by the neighbouring cases.
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP":
                    // Sending data acquisition over UDP/IP needs an assigned data acquisition
                    // profile and a trunked channel profile.
                    return TierSupport.gobjLocalTier.DataAcquisition.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1":
                case "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM2":
                case "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM3":
                case "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM4":
                case "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT":
                    // The address and port fields add a middle gate: UDP/IP must be enabled on the
                    // destination. Trace: profile assigned and UDP/IP on, but profile not trunked,
                    // gives false at the last check, so the fields stay locked.
                    return TierSupport.gobjLocalTier.DataAcquisition.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.DataAcquisition.Destination.IsUdpIpEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST":
                    // Location-report broadcast is offered only on non-trunked profiles, while the
                    // UDP/IP send options below require trunked ones. For any one record, the
                    // broadcast group and the UDP/IP group cannot both be enabled.
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                           !TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS":
                case "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX":
                    // The explicit destination address, decimal or hex, also needs broadcast off;
                    // with broadcast on, both address fields are disabled.
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                           !TierSupport.gobjLocalTier.TransmissionTagging.LocationReportDestination.IsBroadcastEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                           !TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP":
                case "DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP":
                    // Location-report and startup-message UDP/IP sending both need an assigned
                    // transmission tagging profile and a trunked profile.
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_ADDRESS_NUM1":
                case "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_ADDRESS_NUM2":
                case "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_ADDRESS_NUM3":
                case "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_ADDRESS_NUM4":
                case "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT":
                    // Location-report address and port fields also need UDP/IP enabled on
                    // LocationReportDestination.
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.TransmissionTagging.LocationReportDestination.IsUdpIpEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_ADDRESS_NUM1":
                case "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_ADDRESS_NUM2":
                case "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_ADDRESS_NUM3":
                case "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_ADDRESS_NUM4":
                case "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT":
                    // Startup-message address and port fields follow the same three-step rule, but
                    // use StartupMessageDestination.
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.TransmissionTagging.StartupMessageDestination.IsUdpIpEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);
                case "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG":
                    // The data acquisition message's operational-data tag depends only on the
                    // radio being mobile, not on any record state.
                    return CommonGlobals.IsMobile(_primaryTier);
                case "DSDBM_TX_TAG_VOICE_AVL_TAG":
                case "DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG":
                case "DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG":
                case "DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG":
                    // Each sub-tag is gated by its message's OPERATIONAL_DATA_TAG: IsTagEnabled
                    // receives the sub-tag uiid and the parent tag's uiid. For example,
                    // DSDBM_TX_TAG_VOICE_AVL_TAG is checked together with
                    // DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG.
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsTagEnabled(_primaryTier.CurrentProvider, uiid,
                        "DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG", recordNumber);
                case "DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG":
                case "DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG":
                case "DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG":
                case "DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG":
                    // AVL message sub-tags follow the same rule, with the AVL message
                    // operational-data tag as the parent.
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsTagEnabled(_primaryTier.CurrentProvider, uiid,
                        "DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG", recordNumber);
                case "DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG":
                case "DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG":
                case "DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG":
                case "DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG":
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsTagEnabled(_primaryTier.CurrentProvider, uiid,
                        "DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG", recordNumber);
                case "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG":
                case "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG":
                case "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG":
                case "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG":
                    // Data acquisition message sub-tags use as their parent the tag whose own
                    // enabled state above depends only on IsMobile.
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsTagEnabled(_primaryTier.CurrentProvider,
                        uiid, "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG", recordNumber);
                case "DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG":
                case "DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG":
                case "DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG":
                case "DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG":
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsTagEnabled(_primaryTier.CurrentProvider,
                        uiid, "DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG", recordNumber);
                case "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG":
                case "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG":
                case "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG":
                case "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG":
                    return TierSupport.gobjLocalTier.TransmissionTagging.IsTagEnabled(_primaryTier.CurrentProvider,
                        uiid, "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG", recordNumber);
                case "DSDBM_MPT_ANN_INTER_PREFIX_PREFIX_STRING":
                    // recordNumber is not used here. The ANN prefix check runs against the current
                    // trunked network record, looked up from MptTrunkedNetworks.
                    int networkRecordNr = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetCurrentNetworkRecordNumber(_primaryTier.CurrentProvider);
                    return TierSupport.gobjLocalTier.FleetIdentity.IsNokiaAnnPrefixApplicable(_primaryTier.CurrentProvider, networkRecordNr);
                default:
                    // Every other UIID takes the delegate's enabled state for the same record.
                    return _delegateValidator.GetEnabledStatebyUIID(uiid, recordNumber);
            }
        }

        /// <summary>
        /// Must be called before any other method, because until then the tier and validator fields
        /// are null and the other methods dereference them. _delegateValidator is read from
        /// delegateTier.Validator at this moment, so delegateTier must be non-null and already have
        /// its validator.
        /// </summary>
        public void Initialize(Itier tier, Itier delegateTier, Ivalidator validator)
        {
            _primaryTier = tier;
            _validator = validator;
            _delegateTier = delegateTier;
            _delegateValidator = _delegateTier.Validator;
        }

        /// <summary>
        /// Form permission is delegated with the caller's form name. No tri-mode names are
        /// translated here, unlike in FormValidationByFormName.
        /// </summary>
        public bool PermissionToOpenFormByFormName(string formName)
        {
            return _delegateValidator.PermissionToOpenFormByFormName(formName);
        }

        /// <summary>
        /// Creates one TxTriModePreProgramValidation on first access and returns the same instance
        /// afterwards. RunPreProgramValidation and GetRequiredFeatures share it.
        /// </summary>
        private TxTriModePreProgramValidation PreProgramValidation
        {
            get
            {
                if (_preProgramValidator == null)
                {
                    _preProgramValidator = new TxTriModePreProgramValidation();
                }

                return _preProgramValidator;
            }
        }

        /// <summary>
        /// Runs the final checks in a fixed order and stops at the first failure: address book, MPT
        /// address-book entries, emergency, dialling mismatch, local time, and last the delegate.
        /// For example, if the emergency check fails, neither the dialling, clock nor delegate
        /// checks run.
        /// </summary>
        public bool RunFinalValidation()
        {
            if (!TierSupport.gobjLocalTier.AddressBook.RunFinalValidation(_primaryTier, TierSupport.gobjLocalTier.KeySettings))
            {
                return false;
            }
            // Uses the same per-entry MPT callback as FormValidationByFormName does for
            // USRCTLADDRESSBOOK.
            if (!TierSupport.gobjLocalTier.AddressBookEntry.FinalValidateMptEntries(_primaryTier,
                TierSupport.gobjLocalTier.DialStrings, TierSupport.gobjLocalTier.FleetIdentity,
                TierSupport.gobjLocalTier.MptTrunkedNetworks,
                (tier, dsItem, recordNumber) =>
                {
                    return TierSupport.gobjLocalTier.AddressBookNokiaAnn.ValidateAddressBookMptEntry(tier, dsItem, recordNumber);
                }))
            {
                return false;
            }
            if (!TierSupport.gobjLocalTier.Emergency.FinalValidation(_primaryTier, TierSupport.gobjLocalTier.KeySettings))
            {
                return false;
            }
            if (!TierSupport.gobjLocalTier.TrunkedNetwork.CheckForDiallingMismatch(_primaryTier.CurrentProvider, _primaryTier.Messenger))
            {
                return false;
            }
            if (!TierSupport.gobjLocalTier.Clock.FinalValidateLocalTime(_primaryTier.CurrentProvider, _primaryTier.Messenger))
            {
                return false;
            }

            // The delegate's final validation runs only after all five local checks have passed.
            return _delegateValidator.RunFinalValidation();
        }

        /// <summary>
        /// The delegate's pre-program check runs first. Because of &amp;&amp;, the tri-mode checks
        /// on the primary tier run only when the delegate passes, and only the delegate receives
        /// the target provider.
        /// </summary>
        public bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo)
        {
            return _delegateValidator.RunPreProgramValidation(targetProvider, targetRadioInfo)
                   && PreProgramValidation.RunPreProgramValidation(_primaryTier, targetRadioInfo);
        }

        /// <summary>
        /// Required features come solely from the tri-mode pre-program validator; the delegate is
        /// not asked.
        /// </summary>
        public IEnumerable<IFeature> GetRequiredFeatures()
        {
           return PreProgramValidation.GetRequiredFeatures(_primaryTier);
        }

        /// <summary>
        /// Validates a proposed value before it is stored. Matching uses the invariant upper-case
        /// uiid. value is passed by ref only into delegate calls, so any value the delegate assigns
        /// flows back to the caller, while local validators get the current reference by value.
        /// Cases that break after a failed local pre-check end at return false without reaching the
        /// delegate.
        /// </summary>
        public bool ValidatingByUIID(string uiid, ref object value, int recordNumber)
        {
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_PRIMARY_ACTION":
                case "DSDBM_LONGPRESS_ACTION":
                    // Function-key actions are checked with both the primary and delegate tiers,
                    // and value must unbox to pcapps_functionKey_t.
                    return TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyAction(_primaryTier, 
                        _delegateTier, (pcapps_functionKey_t)value, uiid, recordNumber);
                case "DSDBM_CONV_LSK_ACCESS_MENU":
                    // The left selection key must pass the local check before the delegate
                    // validates the same value.
                    if (TierSupport.gobjLocalTier.KeySettings.ValidateLeftSelectionKey(_primaryTier,
                        (uichwm_convLskAccessMenu_t) value))
                    {
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    }
                    break;
                case "DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING":
                    // Address-book dial strings and emergency/duress dial strings use the same
                    // validator with different flag pairs: false/false here and true/true below.
                    return TierSupport.gobjLocalTier.DialStrings.Validate(_primaryTier.Messenger, Convert.ToString(value), false, false);
                case "DSDBM_MPT_EMERGENCY_DIAL_STRING":
                case "DSDBM_MPT_DURESS_DIAL_STRING":
                    return TierSupport.gobjLocalTier.DialStrings.Validate(_primaryTier.Messenger, Convert.ToString(value), true, true);
                case "DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL":
                    // Entry labels use the AddressBookEntry helper. Role, customer data, profile
                    // and time zone labels use AlphaLabelUtil uniqueness, keyed by the matching
                    // dsdbm_items_main item.
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidateEntryLabel(
                        _primaryTier.CurrentProvider, _primaryTier.Messenger, value.ToString(), recordNumber);
                case "DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID":
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeRole(
                        _primaryTier.CurrentProvider, _primaryTier.Messenger, Convert.ToInt32(value), recordNumber);
                case "DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL":
                    return TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(_primaryTier,
                        dsdbm_items_main.DSDBM_SPARES_ROLES, uiid, value.ToString(), recordNumber);
                case "DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL":
                    // The prefix must first be unused. It is passed in the first slot, with zero
                    // for the other two, so value 5 gives ValidatePrefixAndIdentNotInUse(tier, 5,
                    // 0, 0, …). Only then is it checked against the MPT trunked networks; a failed
                    // first check breaks to false.
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidatePrefixAndIdentNotInUse(_primaryTier,
                        Convert.ToInt32(value), 0, 0, recordNumber, TierSupport.gobjLocalTier.FleetIdentity))
                    {
                        return TierSupport.gobjLocalTier.AddressBookEntry.ValidateMpt1343Prefix(_primaryTier.CurrentProvider,
                            _primaryTier.Messenger, Convert.ToInt32(value), recordNumber, 
                            TierSupport.gobjLocalTier.MptTrunkedNetworks);
                    }
                    break;
                case "DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL":
                    // The fleet uses the same pair of checks, with the value moved to the second
                    // slot and zeros elsewhere.
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidatePrefixAndIdentNotInUse(_primaryTier,
                        0, Convert.ToInt32(value), 0, recordNumber, TierSupport.gobjLocalTier.FleetIdentity))
                    {
                        return TierSupport.gobjLocalTier.AddressBookEntry.ValidateMpt1343Fleet(_primaryTier.CurrentProvider,
                            _primaryTier.Messenger, Convert.ToInt32(value), recordNumber, 
                            TierSupport.gobjLocalTier.MptTrunkedNetworks);
                    }
                    break;
                case "DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL":
                    // The MPT number is validated for the MPT entry item with FleetIdentity and
                    // MptTrunkedNetworks.
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidateMptNumber(_primaryTier, 
                        Convert.ToInt32(value), dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY, 
                        recordNumber, TierSupport.gobjLocalTier.FleetIdentity, TierSupport.gobjLocalTier.MptTrunkedNetworks);
                case "DSDBM_ADDRESS_BOOK_MPT_PREFIX":
                    // Prefix and ident share ValidatePrefixOrIdent. The edited value goes in its
                    // own slot and zero in the other, so prefix 12 becomes (12, 0) and ident 34
                    // becomes (0, 34).
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidatePrefixOrIdent(_primaryTier,
                        Convert.ToInt32(value), 0, recordNumber, TierSupport.gobjLocalTier.FleetIdentity);
                case "DSDBM_ADDRESS_BOOK_MPT_IDENT":
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidatePrefixOrIdent(_primaryTier, 0, 
                        Convert.ToInt32(value), recordNumber, TierSupport.gobjLocalTier.FleetIdentity);
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX":
                    // ANN prefix, fleet and ID for address-book entries each have their own check
                    // on the record; prefix and fleet are passed as strings, the ID as an integer.
                    return TierSupport.gobjLocalTier.AddressBookNokiaAnn.ValidateNokiaAnnPrefix(_primaryTier,
                        Convert.ToString(value), recordNumber);
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET":
                    return TierSupport.gobjLocalTier.AddressBookNokiaAnn.ValidateNokiaAnnFleet(_primaryTier,
                        Convert.ToString(value), recordNumber);
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_UIID":
                    return TierSupport.gobjLocalTier.AddressBookNokiaAnn.ValidateNokiaAnnId(_primaryTier,
                        Convert.ToInt32(value), recordNumber);
                case "DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL":
                    // Conversion fields mirror the address-book ones but use the Mpt1327Conversion
                    // helper. The one exception is the conversion ANN prefix, which goes to
                    // Ann.ValidateANNPrefixValue with the record number.
                    return TierSupport.gobjLocalTier.Mpt1327Conversion.ValidateMpt1343Prefix(_primaryTier,
                        Convert.ToInt32(value), recordNumber, TierSupport.gobjLocalTier.MptTrunkedNetworks);
                case "DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL":
                    return TierSupport.gobjLocalTier.Mpt1327Conversion.ValidateMpt1343Fleet(_primaryTier,
                        Convert.ToInt32(value), recordNumber, TierSupport.gobjLocalTier.MptTrunkedNetworks);
                case "DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL":
                    return TierSupport.gobjLocalTier.Mpt1327Conversion.ValidateMpt1343Number(_primaryTier,
                        Convert.ToInt32(value), recordNumber, TierSupport.gobjLocalTier.FleetIdentity, 
                        TierSupport.gobjLocalTier.MptTrunkedNetworks);
                case "DSDBM_MPT1327_CONVERSION_ANN_PREFIX":
                    // (string)value requires a string or null; a boxed number throws
                    // InvalidCastException, whereas the fleet case below uses Convert.ToString.
                    return TierSupport.gobjLocalTier.Ann.ValidateANNPrefixValue(_primaryTier, (string)value, recordNumber);
                case "DSDBM_MPT1327_CONVERSION_ANN_FLEET":
                    return TierSupport.gobjLocalTier.Mpt1327Conversion.ValidateNokiaAnnFleet(_primaryTier,
                        Convert.ToString(value), recordNumber);
                case "DSDBM_MPT1327_CONVERSION_ANN_UIID":
                    return TierSupport.gobjLocalTier.Mpt1327Conversion.ValidateNokiaAnnId(_primaryTier,
                        Convert.ToInt32(value), recordNumber);
                case "DSDBM_MPT_DIALLING_SCHEME":
                    // Changing the dialling scheme is first checked against the address book for
                    // the record, then by the delegate. FieldValidated later clears values tied to
                    // the old scheme.
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeDiallingScheme(_primaryTier, recordNumber, TierSupport.gobjLocalTier.FleetIdentity))
                    {
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    }
                    break;
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE":
                    // The P25 entry type value must unbox to dsdbm_p25AddressBookEntry_t, and this
                    // check alone decides the result.
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeP25EntryType(_primaryTier.Messenger, _primaryTier.CurrentProvider, 
                        (dsdbm_p25AddressBookEntry_t)value);
                case "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE":
                    // The analog channel type must pass the local check for the record before the
                    // delegate validates it.
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeAnalogEntryType(_primaryTier.Messenger, 
                        _primaryTier.CurrentProvider, (pscmgp_globalPresetsChannelType_t)value, recordNumber))
                    {
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    }
                    break;
                case "DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL":
                case "DSDBM_MPT_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL":
                    // The network and MPT post-timeout warning intervals share one check on the
                    // integer value.
                    return TierSupport.gobjLocalTier.TransmitTimer.ValidatePostTimeoutWarningInterval(_primaryTier.Messenger, 
                        Convert.ToInt32(value));
                case "TXDURATIONTIMER":
                    // The transmit duration is checked locally first, then by the delegate.
                    if (TierSupport.gobjLocalTier.TransmitTimer.ValidateTransmitTimer(_primaryTier.Messenger, 
                        Convert.ToInt32(value)))
                    {
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    }
                    break;
                case "CHANNELNETWORKID_T9K":
                    // Changing a channel profile's network ID or its modulation type is checked by
                    // the AddressBookEntry helper for the record before the delegate sees it. The
                    // proposed value itself is not passed to that local check.
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeChannelProfileId(_primaryTier.Messenger,
                        _primaryTier.CurrentProvider, recordNumber))
                    {
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    }
                    break;
                case "DSDBM_NETWORK_MODULATION_TYPE":
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeProfileType(_primaryTier.Messenger,
                        _primaryTier.CurrentProvider, recordNumber))
                    {
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    }
                    break;
                case "DSDBM_EMERGENCY_KEY_HOLD_TIME":
                    // Each of the three hold times has its own emergency/duress timing check.
                    // Convert.ToInt32 accepts numeric strings as well as boxed numbers.
                    return TierSupport.gobjLocalTier.Emergency.ValidateMptEmergencyDuressKeyEmergencyTiming(
                        _primaryTier.CurrentProvider, _primaryTier.Messenger, Convert.ToInt32(value));
                case "DSDBM_DURESS_KEY_HOLD_TIME":
                    return TierSupport.gobjLocalTier.Emergency.ValidateMptEmergencyDuressKeyDuressTiming(
                        _primaryTier.CurrentProvider, _primaryTier.Messenger, Convert.ToInt32(value));
                case "DSDBM_CANCEL_CALL_KEY_HOLD_TIME":
                    return TierSupport.gobjLocalTier.Emergency.ValidateMptEmergencyDuressKeyCancelTiming(
                        _primaryTier.CurrentProvider, _primaryTier.Messenger, Convert.ToInt32(value));
                case "DSDBM_CUSTOMER_DATA_LABEL":
                    return TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(_primaryTier,
                        dsdbm_items_main.DSDBM_CUSTOMER_DATA, uiid, value.ToString(), recordNumber);
                case "DSDBM_EMERGENCY_DIAL_STRING":
                case "DSDBM_DURESS_DIAL_STRING":
                case "DSDBM_LONEWORKER_DIAL_STRING":
                    // Emergency, duress and lone-worker dial strings share one validator, which
                    // receives the uiid to tell them apart.
                    return TierSupport.gobjLocalTier.Emergency.ValidateEmergencyDialString(_primaryTier.CurrentProvider, _primaryTier.Messenger,
                        uiid, Convert.ToString(value));
                case "DSDBM_USER_EMERGENCY_DIAL_SEQUENCE":
                    return TierSupport.gobjLocalTier.Emergency.ValidateUserEmergencyDialSequence(_primaryTier.Messenger, Convert.ToString(value));
                case "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL":
                    return TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(_primaryTier,
                        dsdbm_items_main.DSDBM_DATA_ACQUISITION_PROFILE, uiid, value.ToString(), recordNumber);
                case "DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID":
                    // (int)value unboxes directly, so value must be a boxed int here rather than
                    // any convertible type.
                    return TierSupport.gobjLocalTier.DataAcquisition.ValidateChangeInputStateCodeId(_primaryTier.CurrentProvider, _primaryTier.Messenger, (int)value, recordNumber);
                case "DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL":
                    return TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(_primaryTier,
                        dsdbm_items_main.DSDBM_TRANSMISSION_TAGGING_PROFILE, uiid, value.ToString(), recordNumber);
                case "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX":
                    // The hex destination address is checked by the primary tier's own Ivalidator,
                    // which receives DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS as its final
                    // argument.
                    return _primaryTier.Validator.Validator.ValidatingByUiidHex(uiid, (string)value, recordNumber, "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS");
                case "DSDBM_MPT_ANN_INTER_PREFIX_PREFIX_STRING":
                    // Inter-prefix strings use the ValidateANNPrefixValue overload without a
                    // record number.
                    return TierSupport.gobjLocalTier.Ann.ValidateANNPrefixValue(_primaryTier, Convert.ToString(value));
                case "DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL":
                    // UTC offset text must be a string or null, because of the direct cast.
                    return TierSupport.gobjLocalTier.Clock.ValidateUtcOffset(_primaryTier.Messenger, (string)value);
                case "DSDBM_TIME_ZONE_LABEL":
                    return TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(_primaryTier,
                        dsdbm_items_main.DSDBM_TIME_ZONE, uiid, value.ToString(), recordNumber);
                default:
                    return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
            }

            // Reached only when a local pre-check fails in one of the cases that break.
            return false;
        }

        /// <summary>
        /// Replacing Validator redirects where AddSideEffect sends actions. The delegate is not
        /// touched.
        /// </summary>
        public Ivalidator Validator {
            get { return _validator; }
            set { _validator = value; }
        }

        /// <summary>
        /// Setting PrimaryTier changes which provider and messenger all later local checks use;
        /// _delegateValidator is unaffected.
        /// </summary>
        public Itier PrimaryTier {
            get { return _primaryTier; }
            set { _primaryTier = value; }
        }

        /// <summary>
        /// Runs follow-up work after a field's value has been accepted, with oldValue holding the
        /// value before the change. Some cases replace the delegate's handling entirely. Others
        /// call the delegate's FieldValidated first, through _delegateTier.Validator, and then
        /// update address-book, emergency or encryption data, so the delegate's side effects come
        /// before the local ones.
        /// </summary>
        public void FieldValidated(string uiid, object oldValue, int recordNumber)
        {
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR":
                    // Moving the address-book navigator lets the entry helper react through the
                    // messenger, without the delegate.
                    TierSupport.gobjLocalTier.AddressBookEntry.OnNavigatorPositionChanged(_primaryTier.CurrentProvider, _primaryTier.Messenger); 
                    break;
                case "DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE":
                    TierSupport.gobjLocalTier.AddressBookEntry.OnEntryTypeValidated(_primaryTier.CurrentProvider, recordNumber, TierSupport.gobjLocalTier.FleetIdentity, 
                        TierSupport.gobjLocalTier.MptTrunkedNetworks);
                    break;
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX":
                    TierSupport.gobjLocalTier.AddressBookNokiaAnn.NokiaAnnPrefixValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET":
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_UIID":
                    // Editing an ANN fleet or ID reformats the fleet for the record. The field and
                    // item names passed select the address-book MPT entry fields; the conversion
                    // case below passes the conversion ones instead.
                    TierSupport.gobjLocalTier.Ann.FormatAnnFleet(_primaryTier, recordNumber, 
                        "DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET", "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX",
                        dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY);
                    break;
                case "DSDBM_MPT1327_CONVERSION_ANN_PREFIX":
                    // recordNumber is passed in two argument positions, whereas the inter-prefix
                    // case at the end uses the three-argument overload with the uiid.
                    TierSupport.gobjLocalTier.Ann.AnnPrefixDigitsValidated(_primaryTier.CurrentProvider, 
                        "DSDBM_MPT1327_CONVERSION_ANN_PREFIX", recordNumber, recordNumber);
                    break;
                case "DSDBM_MPT1327_CONVERSION_ANN_FLEET":
                case "DSDBM_MPT1327_CONVERSION_ANN_UIID":
                    TierSupport.gobjLocalTier.Ann.FormatAnnFleet(_primaryTier, recordNumber, 
                        "DSDBM_MPT1327_CONVERSION_ANN_FLEET", "DSDBM_MPT1327_CONVERSION_ANN_PREFIX",
                        dsdbm_items_main.DSDBM_MPT1327_CONVERSION);
                    break;
                case "DSDBM_MPT_DIALLING_SCHEME":
                    // Both helpers clear values left from the previous scheme. oldValue must unbox
                    // to dsdbm_diallingScheme_t or a boxed value of its underlying type, otherwise
                    // InvalidCastException is thrown.
                    TierSupport.gobjLocalTier.AddressBookEntry.ClearValuesOnDiallingSchemeChange(
                        _primaryTier.CurrentProvider, (dsdbm_diallingScheme_t) oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Ann.ClearValuesOnDiallingSchemeChange(_primaryTier.CurrentProvider, 
                        _primaryTier.Messenger, (dsdbm_diallingScheme_t) oldValue, recordNumber);
                    break;
                case "DSDBM_GPS_SERIAL_PORT_ENABLED":
                    // The previous dsdbm_enable_t value is handed to DisableRtcSync, and the
                    // delegate is not called for this field.
                    TierSupport.gobjLocalTier.Clock.DisableRtcSync(_primaryTier.CurrentProvider, _primaryTier.Messenger, (dsdbm_enable_t)oldValue);
                    break;
                case "DSDBM_GLOBAL_PRESET_ZONE":
                    TierSupport.gobjLocalTier.AddressBookEntry.OnAnalogZoneValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID":
                    TierSupport.gobjLocalTier.AddressBookEntry.OnP25ZoneValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID":
                    TierSupport.gobjLocalTier.AddressBookEntry.OnTalkgroupListValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID":
                    TierSupport.gobjLocalTier.AddressBookEntry.OnCallListValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID":
                    TierSupport.gobjLocalTier.AddressBookEntry.OnPhoneCallListValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_CHANNEL_CHANNEL_NUMBER":
                    // Channel number: the delegate goes first, then address-book entries are told
                    // the old number via Convert.ToInt32. For example, changing a channel away
                    // from 3 passes 3.
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnAnalogOrP25ChannelNumberChanged(
                        _primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                case "DSDBM_GROUP_GROUP_NUMBER_UI":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnAnalogOrP25GroupNumberChanged(
                        _primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                case "DSDBM_VIRTUAL_CALL_ID":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnCallIdChanged(
                        _primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                case "DSDBM_VIRTUAL_TALKGROUP_ID":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnTalkgroupIdChanged(
                        _primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                case "DSDBM_VIRTUAL_TALKGROUP_ID_HEX":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    // The old hex talkgroup text is turned into an integer by
                    // ConvertHexToNumericInteger, so the same OnTalkgroupIdChanged as the decimal
                    // field can be used.
                    TierSupport.gobjLocalTier.AddressBookEntry.OnTalkgroupIdChanged(
                        _primaryTier.CurrentProvider, oldValue.ToString().ConvertHexToNumericInteger(), recordNumber);
                    break;
                case "DSDBM_APCO_VIRTUAL_PHONE_CALL_ID":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnPhoneCallIdChanged(
                        _primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE":
                    TierSupport.gobjLocalTier.AddressBookEntry.OnP25ChannelTypeValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    // The previous analog channel type is passed cast to
                    // pscmgp_globalPresetsChannelType_t after the delegate has run.
                    TierSupport.gobjLocalTier.AddressBookEntry.OnAnalogChannelTypeValidated(_primaryTier.CurrentProvider, recordNumber,
                        (pscmgp_globalPresetsChannelType_t)oldValue);
                    break;
                case "DSDBM_NETWORK_MODULATION_TYPE":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    // After the delegate, three follow-ups run in order. Emergency settings are
                    // adjusted using the old modulation type and the analog/dual-analog-Tx
                    // predicate as evaluated at this point; then the data acquisition profile is
                    // reset if required; then encryption reacts to the change.
                    TierSupport.gobjLocalTier.Emergency.OnModulationTypeValidated(_primaryTier, 
                        (cpapcv_networkModulationType_t)oldValue, recordNumber,
                        TierSupport.gobjLocalTier.ChannelProfile.IsProfileAnalogOrDualWithAnalogTx(_primaryTier.CurrentProvider, recordNumber),
                        TierSupport.gobjLocalTier.KeySettings);
                    TierSupport.gobjLocalTier.ChannelProfile.ResetDataAcquisitionProfileIfRequired(_primaryTier.CurrentProvider, recordNumber);
                    TierSupport.gobjLocalTier.Encryption.OnModulationTypeChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_NETWORK_PACKET_DATA_SERVICES":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Encryption.OnPacketDataServicesChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_APCO_DUAL_TX_MODE":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    // Dual Tx mode reuses the force-to-clear predicate from GetEnabledStatebyUIID,
                    // then may reset the data acquisition profile.
                    TierSupport.gobjLocalTier.Emergency.DisableForceEmergencyCallsToClearCommsIfRequired(
                        _primaryTier.CurrentProvider, recordNumber, 
                        TierSupport.gobjLocalTier.ChannelProfile.IsProfileAnalogOrDualWithAnalogTx(
                            _primaryTier.CurrentProvider, recordNumber));
                    TierSupport.gobjLocalTier.ChannelProfile.ResetDataAcquisitionProfileIfRequired(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP":
                case "DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP":
                case "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP":
                    // Toggling any of the three send-over-UDP/IP flags lets the channel profile
                    // reset its reporting format, reporting through the messenger.
                    TierSupport.gobjLocalTier.ChannelProfile.ResetReportingFormatIfRequired(_primaryTier.CurrentProvider,
                        _primaryTier.Messenger, recordNumber);
                    break;
                case "DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD":
                    TierSupport.gobjLocalTier.DataAcquisition.OnCurrentProfileChanged(_primaryTier.CurrentProvider, _primaryTier.Messenger);
                    break;
                case "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST":
                    TierSupport.gobjLocalTier.TransmissionTagging.LocationReportDestination.BroadcastValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS":
                    TierSupport.gobjLocalTier.TransmissionTagging.LocationReportDestination.DestAddressValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX":
                    TierSupport.gobjLocalTier.TransmissionTagging.LocationReportDestination.DestAddressHexValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_NETWORK_TX_TAG_PROFILE_ID":
                    TierSupport.gobjLocalTier.TransmissionTagging.OnProfileValidated(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber);
                    break;
                case "DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG":
                    // Each OPERATIONAL_DATA_TAG parent field calls its message's On...TagDisabled
                    // hook unconditionally here. These are the parent tags that gate the sub-tags
                    // in GetEnabledStatebyUIID.
                    TierSupport.gobjLocalTier.TransmissionTagging.OnVoiceTagDisabled(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG":
                    TierSupport.gobjLocalTier.TransmissionTagging.OnAvlMessageTagDisabled(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG":
                    TierSupport.gobjLocalTier.TransmissionTagging.OnStartupMessageTagDisabled(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG":
                    TierSupport.gobjLocalTier.TransmissionTagging.OnDataAcquisitionMessageTagDisabled(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG":
                    TierSupport.gobjLocalTier.TransmissionTagging.OnExternalMessageTagDisabled(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG":
                    TierSupport.gobjLocalTier.TransmissionTagging.OnFixedTextMessageTagDisabled(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_TRUNKED_ANN_FOUR_DIGIT_DIALLING":
                    TierSupport.gobjLocalTier.Ann.OnFourDigitDiallingChanged(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber);
                    break;
                case "DSDBM_MPT_ANN_NUMBERING_MODEL":
                    TierSupport.gobjLocalTier.Ann.OnAnnNumberingModelChanged(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber);
                    break;
                case "DSDBM_MPT_ANN_INTER_PREFIX_PREFIX_STRING":
                    TierSupport.gobjLocalTier.Ann.AnnPrefixDigitsValidated(_primaryTier.CurrentProvider, uiid, recordNumber);
                    break;
                default:
                    // Every unlisted field gets only the delegate's follow-up handling, read
                    // through _delegateTier.Validator at call time.
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    break;
            }
        }

        /// <summary>
        /// Grid capacity is decided entirely by the delegate, read through _delegateTier.Validator
        /// at call time.
        /// </summary>
        public int HowManyRowsCanBeAddedToGrid(string gridId)
        {
         return _delegateTier.Validator.HowManyRowsCanBeAddedToGrid(gridId);
        }

        /// <summary>
        /// Actions go to the outer Ivalidator from Initialize or the Validator setter, not to the
        /// delegate.
        /// </summary>
        public void AddSideEffect(Action action)
        {
            _validator.AddSideEffect(action);
        }
    }
}
