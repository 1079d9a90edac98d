/*
 * Validates and reacts to edits for a tri-mode radio configuration by handling the ItierValidator
 * calls it knows about and passing everything else to the validator of a second, delegate tier.
 * Initialize must run first: it stores the primary tier, the Ivalidator and the delegate tier, and
 * caches the delegate tier's Validator, which most methods fall back to. Each entry point switches
 * on an item number, trigger ID, UIID or form name. Matching cases call helpers on the shared
 * TierSupport.gobjLocalTier object, usually with the primary tier's CurrentProvider and Messenger,
 * and unmatched keys go to the delegate unchanged. Some cases combine the two: a local check gates
 * a delegate call, or the delegate's handling runs before a local follow-up. Several tri-mode form
 * names are renamed to the delegate's own form names before being passed on.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.Utilities;
using Garteno.XpaPublicInterface;
using Types;
using XpaCore;
using Garteno.DataSchema;
using dsdbm_items_main = XpaCore.dsdbm_items_main;
using cpapcv_networkModulationType_t = XpaCore.cpapcv_networkModulationType_t;

namespace TxTriMode
{
    /// <summary>
    /// Wraps a delegate tier validator. Each method either answers for the keys listed in its
    /// switch or forwards the call unchanged, so a key added to a switch here takes precedence over
    /// whatever the delegate would have done with it.
    /// </summary>
    internal class TxTriModeTierValidator : ItierValidator
    {

        #region Attributes

        /// <summary>
        /// Set by Initialize or by the Validator setter. AddSideEffect forwards to it, so calling
        /// AddSideEffect before either has run finds this null and throws NullReferenceException.
        /// </summary>
        private Ivalidator _validator;
        /// <summary>
        /// The tier whose CurrentProvider, Messenger and CurrentTierInfo every local rule reads. It
        /// can be replaced later through PrimaryTier without touching the delegate fields.
        /// </summary>
        private Itier _primaryTier;
        /// <summary>
        /// Passed to the key-setting and menu helpers alongside the primary tier. FieldValidated
        /// reads its Validator afresh on each call instead of using _delegateValidator.
        /// </summary>
        private Itier _delegateTier;
        /// <summary>
        /// Snapshot of _delegateTier.Validator taken in Initialize. It keeps that object even if
        /// the delegate tier's Validator is replaced later. Every fallback path in this class
        /// except FieldValidated goes through it.
        /// </summary>
        private ItierValidator _delegateValidator;
        /// <summary>
        /// Created lazily by PreProgramValidation. It stays null until RunPreProgramValidation or
        /// GetRequiredFeatures first needs it.
        /// </summary>
        private TxTriModePreProgramValidation _preProgramValidator;

        #endregion

        #region Properties

        /// <summary>
        /// The ?? assignment builds one instance on first access and returns that same instance
        /// afterwards. The pre-program check and the required-feature list therefore share a single
        /// object.
        /// </summary>
        private TxTriModePreProgramValidation PreProgramValidation { get { return _preProgramValidator ?? (_preProgramValidator = new TxTriModePreProgramValidation()); } }

        #endregion

        #region Implementation of ItierValidator

        /// <summary>
        /// Decides whether a record may be added to the table identified by itemNumber. The int is
        /// cast to dsdbm_items_main, so an unknown number is not rejected; it matches no case and
        /// reaches the delegate. recordCount is used only on that delegate path.
        /// </summary>
        public bool AddRecord(int itemNumber, int recordCount)
        {
            switch ((dsdbm_items_main)itemNumber)
            {
                // Address book, roles and both data acquisition tables accept additions
                // unconditionally here, and the delegate is never consulted for them.
                case dsdbm_items_main.dsdbm_addressBook:
                    return true;

                // Customer data is the only table with a local add check. Its result is returned
                // as is, so a false from the helper blocks the add.
                case dsdbm_items_main.dsdbm_customerData:
                    return TierSupport.gobjLocalTier.CustomerData.ValidateAddCustomerDataRecord(_primaryTier);

                case dsdbm_items_main.dsdbm_rolesTable:
                    return true;

                case dsdbm_items_main.dsdbm_dataAcquisitionStateCodeProfilesTable:
                    return true;

                case dsdbm_items_main.dsdbm_dataAcquisitionStateCodes:
                    return true;

                // Any other table goes to the delegate, which receives the original int and count
                // untouched.
                default:
                    return _delegateValidator.AddRecord(itemNumber, recordCount);
            }
        }

        /// <summary>
        /// Programming permission is decided entirely by the delegate. The tier and both callbacks
        /// are passed through without this class reading them.
        /// </summary>
        public bool AllowedToProgram(Itier tier, Func<Iprovider> providerFunc, Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers) => _delegateValidator.AllowedToProgram(tier, providerFunc, getRadioItemsByItemNumbers);

        /// <summary>
        /// Handles deletion for four locally owned tables and returns before the delegate is
        /// reached, so the delegate never sees deletes for those tables. Each of those cases calls
        /// Single() on recordNumbers, which requires exactly one record. An empty sequence, or two
        /// or more records, throws InvalidOperationException instead of returning false.
        /// </summary>
        public bool DeleteRecords(int itemNumber, System.Collections.Generic.IEnumerable<int> recordNumbers)
        {
            switch ((dsdbm_items_main)itemNumber)
            {
                // Address book deletion is never refused here. OnEntryDeleted is called as a
                // notification, and true follows regardless of what it did.
                case dsdbm_items_main.dsdbm_addressBook:
                    TierSupport.gobjLocalTier.AddressBookEntry.OnEntryDeleted(_primaryTier.CurrentProvider, _primaryTier.Messenger,
                                                                 recordNumbers.Single());
                    return true;

                // Role, profile and state-code deletions return the local helper's verdict, which
                // can veto the delete. The role check is also given the address book entry object.
                case dsdbm_items_main.dsdbm_rolesTable:
                    return
                        TierSupport.gobjLocalTier.Roles.ValidateDeleteRole(_primaryTier.CurrentProvider, _primaryTier.Messenger,
                                                         TierSupport.gobjLocalTier.AddressBookEntry, recordNumbers.Single());

                case dsdbm_items_main.dsdbm_dataAcquisitionStateCodeProfilesTable:
                    return TierSupport.gobjLocalTier.DataAcquisition.ValidateDeleteProfile(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumbers.Single());

                case dsdbm_items_main.dsdbm_dataAcquisitionStateCodes:
                    return
                        TierSupport.gobjLocalTier.DataAcquisition.ValidateDeleteInputStateCodeId(_primaryTier.CurrentProvider,
                                                                         _primaryTier.Messenger, recordNumbers.Single());
            }

            // Reached only for tables without a case above. This includes customer data, whose
            // adds are checked locally but whose deletes are left to the delegate.
            return _delegateValidator.DeleteRecords(itemNumber, recordNumbers);
        }

        /// <summary>
        /// Focus entry has no tri-mode handling; the delegate decides for every UIID.
        /// </summary>
        public bool EnterFocusByUIID(string uiid, object value, int recordNumber) => _delegateValidator.EnterFocusByUIID(uiid, value, recordNumber);

        /// <summary>
        /// Only the address book import trigger is handled locally; its result is returned, and
        /// recordNumber and arguments are not used for it. Trigger IDs are compared as given,
        /// without the ToUpper used by the UIID and form-name switches. A trigger spelled in
        /// another case therefore goes to the delegate.
        /// </summary>
        public bool ExecuteByTriggerID(string triggerId, int recordNumber, params object[] arguments)
        {
            switch (triggerId)
            {
                case "DSDBM_ADDRESS_BOOK_IMPORT":
                    {
                        return TierSupport.gobjLocalTier.AddressBook.ImportAddressBook(_primaryTier, TierSupport.gobjLocalTier.AddressBookEntry);
                    }
            }

            return _delegateValidator.ExecuteByTriggerID(triggerId, recordNumber, arguments);
        }

        /// <summary>
        /// Leaving the data acquisition state codes control refreshes the child grid through the
        /// primary tier's Messenger and reports success without asking the delegate. The value and
        /// record number are not used for it. A null uiid throws on ToUpper before any dispatch
        /// happens.
        /// </summary>
        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            switch (uiid.ToUpper())
            {
                case "DATAACQUISITIONSTATECODES":
                    {
                        TierSupport.gobjLocalTier.DataAcquisition.RefreshChildGrid(_primaryTier.Messenger);
                        return true;
                    }
            }

            return _delegateValidator.ExitFocusByUIID(uiid, value, recordNumber);
        }

        /// <summary>
        /// Validates a whole form. Names are matched after uppercasing. Most tri-mode names are
        /// then replaced by the form name the delegate knows, with closingForm and
        /// isParentNavigatorChange forwarded. For example, usrctlChannelsTriMode is passed on as
        /// usrctlChannelsApco9400.
        /// </summary>
        public bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false)
        {
            switch (formName.ToUpper())
            {
                // The address book form is validated entirely locally. The call uses the
                // dial-string, fleet-identity and trunked-network helpers, plus a callback that
                // routes each MPT entry check to the ANN address book validator. The delegate is
                // not consulted.
                case "USRCTLADDRESSBOOK":
                    return TierSupport.gobjLocalTier.AddressBookEntry.OnFormValidation(_primaryTier,
                                                                      TierSupport.gobjLocalTier.DialStrings,
                                                                      TierSupport.gobjLocalTier.FleetIdentity,
                                                                      TierSupport.gobjLocalTier.MptTrunkedNetworks,
                                                                      (t, i, r) => TierSupport.gobjLocalTier.AddressBookNokiaAnn.ValidateAddressBookMptEntry(t, i, r));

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

                // The emergency form runs the delegate's usrctlEmergencyAPCO check first. Only if
                // that check passes are emergency or duress function keys cleared where required,
                // so a failed delegate check leaves key settings untouched and returns false.
                case "USRCTLEMERGENCYTRIMODE":
                    if (_delegateValidator.FormValidationByFormName("usrctlEmergencyAPCO", closingForm, isParentNavigatorChange))
                    {
                        TierSupport.gobjLocalTier.Emergency.ClearEmergencyDuressFunctionKeyIfRequired(_primaryTier.CurrentProvider, _primaryTier.Messenger, TierSupport.gobjLocalTier.KeySettings);
                        return true;
                    }
                    return false;

                case "USRCTLUIPREFERENCESTRIMODEPORTABLE":
                    return _delegateValidator.FormValidationByFormName("usrctlUIPreferencesAPCO9400Portable", closingForm, isParentNavigatorChange);

                case "USRCTLUIPREFERENCESTRIMODEMOBILE":
                    return _delegateValidator.FormValidationByFormName("usrctlUIPreferencesAPCO9400", closingForm, isParentNavigatorChange);

                case "USRCTLSCANGROUPSTRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlScanGroupsApco9400", closingForm, isParentNavigatorChange);

                case "USRCTLPHONEPATCHTRIMODE":
                    return _delegateValidator.FormValidationByFormName("usrctlDTMFPatch", closingForm, isParentNavigatorChange);

                // Data acquisition is handled locally. Whatever FormValidation does, this case
                // returns true and skips the delegate.
                case "USRCTLDATAACQUISITION":
                    TierSupport.gobjLocalTier.DataAcquisition.FormValidation(_primaryTier.CurrentProvider);
                    return true;
            }

            // Forms with no tri-mode counterpart go to the delegate under the caller's original
            // spelling.
            return _delegateValidator.FormValidationByFormName(formName, closingForm, isParentNavigatorChange);
        }

        /// <summary>
        /// Reports whether the control for uiid should be enabled for recordNumber, which defaults
        /// to 1. Cases fall into three kinds. Some return fixed answers. Some use local helpers
        /// only and override the delegate completely. The rest AND a local check with the delegate,
        /// where &amp;&amp; skips the delegate once the local part is false.
        /// </summary>
        public bool GetEnabledStatebyUIID(string uiid, int recordNumber = 1)
        {
            switch (uiid.ToUpper())
            {
                // The trunked network type control is always disabled, for every record.
                case "DSDBM_TRUNKED_NETWORK_TYPE":
                    return false;
                // The two PA controls form a chain: the adjustable PA control depends on the PA
                // speaker being enabled, and the volume scale control depends on adjustable PA
                // being enabled.
                case "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA":
                    return TierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(_primaryTier.CurrentProvider);

                case "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE":
                    return TierSupport.gobjLocalTier.PASpeaker.IsAdjustablePAEnabled(_primaryTier.CurrentProvider);

                // Digital IO columns are editable only when both the local ProgIO rule and the
                // delegate allow it. The uiid is passed on in its original case.
                case "DIGITALIOACTION":
                case "DIGITALIOACTIVESTATE":
                case "DIGITALIODEBOUNCETIME":
                case "DIGITALIOSIGNALTYPE":
                case "DIGITALIOMIRROREDTO":
                    return TierSupport.gobjLocalTier.ProgIO.GetEnabledStateByUIID(_primaryTier, uiid, recordNumber)
                           && _delegateValidator.GetEnabledStatebyUIID(uiid, recordNumber);

                // All MPT address book columns share one local rule keyed by uiid, which also
                // receives the fleet identity and trunked network helpers. The delegate is not
                // asked.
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
                    return TierSupport.gobjLocalTier.AddressBookEntry.GetMptEntryEnabledStateByUiid(_primaryTier.CurrentProvider, uiid, recordNumber,
                                                                                     TierSupport.gobjLocalTier.FleetIdentity,
                                                                                     TierSupport.gobjLocalTier.MptTrunkedNetworks);

                // P25 and conventional address book columns are decided by a separate local rule
                // that has no fleet or network inputs.
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID":
                    return TierSupport.gobjLocalTier.AddressBookEntry.GetP25EntryEnabledStateByUiid(_primaryTier.CurrentProvider, uiid, recordNumber);

                // Global preset columns use the analog entry rule, again without the delegate.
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
                    return TierSupport.gobjLocalTier.AddressBookEntry.GetAnalogEntryEnabledStateByUiid(_primaryTier.CurrentProvider, uiid, recordNumber);

                // Enabling the MPT emergency dial string is decided per record by the emergency
                // helper alone.
                case "DSDBM_MPT_EMERGENCY_DIAL_STRING":
                    return TierSupport.gobjLocalTier.Emergency.GetMptEmergencyDialStringEnabledState(_primaryTier.CurrentProvider, recordNumber);

                // The three key hold times depend on an emergency-mode function key being
                // assigned, and which keys are searched depends on the form being shown. With
                // CurrentControlID usrctlKeySettingsTriModeTrunked, the uppercase comparison
                // matches and MPT or DMR trunked keys are searched. On any other control,
                // conventional or P25 keys are searched. Duress and cancel hold times are also
                // checked against PCAPPS_FK_EMERG_MODE.
                case "DSDBM_EMERGENCY_KEY_HOLD_TIME":
                case "DSDBM_DURESS_KEY_HOLD_TIME":
                case "DSDBM_CANCEL_CALL_KEY_HOLD_TIME":
                    if (_primaryTier.CurrentTierInfo.CurrentControlID.ToUpper().Equals("USRCTLKEYSETTINGSTRIMODETRUNKED"))
                    {
                        return TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(_primaryTier.CurrentProvider,
                            pcapps_functionKey_t.PCAPPS_FK_EMERG_MODE);
                    }
                    return
                        TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(_primaryTier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_EMERG_MODE);

                // Prime emergency address fields are editable only when the local
                // number/prefix/ident rule and the delegate agree.
                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM":
                case "DSDBM_MPT_PRIME_EMERGENCY_PREFIX":
                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT":
                    return TierSupport.gobjLocalTier.Emergency.GetMptNumPrefixIdentEnabledState(_primaryTier.CurrentProvider, recordNumber)
                           && _delegateValidator.GetEnabledStatebyUIID(uiid, recordNumber);

                // Forcing emergency calls to clear comms is offered only when emergency is enabled
                // for the record and its profile is not analog or dual with analog transmit.
                case "DSDBM_FORCE_EMERGENCY_CALLS_TO_CLEAR_COMMS":
                    return TierSupport.gobjLocalTier.Emergency.IsEmergencyEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                           !TierSupport.gobjLocalTier.ChannelProfile.IsProfileAnalogOrDualWithAnalogTx(_primaryTier.CurrentProvider, recordNumber);

                // All four technician PIN fields share one provider-wide rule that ignores
                // recordNumber.
                case "DSDBM_TECHNICIAN_ACCESS_PIN1":
                case "DSDBM_TECHNICIAN_ACCESS_PIN2":
                case "DSDBM_TECHNICIAN_ACCESS_PIN3":
                case "DSDBM_TECHNICIAN_ACCESS_PIN4":
                    return TierSupport.gobjLocalTier.SecurityPinCode.IsTechnicianPinEnabled(_primaryTier.CurrentProvider);

                // Info string IDs and built-in strings are always read-only, while custom strings
                // are always editable.
                case "DSDBM_INFO_STRING_ID":
                case "DSDBM_INFO_STRINGS_STRING":
                    return false;

                case "DSDBM_INFO_STRINGS_CUSTOM_STRING":
                    return true;

                // Emergency channel type, zone and channel number are editable only while no
                // emergency dial string is set for the record, and then only if the delegate
                // agrees. A set dial string disables them without asking the delegate.
                case "EMCHANNELTYPE":
                case "DSDBM_53_ZONE_ID":
                case "DSDBM_53_CHANNEL_NUMBER":
                    return !TierSupport.gobjLocalTier.Emergency.IsEmergencyDialStringSet(_primaryTier.CurrentProvider, recordNumber)
                           && _delegateValidator.GetEnabledStatebyUIID(uiid, recordNumber);

                // Emergency and duress dial strings require emergency to be enabled and the
                // profile to be trunked, both for the same record.
                case "DSDBM_EMERGENCY_DIAL_STRING":
                case "DSDBM_DURESS_DIAL_STRING":
                    return TierSupport.gobjLocalTier.Emergency.IsEmergencyEnabled(_primaryTier.CurrentProvider, recordNumber)
                           && TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);

                // The user dial sequence needs only emergency enabled, so it stays editable on
                // non-trunked profiles.
                case "DSDBM_USER_EMERGENCY_DIAL_SEQUENCE":
                    return TierSupport.gobjLocalTier.Emergency.IsEmergencyEnabled(_primaryTier.CurrentProvider, recordNumber);

                // Lone worker dial string availability is a provider-wide check, combined here
                // with a trunked profile for the record.
                case "DSDBM_LONEWORKER_DIAL_STRING":
                    return TierSupport.gobjLocalTier.LoneWorker.IsP25LoneWorkerDialStringAvailable(_primaryTier.CurrentProvider)
                           && TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);

                // Cycling controls add the trunked-profile condition to the cycling check. Lone
                // worker cycling also requires its dial string to be available, so all three
                // conditions must hold.
                case "DSDBM_EMERGENCY_CYCLING_ENABLED":
                case "DSDBM_DURESS_CYCLING_ENABLED":
                    return TierSupport.gobjLocalTier.Emergency.IsCyclingEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);

                case "DSDBM_LONEWORKER_CYCLING_ENABLED":
                    return TierSupport.gobjLocalTier.LoneWorker.IsP25LoneWorkerDialStringAvailable(_primaryTier.CurrentProvider) &&
                        TierSupport.gobjLocalTier.Emergency.IsCyclingEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                           TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);

                // MPT destination prefix and ident depend only on an MPT or DMR profile being
                // assigned for the record.
                case "DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX":
                case "DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT":
                    return TierSupport.gobjLocalTier.DataAcquisition.IsAnyMptDmrProfileAssigned(_primaryTier.CurrentProvider, recordNumber);

                // Network destination fields split by profile kind. Broadcast, address and hex
                // address apply to non-trunked records, while the UDP/IP switch and its address
                // parts and port apply to trunked ones. For example, an assigned, non-trunked
                // record with broadcast off enables the address but disables the UDP port.
                case "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST":
                    return TierSupport.gobjLocalTier.DataAcquisition.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                        !TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);

                // The explicit address and hex address are additionally disabled while broadcast
                // is enabled for the record.
                case "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS":
                case "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX":
                    return TierSupport.gobjLocalTier.DataAcquisition.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                        !TierSupport.gobjLocalTier.DataAcquisition.Destination.IsBroadcastEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                        !TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);

                // The send-over-UDP/IP switch needs only an assigned profile on a trunked record.
                case "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP":
                    return TierSupport.gobjLocalTier.DataAcquisition.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                        TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);

                // The four address parts and the port also need the UDP/IP switch above to be
                // enabled.
                case "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1":
                case "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM2":
                case "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM3":
                case "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM4":
                case "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT":
                    return TierSupport.gobjLocalTier.DataAcquisition.IsAnyProfileAssigned(_primaryTier.CurrentProvider, recordNumber) &&
                        TierSupport.gobjLocalTier.DataAcquisition.Destination.IsUdpIpEnabled(_primaryTier.CurrentProvider, recordNumber) &&
                        TierSupport.gobjLocalTier.ChannelProfile.IsProfileTrunked(_primaryTier.CurrentProvider, recordNumber);

            }

            // Any UIID not listed above is decided by the delegate alone, with the caller's
            // original casing and record number.
            return _delegateValidator.GetEnabledStatebyUIID(uiid, recordNumber);
        }

        /// <summary>
        /// Must run before any other member. It wires in the primary tier, the Ivalidator used for
        /// side effects and the delegate tier, and reads delegateTier.Validator once. A null
        /// delegateTier throws here. A delegate tier whose Validator is still null leaves
        /// _delegateValidator null, and every later fallback through it then throws
        /// NullReferenceException.
        /// </summary>
        public void Initialize(Itier tier, Itier delegateTier, Ivalidator validator)
        {
            _primaryTier = tier;
            _validator = validator;
            _delegateTier = delegateTier;
            _delegateValidator = _delegateTier.Validator;
        }

        /// <summary>
        /// Permission to open a form is left entirely to the delegate.
        /// </summary>
        public bool PermissionToOpenFormByFormName(string formName) => _delegateValidator.PermissionToOpenFormByFormName(formName);

        /// <summary>
        /// Runs the whole-configuration checks in a fixed order: address book against key settings,
        /// MPT entries, emergency against key settings, then dialling mismatch across trunked
        /// networks. The first false returns immediately, so later checks, including the
        /// delegate's, are skipped.
        /// </summary>
        public bool RunFinalValidation()
        {
            if (!TierSupport.gobjLocalTier.AddressBook.RunFinalValidation(_primaryTier, TierSupport.gobjLocalTier.KeySettings))
                return false;
            // The MPT entry pass reuses the helpers and ANN entry callback from the address book
            // form validation, so the same entry rules apply at final validation.
            if (!TierSupport.gobjLocalTier.AddressBookEntry.FinalValidateMptEntries(_primaryTier,
                TierSupport.gobjLocalTier.DialStrings, TierSupport.gobjLocalTier.FleetIdentity, TierSupport.gobjLocalTier.MptTrunkedNetworks,
                (t, i, r) => TierSupport.gobjLocalTier.AddressBookNokiaAnn.ValidateAddressBookMptEntry(t, i, r)))
            {
                return false;
            }
            if (!TierSupport.gobjLocalTier.Emergency.FinalValidation(_primaryTier, TierSupport.gobjLocalTier.KeySettings))
                return false;

            if (!TierSupport.gobjLocalTier.TrunkedNetwork.CheckForDiallingMismatch(_primaryTier.CurrentProvider, _primaryTier.Messenger))
                return false;

            // The delegate's own final validation runs last, only after every tri-mode check has
            // passed.
            return _delegateValidator.RunFinalValidation();
        }

        /// <summary>
        /// Pre-program validation runs the delegate first; because of &amp;&amp;, the local
        /// tri-mode check runs only when the delegate passes. The local check receives only the
        /// primary tier, not targetProvider or targetRadioInfo.
        /// </summary>
        public bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo) =>
            _delegateValidator.RunPreProgramValidation(targetProvider, targetRadioInfo) && PreProgramValidation.RunPreProgramValidation(_primaryTier);

        /// <summary>
        /// Required features come only from the local pre-program helper; the delegate is not asked
        /// for any.
        /// </summary>
        public IEnumerable<IFeature> GetRequiredFeatures() => PreProgramValidation.GetRequiredFeatures(_primaryTier);

        /// <summary>
        /// Validates a proposed value before it is stored. value is passed by ref, but only the
        /// delegate calls receive the reference. Local rules get a converted copy, so they cannot
        /// change what the caller stores. Convert.ToInt32 turns null into 0. ToString() on null
        /// throws NullReferenceException. Direct casts throw when value is null or boxed as an
        /// unrelated type.
        /// </summary>
        public bool ValidatingByUIID(string uiid, ref object value, int recordNumber)
        {
            switch (uiid.ToUpper())
            {
                // Function keys 1 to 12 receive both tiers, the uiid and the value as an int. The
                // delegate validator is not called for them.
                case "FUNCTIONKEY1":
                case "FUNCTIONKEY2":
                case "FUNCTIONKEY3":
                case "FUNCTIONKEY4":
                case "FUNCTIONKEY5":
                case "FUNCTIONKEY6":
                case "FUNCTIONKEY7":
                case "FUNCTIONKEY8":
                case "FUNCTIONKEY9":
                case "FUNCTIONKEY10":
                case "FUNCTIONKEY11":
                case "FUNCTIONKEY12":
                    return
                        TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyAction(_primaryTier, _delegateTier, Convert.ToInt32(value), uiid,
                                                                      recordNumber);

                // Menu enable changes are checked by the MPT or APCO menu rule, without the
                // delegate validator. Their follow-up in FieldValidated does call the delegate.
                case "DSDBM_TRUNKED_MENU_ENABLED":
                    return TierSupport.gobjLocalTier.Menu.ValidateMptMenuItemStateChange(_primaryTier, _delegateTier, uiid, recordNumber, (dsdbm_enable_t)value);

                case "DSDBM_APCO_MENU_ENABLED":
                    return TierSupport.gobjLocalTier.Menu.ValidateApcoMenuItemStateChange(_primaryTier, _delegateTier, uiid, recordNumber, (dsdbm_enable_t)value);

                // Digital IO direction is checked locally as a string. Only if that check accepts
                // it does the delegate validate it, receiving value by reference.
                case "DIGITALIODIRECTION":
                    if (TierSupport.gobjLocalTier.ProgIO.ValidateDigitalIODirection(_primaryTier, uiid, (string)value, recordNumber))
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    return false;

                // Address book dial strings and emergency or duress dial strings share one
                // dial-string validator with different flags: false, false for address book
                // entries and true, true for emergency and duress.
                case "DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING":
                    return TierSupport.gobjLocalTier.DialStrings.Validate(_primaryTier.Messenger, Convert.ToString(value), false, false);

                case "DSDBM_MPT_EMERGENCY_DIAL_STRING":
                case "DSDBM_MPT_DURESS_DIAL_STRING":
                    return TierSupport.gobjLocalTier.DialStrings.Validate(_primaryTier.Messenger, Convert.ToString(value), true, true);

                // Entry labels are checked for the current record; value.ToString() throws if
                // value is null.
                case "DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL":
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidateEntryLabel(_primaryTier.CurrentProvider, _primaryTier.Messenger, value.ToString(), recordNumber);

                case "DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID":
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeRole(_primaryTier.CurrentProvider, _primaryTier.Messenger, Convert.ToInt32(value),
                                                                       recordNumber);

                // Role labels must be unique within the roles table. The item number is converted
                // from the XpaCore enum to the schema enum of the same name before the call.
                case "DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL":
                    return
                        TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(_primaryTier, (Garteno.DataSchema.dsdbm_items_main)dsdbm_items_main.dsdbm_rolesTable, uiid,
                                                                 value.ToString(), recordNumber);

                // The 1343 prefix and fleet fields each run two checks. First the in-use check
                // runs, with the edited value in the first argument slot for a prefix or the
                // second for a fleet, and zeros elsewhere. Then a check against trunked networks
                // runs. For example, a fleet of 5 is checked with 0, 5, 0, and a failure there
                // returns false without running the second check.
                case "DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL":
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidatePrefixAndIdentNotInUse(_primaryTier, Convert.ToInt32(value), 0, 0,
                                                                              recordNumber, TierSupport.gobjLocalTier.FleetIdentity))
                    {
                        return TierSupport.gobjLocalTier.AddressBookEntry.ValidateMpt1343Prefix(_primaryTier.CurrentProvider, _primaryTier.Messenger, Convert.ToInt32(value),
                                                                  recordNumber, TierSupport.gobjLocalTier.MptTrunkedNetworks);
                    }
                    return false;

                case "DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL":
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidatePrefixAndIdentNotInUse(_primaryTier, 0, Convert.ToInt32(value), 0,
                                                                              recordNumber, TierSupport.gobjLocalTier.FleetIdentity))
                    {
                        return TierSupport.gobjLocalTier.AddressBookEntry.ValidateMpt1343Fleet(_primaryTier.CurrentProvider, _primaryTier.Messenger, Convert.ToInt32(value),
                                                                 recordNumber, TierSupport.gobjLocalTier.MptTrunkedNetworks);
                    }
                    return false;

                // MPT numbers are validated against the MPT address book table using the fleet
                // identity and network helpers.
                case "DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL":
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidateMptNumber(_primaryTier, Convert.ToInt32(value),
                                                                         dsdbm_items_main.dsdbm_addressBook_Mpt, recordNumber, TierSupport.gobjLocalTier.FleetIdentity,
                                                                         TierSupport.gobjLocalTier.MptTrunkedNetworks);

                // Prefix and ident share ValidatePrefixOrIdent: the edited value goes in the first
                // slot for a prefix and the second slot for an ident, with 0 in the other.
                case "DSDBM_ADDRESS_BOOK_MPT_PREFIX":
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidatePrefixOrIdent(_primaryTier, Convert.ToInt32(value), 0,
                                                                              recordNumber, TierSupport.gobjLocalTier.FleetIdentity);

                case "DSDBM_ADDRESS_BOOK_MPT_IDENT":
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidatePrefixOrIdent(_primaryTier, 0,
                                                                              Convert.ToInt32(value), recordNumber, TierSupport.gobjLocalTier.FleetIdentity);

                // ANN prefix and fleet are validated as strings, while the ANN ID is converted to
                // an int.
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX":
                    return TierSupport.gobjLocalTier.AddressBookNokiaAnn.ValidateNokiaAnnPrefix(_primaryTier, Convert.ToString(value), recordNumber);
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET":
                    return TierSupport.gobjLocalTier.AddressBookNokiaAnn.ValidateNokiaAnnFleet(_primaryTier, Convert.ToString(value), recordNumber);
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_UIID":
                    return TierSupport.gobjLocalTier.AddressBookNokiaAnn.ValidateNokiaAnnId(_primaryTier, Convert.ToInt32(value), recordNumber);

                // A dialling scheme change must first pass a local check on the record, which is
                // not given the new value. Only then does the delegate validate the value itself.
                case "DSDBM_MPT_DIALLING_SCHEME":
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeDiallingScheme(_primaryTier, recordNumber,
                                                                              TierSupport.gobjLocalTier.FleetIdentity))
                    {
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    }
                    return false;

                // P25 entry type changes are decided locally from the cast value, without a record
                // number and without the delegate.
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE":
                    return TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeP25EntryType(_primaryTier.Messenger, _primaryTier.CurrentProvider,
                                                                              ((dsdbm_p25AddressBookEntry_t)value));

                // Analog preset channel type is checked locally first, then by the delegate only
                // if the local rule allowed it.
                case "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE":
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeAnalogEntryType(_primaryTier.Messenger, _primaryTier.CurrentProvider,
                                                                              (pscmgp_globalPresetsChannelType_t)value, recordNumber))
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    return false;

                // Network and MPT post-timeout warning intervals share one local rule. The TX
                // duration timer needs the local check and then the delegate.
                case "DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL":
                case "DSDBM_MPT_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL":
                    return TierSupport.gobjLocalTier.TransmitTimer.ValidatePostTimeoutWarningInterval(_primaryTier.Messenger, Convert.ToInt32(value));
                case "TXDURATIONTIMER":
                    if (TierSupport.gobjLocalTier.TransmitTimer.ValidateTransmitTimer(_primaryTier.Messenger, Convert.ToInt32(value)))
                    {
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    }
                    return false;

                // Changing a channel's network ID or modulation type first asks the address book
                // whether the record's profile may change; that check is not given the new value.
                // Only then does the delegate validate the value.
                case "CHANNELNETWORKID_T9K":
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeChannelProfileId(_primaryTier.Messenger, _primaryTier.CurrentProvider,
                                                                                recordNumber))
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    return false;

                case "DSDBM_NETWORK_MODULATION_TYPE":
                    if (TierSupport.gobjLocalTier.AddressBookEntry.ValidateChangeProfileType(_primaryTier.Messenger, _primaryTier.CurrentProvider, recordNumber))
                        return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
                    return false;

                // Each key hold time has its own emergency timing rule that takes the int value.
                // The delegate is not called for these fields.
                case "DSDBM_EMERGENCY_KEY_HOLD_TIME":
                    return TierSupport.gobjLocalTier.Emergency.ValidateMptEmergencyDuressKeyEmergencyTiming(_primaryTier.CurrentProvider, _primaryTier.Messenger, Convert.ToInt32(value));

                case "DSDBM_DURESS_KEY_HOLD_TIME":
                    return TierSupport.gobjLocalTier.Emergency.ValidateMptEmergencyDuressKeyDuressTiming(_primaryTier.CurrentProvider, _primaryTier.Messenger, Convert.ToInt32(value));

                case "DSDBM_CANCEL_CALL_KEY_HOLD_TIME":
                    return TierSupport.gobjLocalTier.Emergency.ValidateMptEmergencyDuressKeyCancelTiming(_primaryTier.CurrentProvider, _primaryTier.Messenger, Convert.ToInt32(value));

                // Customer data labels must be unique within the customer data table.
                case "DSDBM_CUSTOMER_DATA_LABEL":
                    return TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(_primaryTier, (Garteno.DataSchema.dsdbm_items_main)dsdbm_items_main.dsdbm_customerData, uiid, value.ToString(), recordNumber);

                // Emergency, duress and lone worker dial strings share one validator, which
                // receives the uiid as given rather than uppercased.
                case "DSDBM_EMERGENCY_DIAL_STRING":
                case "DSDBM_DURESS_DIAL_STRING":
                case "DSDBM_LONEWORKER_DIAL_STRING":
                    return TierSupport.gobjLocalTier.Emergency.ValidateEmergencyDialString(_primaryTier.CurrentProvider, _primaryTier.Messenger, uiid, Convert.ToString(value));

                // The user emergency dial sequence is checked from its string form alone,
                // independent of provider and record.
                case "DSDBM_USER_EMERGENCY_DIAL_SEQUENCE":
                    return TierSupport.gobjLocalTier.Emergency.ValidateUserEmergencyDialSequence(_primaryTier.Messenger, Convert.ToString(value));

                // Data acquisition profile labels must be unique within the profiles table.
                case "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL":
                    return TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(_primaryTier, (Garteno.DataSchema.dsdbm_items_main)dsdbm_items_main.dsdbm_dataAcquisitionStateCodeProfilesTable, uiid, value.ToString(),
                        recordNumber);

                // The input state code ID is unboxed with (int), so value must be boxed as an int;
                // a boxed string or long throws InvalidCastException.
                case "DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID":
                    return TierSupport.gobjLocalTier.DataAcquisition.ValidateChangeInputStateCodeId(_primaryTier.CurrentProvider, _primaryTier.Messenger, (int)value, recordNumber);

                // The hex destination address is checked through the primary tier's
                // Validator.Validator chain, not the _validator field.
                // DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS is passed as the last argument.
                case "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX":
                    return _primaryTier.Validator.Validator.ValidatingByUiidHex(uiid, (string)value, recordNumber, "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS");

            }

            // UIIDs with no tri-mode rule are validated by the delegate, which receives value by
            // reference.
            return _delegateValidator.ValidatingByUIID(uiid, ref value, recordNumber);
        }

        /// <summary>
        /// Grid capacity comes from the delegate for every grid.
        /// </summary>
        public int HowManyRowsCanBeAddedToGrid(string gridId) => _delegateValidator.HowManyRowsCanBeAddedToGrid(gridId);

        /// <summary>
        /// Side effects are handed to the Ivalidator set by Initialize or the Validator setter, not
        /// to the delegate.
        /// </summary>
        public void AddSideEffect(Action sideEffect) => _validator.AddSideEffect(sideEffect);

        /// <summary>
        /// Replacing Validator changes only where AddSideEffect sends its work; _delegateValidator
        /// keeps the object read in Initialize.
        /// </summary>
        public Ivalidator Validator { get { return _validator; } set { _validator = value; } }

        /// <summary>
        /// Setting PrimaryTier redirects every local rule to the new tier, while the delegate tier
        /// and delegate validator stay as Initialize left them.
        /// </summary>
        public Itier PrimaryTier { get { return _primaryTier; } set { _primaryTier = value; } }

        /// <summary>
        /// Runs follow-up work after a field has been validated, with oldValue holding the previous
        /// value. Some cases act only locally. Some call the delegate's FieldValidated first and
        /// then a local follow-up. Unlisted UIIDs only call the delegate. The delegate is reached
        /// through _delegateTier.Validator on each call.
        /// </summary>
        public void FieldValidated(string uiid, object oldValue, int recordNumber)
        {
            switch (uiid.ToUpper())
            {
                // Function key changes are handled locally with both tiers. oldValue is unboxed
                // with (int), so it must be boxed as an int.
                case "FUNCTIONKEY1":
                case "FUNCTIONKEY2":
                case "FUNCTIONKEY3":
                case "FUNCTIONKEY4":
                case "FUNCTIONKEY5":
                case "FUNCTIONKEY6":
                case "FUNCTIONKEY7":
                case "FUNCTIONKEY8":
                case "FUNCTIONKEY9":
                case "FUNCTIONKEY10":
                case "FUNCTIONKEY11":
                case "FUNCTIONKEY12":
                    TierSupport.gobjLocalTier.KeySettings.OnFunctionKeyActionValidated(_primaryTier, _delegateTier, uiid, (int)oldValue,
                                                                         recordNumber);
                    break;

                // For menu enable changes, the delegate's follow-up runs first, then the MPT or
                // APCO menu handler with the previous enable state.
                case "DSDBM_TRUNKED_MENU_ENABLED":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Menu.OnMptMenuItemStateValidated(_primaryTier, _delegateTier, uiid, recordNumber, (dsdbm_enable_t)oldValue);
                    break;

                case "DSDBM_APCO_MENU_ENABLED":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Menu.OnApcoMenuItemStateValidated(_primaryTier, _delegateTier, uiid, recordNumber, (dsdbm_enable_t)oldValue);
                    break;

                // Toggling adjustable PA calls only the local PA handler; the delegate's
                // FieldValidated is not called for it.
                case "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA":
                    TierSupport.gobjLocalTier.PASpeaker.OnAdjustablePAValidated(_primaryTier.CurrentProvider);
                    break;

                // Moving the address book navigator calls the entry object's handler with the
                // Messenger. No record number is passed.
                case "DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR":
                    TierSupport.gobjLocalTier.AddressBookEntry.OnNavigatorPositionChanged(_primaryTier.CurrentProvider,
                                                                     _primaryTier.Messenger);
                    break;

                // An MPT entry type change is handled locally with the fleet identity and network
                // helpers, without the delegate.
                case "DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE":
                    TierSupport.gobjLocalTier.AddressBookEntry.OnEntryTypeValidated(_primaryTier.CurrentProvider, recordNumber,
                                                                       TierSupport.gobjLocalTier.FleetIdentity, TierSupport.gobjLocalTier.MptTrunkedNetworks);
                    break;

                // An ANN prefix change calls the prefix handler. A fleet or ID change reformats
                // the fleet using the MPT address book table, with the fleet and prefix UIIDs
                // passed as names.
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX":
                    TierSupport.gobjLocalTier.AddressBookNokiaAnn.NokiaAnnPrefixValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET":
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_UIID":
                    TierSupport.gobjLocalTier.Ann.FormatAnnFleet(_primaryTier, recordNumber, "DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET", "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX",
                                                   dsdbm_items_main.dsdbm_mptAddressBook);
                    break;

                // Dialling scheme changes pass the previous scheme, cast to
                // dsdbm_diallingScheme_t, to ClearValuesOnDiallingSchemeChange for the record.
                case "DSDBM_MPT_DIALLING_SCHEME":
                    TierSupport.gobjLocalTier.AddressBookEntry.ClearValuesOnDiallingSchemeChange(_primaryTier.CurrentProvider,
                                                                                    (dsdbm_diallingScheme_t)
                                                                                    oldValue, recordNumber);
                    break;

                // A GPS serial port change calls DisableRtcSync with the previous enable state and
                // the Messenger.
                case "DSDBM_GPS_SERIAL_PORT_ENABLED":
                    TierSupport.gobjLocalTier.Clock.DisableRtcSync(_primaryTier.CurrentProvider, _primaryTier.Messenger,
                                                      (dsdbm_enable_t)oldValue);
                    break;

                // Zone and list selections on analog and P25 entries each call their own local
                // handler; none of these cases reach the delegate.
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

                // Channel, group, call ID, talkgroup and phone call ID changes all run the
                // delegate first. Then the address book is told the old number and the record. The
                // old number comes from Convert.ToInt32, which accepts numeric strings as well as
                // boxed ints.
                case "DSDBM_CHANNEL_CHANNEL_NUMBER":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnAnalogOrP25ChannelNumberChanged(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;

                case "DSDBM_GROUP_GROUP_NUMBER_UI":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnAnalogOrP25GroupNumberChanged(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;

                case "DSDBM_VIRTUAL_CALL_ID":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnCallIdChanged(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;

                case "DSDBM_VIRTUAL_TALKGROUP_ID":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnTalkgroupIdChanged(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;

                // The hex talkgroup field holds text, so the old value is converted from hex to an
                // integer before reaching the same talkgroup handler as the decimal field.
                case "DSDBM_VIRTUAL_TALKGROUP_ID_HEX":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnTalkgroupIdChanged(_primaryTier.CurrentProvider, CommonGlobals.ConvertHexToNumericInteger(oldValue.ToString()), recordNumber);
                    break;

                case "DSDBM_APCO_VIRTUAL_PHONE_CALL_ID":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnPhoneCallIdChanged(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;

                // A P25 entry type change is handled locally only. An analog preset channel type
                // change runs the delegate first, then passes the old type, cast to
                // pscmgp_globalPresetsChannelType_t, to the local handler.
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE":
                    TierSupport.gobjLocalTier.AddressBookEntry.OnP25ChannelTypeValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;

                case "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.AddressBookEntry.OnAnalogChannelTypeValidated(_primaryTier.CurrentProvider, recordNumber, (pscmgp_globalPresetsChannelType_t)oldValue);
                    break;

                // A modulation type change runs the delegate first, then emergency handling with
                // the old modulation and the analog-or-dual check, then a possible reset of the
                // record's data acquisition profile. The analog check is evaluated after the
                // delegate's follow-up, so it sees whatever that call left in place.
                case "DSDBM_NETWORK_MODULATION_TYPE":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Emergency.OnModulationTypeValidated(_primaryTier, (cpapcv_networkModulationType_t)oldValue, recordNumber,
                        TierSupport.gobjLocalTier.ChannelProfile.IsProfileAnalogOrDualWithAnalogTx(_primaryTier.CurrentProvider, recordNumber),
                        TierSupport.gobjLocalTier.KeySettings);
                    TierSupport.gobjLocalTier.ChannelProfile.ResetDataAcquisitionProfileIfRequired(_primaryTier.CurrentProvider, recordNumber);
                    break;

                // Dual TX mode changes follow the same order: delegate, then the force-clear-comms
                // option, then the data acquisition profile reset.
                case "DSDBM_APCO_DUAL_TX_MODE":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Emergency.DisableForceEmergencyCallsToClearCommsIfRequired(_primaryTier.CurrentProvider, recordNumber,
                        TierSupport.gobjLocalTier.ChannelProfile.IsProfileAnalogOrDualWithAnalogTx(_primaryTier.CurrentProvider, recordNumber));
                    TierSupport.gobjLocalTier.ChannelProfile.ResetDataAcquisitionProfileIfRequired(_primaryTier.CurrentProvider, recordNumber);
                    break;

                // Selecting another data acquisition profile calls the data acquisition helper
                // with the Messenger; the delegate is not called.
                case "DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD":
                    TierSupport.gobjLocalTier.DataAcquisition.OnCurrentProfileChanged(_primaryTier.CurrentProvider, _primaryTier.Messenger);
                    break;

                // Broadcast, address and hex address changes each call their matching Destination
                // handler for the record; the delegate is not called for them.
                case "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST":
                    TierSupport.gobjLocalTier.DataAcquisition.Destination.BroadcastValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;

                case "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS":
                    TierSupport.gobjLocalTier.DataAcquisition.Destination.DestAddressValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;                
                    
                case "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX":
                    TierSupport.gobjLocalTier.DataAcquisition.Destination.DestAddressHexValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                // Every other UIID gets only the delegate's follow-up, with the original uiid, old
                // value and record number.
                default:
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    break;
            }
        }

        #endregion
    }
}
