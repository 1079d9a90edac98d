/*
 * Provides the validation rules for the T8200 tier by layering them over the validator of a
 * delegate tier. Each member forwards to `_delegateTier.Validator`, calls a static `modvalT8200*`
 * helper with the primary and delegate tiers, or combines both with `&&` or `||`, so the order of
 * the operands decides whether the second check runs at all. Most members read fields that only
 * `Initialize` sets, so it must run before them. `FieldValidated` reacts to a field edit by
 * calling handlers on the shared `TierSupport.gobjLocalTier`, and passes unknown field ids to the
 * delegate. `HowManyRowsCanBeAddedToGrid` works out the spare channel capacity.
 */
using System;
using System.Collections.Generic;
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using Types;
using XpaCore.CommonTier;

namespace Tiers.T8200
{
    public class clsT8200TierValidator : ItierValidator
    {
        /// <summary>
        /// The outer validator set by `Initialize` or the `Validator` setter; `AddSideEffect`
        /// forwards to it, so it must be set before side effects are queued.
        /// </summary>
        private Ivalidator _validator;
        /// <summary>
        /// The tier whose provider data the T8200 helpers and the local tier handlers read and
        /// change.
        /// </summary>
        private Itier _primaryTier;
        /// <summary>
        /// The tier whose own `Validator` handles every case this class does not treat itself.
        /// </summary>
        private Itier _delegateTier;
        /// <summary>
        /// Backing field for the lazy property below; it stays null until the first pre-program
        /// call or feature query.
        /// </summary>
        private T8200PreProgramValidation _tm8200PreProgramValidator;
        /// <summary>
        /// Created on first use and then shared by `RunPreProgramValidation` and
        /// `GetRequiredFeatures`, so both use one instance.
        /// </summary>
        private T8200PreProgramValidation TM8200PreProgramValidator
        {
            get
            {
                if (_tm8200PreProgramValidator == null)
                {
                    _tm8200PreProgramValidator = new T8200PreProgramValidation();
                }

                return _tm8200PreProgramValidator;
            }
        }

        /// <summary>
        /// Returns true for any input and never reads the tier, provider or lookup function it is
        /// given.
        /// </summary>
        public bool AllowedToProgram(Itier tier, Func<Iprovider> providerFunc,
            Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers)
        {
            return true;
        }

        /// <summary>
        /// Both checks must pass. Because of `&amp;&amp;`, the T8200 check runs only when the
        /// delegate allows the add. The `int` item number is cast to `dsdbm_items_main` before it
        /// is passed on.
        /// </summary>
        public bool AddRecord(int itemNumber, int recordCount)
        {
            return _delegateTier.Validator.AddRecord(itemNumber, recordCount) &&
                   modvalT8200AddRecord.AddRecord((dsdbm_items_main)itemNumber, recordCount, _primaryTier,
                       _delegateTier);
        }

        /// <summary>
        /// Only the T8200 helper decides here; the delegate tier is passed in to that helper rather
        /// than asked first.
        /// </summary>
        public bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers)
        {
            return modvalT8200DeleteRecord.DeleteRecords(itemNumber, recordNumbers, _primaryTier, _delegateTier);
        }

        public bool EnterFocusByUIID(string uiid, object value, int recordNumber)
        {
            return _delegateTier.Validator.EnterFocusByUIID(uiid, value, recordNumber);
        }

        /// <summary>
        /// Because of `||`, the T8200 trigger handler runs only when the delegate returns false. A
        /// trigger the delegate handles never reaches `modvalT8200Trigger`.
        /// </summary>
        public bool ExecuteByTriggerID(string triggerID, int recordNumber, params object[] arguments)
        {
            return _delegateTier.Validator.ExecuteByTriggerID(triggerID, recordNumber, arguments) ||
                   modvalT8200Trigger.ExecuteByTriggerID(_primaryTier, triggerID, recordNumber, arguments);
        }

        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            return _delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber);
        }

        /// <summary>
        /// By default the form is treated as closing and not as a change of parent navigator.
        /// </summary>
        public bool FormValidationByFormName(string formName, bool closingForm = true,
            bool isParentNavigatorChange = false)
        {
            return modvalT8200FormValidation.FormValidationByFormName(formName, _primaryTier, _delegateTier,
                closingForm, isParentNavigatorChange);
        }

        public bool GetEnabledStatebyUIID(string uiid, int recordNumber = 1)
        {
            return modvalT8200FieldEnabled.GetEnabledStateByUIID(_primaryTier, _delegateTier, uiid, recordNumber);
        }

        /// <summary>
        /// Stores the tiers and the outer validator that most other members depend on; calling it
        /// again replaces all three.
        /// </summary>
        public void Initialize(Itier tier, Itier delegateTier, Ivalidator validator)
        {
            _primaryTier = tier;
            _delegateTier = delegateTier;
            _validator = validator;
        }

        /// <summary>
        /// Opening needs both permissions. The T8200 check, which gets only the form name, is
        /// skipped when the delegate refuses.
        /// </summary>
        public bool PermissionToOpenFormByFormName(string formName)
        {
            return _delegateTier.Validator.PermissionToOpenFormByFormName(formName) &&
                   modvalT8200PermitOpenForm.PermissionToOpenFormByFormName(formName);
        }

        public bool RunFinalValidation()
        {
            // The filtered preset calls on the shared local tier are set before the final check
            // runs, not after it.
            TierSupport.gobjLocalTier.SelcallNetworkPresets.SetFilteredPresetCalls(_primaryTier);

            return modvalT8200FinalValidation.RunFinalValidation(_primaryTier);
        }

        public bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo)
        {
            // Only the primary tier and the target radio info reach the validator;
            // `targetProvider` is not passed on.
            return TM8200PreProgramValidator.RunPreProgramValidation(_primaryTier, targetRadioInfo);
        }

        public IEnumerable<IFeature> GetRequiredFeatures()
        {
            return TM8200PreProgramValidator.GetRequiredFeatures(_primaryTier);
        }

        /// <summary>
        /// `value` is passed by reference down to the helper, so any change the helper makes to it
        /// reaches the caller.
        /// </summary>
        public bool ValidatingByUIID(string uiid, ref object value, int recordNr)
        {
            return modvalT8200FieldValidation.ValidatingByUIID(uiid, ref value, recordNr, _primaryTier,
                _delegateTier);
        }

        public void FieldValidated(string uiid, object oldValue, int recordNumber)
        {
            // Matching on the upper-cased id makes the lookup case-insensitive, and a null `uiid`
            // throws here. A matched id runs only its local tier handlers and is not passed to the
            // delegate's `FieldValidated`.
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_STARTUP_ZONE_ID":
                    TierSupport.gobjLocalTier.Startup.StartupZoneValidated(_primaryTier, recordNumber);
                    break;

                case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP":
                    TierSupport.gobjLocalTier.Startup.StartupChanged(_primaryTier);
                    break;

                case "DSDBM_HOME_ZONE_ID":
                case "DSDBM_PRESET_ZONE_ID":
                case "DSDBM_GPSPOLL_RESPONSE_ZONE_ID":
                    TierSupport.gobjLocalTier.ZoneUtilities.UpdateChannels(_primaryTier, uiid, recordNumber);
                    break;

                case "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED":
                    TierSupport.gobjLocalTier.GPS.LocationServicesBroadcastValidated(
                        _primaryTier.CurrentProvider);
                    break;
                case "DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS":
                    TierSupport.gobjLocalTier.GPS.LocationServicesDestAddressValidated(
                        _primaryTier.CurrentProvider);
                    break;

                case "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX":
                    TierSupport.gobjLocalTier.GPS.LocationServicesDestAddressHexValidated(
                        _primaryTier.CurrentProvider);
                    break;
                case "DSDBM_BCD_ZONE":
                    TierSupport.gobjLocalTier.ProgIO.OnBcdZoneChanged(_primaryTier, recordNumber);
                    break;

                case "DSDBM_BCD_INDEX_TYPE":
                    TierSupport.gobjLocalTier.ProgIO.BcdIndexValidated(_primaryTier, recordNumber);
                    break;

                case "DSDBM_PRIMARY_ACTION":
                case "DSDBM_LONGPRESS_ACTION":
                    // `oldValue` is unboxed to the function key type, so a null `oldValue` throws.
                    TierSupport.gobjLocalTier.KeySettings.FunctionKeysValidated(_primaryTier.CurrentProvider,
                        _primaryTier.Messenger, uiid, (pcapps_functionKey_t)oldValue, recordNumber);
                    break;
                case "DSDBM_PRIMARY_ACTION_PARAMETER_1":
                case "DSDBM_LONGPRESS_ACTION_PARAMETER_1":
                    TierSupport.gobjLocalTier.KeySettings.FunctionKeyParameter1Validated(
                        _primaryTier.CurrentProvider, uiid, recordNumber);
                    break;

                case "ZONEID":
                    // Any zone id edit checks sort order and sequence across the whole
                    // `DSDBM_ZONE` item, which is read through the provider cast to
                    // `IPartitionReader`.
                    TierSupport.gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(
                        ((IPartitionReader)_primaryTier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_ZONE]);
                    break;

                case "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE":
                    TierSupport.gobjLocalTier.GlobalPresets.ChannelTypeValidated(_primaryTier.CurrentProvider,
                        (pscmgp_globalPresetsChannelType_t)oldValue, recordNumber);
                    break;

                // The order matters. The signalling id is read before
                // `ChannelProfiles.OnSignallingTypeChanged` runs, so the id in force before the
                // type change is captured. That id and the old type from `oldValue` then go to
                // `OnSignallingIdOrTypeChanged`. The compliance configuration is updated last.
                case "SIGNALLINGTYPE":
                    TierSupport.gobjLocalTier.AniDecode.OnSignallingTypeChanged(_primaryTier.CurrentProvider,
                        recordNumber);
                    var oldSignallingId = TierSupport.gobjLocalTier.ChannelProfiles.GetSignallingId(
                        _primaryTier.CurrentProvider, recordNumber);
                    TierSupport.gobjLocalTier.ChannelProfiles.OnSignallingTypeChanged(
                        _primaryTier.CurrentTierInfo.TierName, _primaryTier.CurrentProvider, recordNumber);
                    TierSupport.gobjLocalTier.ChannelProfiles.OnSignallingIdOrTypeChanged(_primaryTier, oldSignallingId,
                        (cpcvnw_networkType_t)oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Compliance.UpdateConventionalOrP25ConfigurationForBrazilCompliance(
                        _primaryTier);
                    break;

                // Mirrors the signalling type case: here the id is the old one, from `oldValue`,
                // and the type is read from the current record. `Convert.ToInt32` turns a null
                // `oldValue` into 0.
                case "NETWORKSIGNALLINGID":
                    var signallingType = TierSupport.gobjLocalTier.ChannelProfiles.GetSignallingType(
                        _primaryTier.CurrentProvider, recordNumber);
                    TierSupport.gobjLocalTier.ChannelProfiles.OnSignallingIdOrTypeChanged(_primaryTier,
                        Convert.ToInt32(oldValue),
                        signallingType, recordNumber);
                    break;

                case "DSDBM_CLOCK_ENABLED":
                    TierSupport.gobjLocalTier.Clock.OnEnableClockValidated(_primaryTier.CurrentProvider,
                        _primaryTier.Messenger, (dsdbm_enable_t)oldValue);
                    break;

                case "DSDBM_APCO_MENU_ENABLED":
                case "DSDBM_TRUNKED_MENU_ENABLED":
                case "DSDBM_CONV_MENU_ENABLED":
                    TierSupport.gobjLocalTier.Menu.MenuItemValidated(_primaryTier, uiid, recordNumber,
                        (dsdbm_enable_t)oldValue);
                    break;

                // A prefix edit runs two handlers in turn, the Nokia prefix check and then the
                // general prefix digits check for this field.
                case "DSDBM_ANN_PREFIX":
                    TierSupport.gobjLocalTier.ANN.NokiaPrefixValidated(_primaryTier.CurrentProvider, recordNumber);
                    TierSupport.gobjLocalTier.ANN.AnnPrefixDigitsValidated(_primaryTier.CurrentProvider, uiid,
                        recordNumber);
                    break;

                // A fleet or unit id edit reformats the fleet using the names of its fleet and
                // prefix fields in the basic setup item; the two cases below pass their own pair
                // of names.
                case "DSDBM_ANN_FLEET":
                case "DSDBM_ANN_UIID":
                    TierSupport.gobjLocalTier.ANN.FormatAnnFleet(_primaryTier, recordNumber, "DSDBM_ANN_FLEET",
                        "DSDBM_ANN_PREFIX", dsdbm_items_main.DSDBM_BASIC_SETUP);
                    break;

                case "DSDBM_ANN_GRP_PREFIX":
                case "DSDBM_MPT_ANN_PREFIX_UI":
                    TierSupport.gobjLocalTier.ANN.AnnPrefixDigitsValidated(_primaryTier.CurrentProvider, uiid,
                        recordNumber);
                    break;

                case "DSDBM_ANN_GRP_FLEET":
                case "DSDBM_ANN_GRP_UIID":
                    TierSupport.gobjLocalTier.ANN.FormatAnnFleet(_primaryTier, recordNumber, "DSDBM_ANN_GRP_FLEET",
                        "DSDBM_ANN_GRP_PREFIX",
                        dsdbm_items_main.DSDBM_BASIC_SETUP);
                    break;

                case "DSDBM_MPT_ANN_FLEET_UI":
                case "DSDBM_MPT_ANN_UNIT_ID":
                    TierSupport.gobjLocalTier.ANN.FormatAnnFleet(_primaryTier, recordNumber,
                        "DSDBM_MPT_ANN_FLEET_UI",
                        "DSDBM_MPT_ANN_PREFIX_UI", dsdbm_items_main.DSDBM_BASIC_SETUP);
                    break;

                case "DSDBM_INFO_STRINGS_CUSTOM_STRING":
                    TierSupport.gobjLocalTier.CustomStringUtil.CustomInfoStringValidated(
                        _primaryTier.CurrentProvider,
                        recordNumber);
                    break;

                // All of these legacy strings go to one handler, and the field id tells it which
                // string changed.
                case "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL":
                case "DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING":
                case "DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING":
                case "DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING":
                case "DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING":
                case "DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING":
                case "DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL":
                case "DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL":
                case "DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL":
                case "DSDBM_CUSTOM_SCROLL_ZONE_LABEL":
                case "DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING":
                case "DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING":
                case "DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING":
                case "DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING":
                case "DSDBM_CUSTOM_NETWORK_ONLY_INFO_STRING":
                case "DSDBM_CUSTOM_REPEATER_LABEL":
                case "DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING":
                case "DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING":
                case "DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING":
                    TierSupport.gobjLocalTier.CustomStringUtil.CustomLegacyInfoStringValidated(
                        _primaryTier.CurrentProvider,
                        uiid);
                    break;

                case "DSDBM_MPT_IDLE_DISPLAY":
                    TierSupport.gobjLocalTier.MptDmrIdleDisplay.IdleDisplayValidated(_primaryTier.CurrentProvider);
                    break;

                case "GPSSERIALPORT":
                    TierSupport.gobjLocalTier.SerialPortSettings.EnsureBaudRateValidForPortableGps(
                        _primaryTier.CurrentProvider);
                    break;

                case "DSDBM_RAP_SERIAL_PORT":
                    TierSupport.gobjLocalTier.SerialPortSettings.OnRapPortValidated(_primaryTier.CurrentProvider);
                    break;

                case "CONFIDENCETONESLEVEL":
                    TierSupport.gobjLocalTier.Tones.ConfidenceTonesLevelValidated(_primaryTier.CurrentProvider);
                    break;

                case "DSDBM_NETWORK_STATUSID_SET_ID":
                    TierSupport.gobjLocalTier.StatusSendOptions.OnStatusListValidated(
                        _primaryTier.CurrentProvider, recordNumber);
                    break;

                case "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE":
                    TierSupport.gobjLocalTier.StatusSendOptions.StatusUpdateTxChanged(
                        _primaryTier.CurrentProvider, recordNumber);
                    break;

                case "DSDBM_NETWORK_TALKGROUP_SET_ID":
                    TierSupport.gobjLocalTier.Talkgroups.OnNetworkTalkgroupSetChanged(
                        _primaryTier.CurrentProvider, recordNumber);
                    break;

                case "DSDBM_DISPLAY_LAST_DIALLED_CALL":
                    TierSupport.gobjLocalTier.ConvP25IdleDisplay.OnDisplayLastDialledCallValidated(
                        _primaryTier.CurrentProvider);
                    break;

                case "DSDBM_CURRENT_NAT_LIST_ID":
                    TierSupport.gobjLocalTier.NetworkAddressTranslation.OnNATListChanged(_primaryTier);
                    break;

                // `GPS` is cast to `ProfileBase` to reach `OnCurrentProfileChanged`, so this
                // throws if the object is not of that type.
                case "DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD":
                    ((ProfileBase)TierSupport.gobjLocalTier.GPS).OnCurrentProfileChanged(_primaryTier.CurrentProvider,
                        _primaryTier.Messenger);

                    break;

                case "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED":
                    TierSupport.gobjLocalTier.RadioSpecifications.ResetUninhibitViaProgramIfRequired(
                        _primaryTier.CurrentProvider);
                    break;

                case "DATAIDENTITY":
                case "GPSAVLDESPATCHERADDRESS":
                    TierSupport.gobjLocalTier.GPS.GpsIdentitiesValidated(_primaryTier.CurrentProvider, uiid,
                        recordNumber);
                    break;

                case "CHANNELNETWORKID_T9K":
                    TierSupport.gobjLocalTier.Talkgroups.OnChannelProfileChanged(_primaryTier.CurrentProvider,
                        uiid, recordNumber);
                    TierSupport.gobjLocalTier.ChannelUtils.OnChannelProfileChanged(
                        _primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA":
                    // The handler is always called with `false` from this path.
                    TierSupport.gobjLocalTier.PASpeaker.OnAdjustablePAValidated(_primaryTier.CurrentProvider, false);
                    break;

                case "DSDBM_DISABLE_ON_OFF_BUTTON":
                    TierSupport.gobjLocalTier.Startup.OnDisableOnOffButtonValidated(_primaryTier.CurrentProvider);
                    break;

                case "DSDBM_RADIO_LOGGING_DESTINATION":
                    TierSupport.gobjLocalTier.SerialPortSettings.OnRadioLoggingDestinationChanged(
                        _primaryTier.CurrentProvider);
                    break;

                // Any id not listed above, including ones that differ only by case from no case,
                // goes to the delegate with the original, not upper-cased, id.
                default:
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    break;
            }
        }

        /// <summary>
        /// Unlike `FieldValidated`, the grid id is matched with its case intact. For
        /// `Channels9000`, the result is the channel item's `MaxRecords` minus the current T8200
        /// channel count. For example, 1000 max with 950 channels gives 50.
        /// </summary>
        public int HowManyRowsCanBeAddedToGrid(string gridId)
        {
            switch (gridId)
            {
                case "Channels9000":
                    int maxRecords = ((DataSchemaItem)_primaryTier.CurrentProvider.Torso().DSDBM_CHANNEL).DbItem.MaxRecords;
                    return maxRecords - modvalT8200AddRecord.ChannelCount8200(_primaryTier);

                default:
                    return _delegateTier.Validator.HowManyRowsCanBeAddedToGrid(gridId);
            }
        }

        /// <summary>
        /// Gets and sets the same field that `Initialize` fills, so either one can replace the
        /// outer validator.
        /// </summary>
        public Ivalidator Validator
        {
            get { return _validator; }
            set { _validator = value; }
        }

        /// <summary>
        /// Side effects are not run here but handed to the outer validator, which throws if it is
        /// not set.
        /// </summary>
        public void AddSideEffect(Action action)
        {
            _validator.AddSideEffect(action);
        }
    }
}
