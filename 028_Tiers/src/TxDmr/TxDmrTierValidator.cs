/*
 * Implements ItierValidator for the TxDmr tier by layering its own checks over a delegate tier's
 * validator. Each callback either answers on its own, asks helpers on TierSupport.gobjLocalTier or
 * static TxDmr classes, forwards to _delegateTier.Validator, or combines these with && and ||.
 * Initialize must run before any other member, because every member reads _primaryTier,
 * _delegateTier or _validator, and they stay null until it runs. The primary tier supplies
 * CurrentProvider and Messenger to the helpers. The delegate handles every item and field this
 * class does not name.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using Types;
using XpaCore.CommonTier;
using XpaCore.CommonTier.MptDmrTrunking;

namespace Tiers.TxDmr
{
    public class TxDmrTierValidator : ItierValidator
    {
        /// <summary>
        /// Set by Initialize or the Validator setter; AddSideEffect forwards to it. It is separate
        /// from _delegateTier.Validator.
        /// </summary>
        Ivalidator _validator;
        Itier _primaryTier;
        Itier _delegateTier;

        /// <summary>
        /// Created on first use by the property below and reused after that.
        /// </summary>
        TxDmrPreProgramValidation _txdmrPreProgramValidator;

        private TxDmrPreProgramValidation TxDmrPreProgramValidator
        {
            get { return _txdmrPreProgramValidator ?? (_txdmrPreProgramValidator = new TxDmrPreProgramValidation()); }
        }

        /// <summary>
        /// Returns true whatever arguments are passed.
        /// </summary>
        public bool AllowedToProgram(Itier tier, Func<Iprovider> providerFunc, Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers)
        {
            return true;
        }
        /// <summary>
        /// Decides whether a record may be added to the item with this number. Some items are
        /// allowed outright, some go to helpers, and any other item goes to the delegate.
        /// </summary>
        public bool AddRecord(int itemNumber, int recordCount)
        {
            switch ((dsdbm_items_main)itemNumber)
            {
                // These items return true directly, without asking the delegate.
                case dsdbm_items_main.dsdbm_16WaySelectorAssignment:
                case dsdbm_items_main.dsdbm_3WaySelectorAssignment:
                case dsdbm_items_main.dsdbm_DmrConventionalProfile:
                case dsdbm_items_main.dsdbm_DmrEncryption:
                case dsdbm_items_main.dsdbm_TrunkedChannelProfiles:
                case dsdbm_items_main.dsdbm_vzTrafficPresets:
                case dsdbm_items_main.dsdbm_vzTrafficNetworks:
                case dsdbm_items_main.dsdbm_vzTrafficZones:
                case dsdbm_items_main.dsdbm_vzTrafficMatrix:
                case dsdbm_items_main.dsdbm_Zone:
                case dsdbm_items_main.dsdbm_Workgroup:
                    return true;
                case dsdbm_items_main.dsdbm_TrunkedChannels:
                    // The delegate is asked first. The trunked-channel capacity check runs only
                    // when the delegate allows the add.
                    if (!_delegateTier.Validator.AddRecord(itemNumber, recordCount))
                    {
                        return false;
                    }
                    return TierSupport.gobjLocalTier.TrunkedChannels.CanAddTrunkChannel(_primaryTier);
                case dsdbm_items_main.dsdbm_conventionalAnnouncement:
                    // A conventional announcement needs at least one announcementRebroadcast
                    // record. With zero records the add is refused before the delegate is asked.
                    if (_primaryTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_announcementRebroadcast].RecordCount <= 0)
                    {
                        return false;
                    }
                    return _delegateTier.Validator.AddRecord(itemNumber, recordCount);
                case dsdbm_items_main.dsdbm_fleetIdentityTrackerRange:
                    return TierSupport.gobjLocalTier.FleetIdentity.RequestAddMPT1327FleetRange(_primaryTier);
                case dsdbm_items_main.dsdbm_WorkgroupSubscription:
                    return TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.CanAddWorkgroupSubscription(_primaryTier);
                default:
                    return _delegateTier.Validator.AddRecord(itemNumber, recordCount);
            }
        }
        /// <summary>
        /// Decides whether the records may be deleted. Most cases call recordNumbers.Single(), so
        /// they expect exactly one record number, and Single throws InvalidOperationException for
        /// an empty or longer sequence.
        /// </summary>
        public bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers)
        {
            switch ((dsdbm_items_main)itemNumber)
            {
                // Trunked channels, 16-way selector assignments and workgroup subscriptions return
                // true without asking the delegate.
                case dsdbm_items_main.dsdbm_TrunkedChannels:
                    return true;
                case dsdbm_items_main.dsdbm_trunkedNetworks:
                    // OnDeleteTrunkedNetwork runs only after the validation passes.
                    if (!TierSupport.gobjLocalTier.TrunkedNetworks.ValidateDeleteTrunkedNetwork(_primaryTier, recordNumbers.Single())) { return false; }

                    TierSupport.gobjLocalTier.TrunkedNetworks.OnDeleteTrunkedNetwork(_primaryTier, _delegateTier, recordNumbers.Single());
                    return true;
                case dsdbm_items_main.dsdbm_TrunkedPresetCalls:
                    return TierSupport.gobjLocalTier.TrunkedPresetCalls.OnDeletePresetCall(_primaryTier, recordNumbers.Single());
                case dsdbm_items_main.dsdbm_TrunkedChannelProfiles:
                    return TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnDeleteProfile(_primaryTier, recordNumbers.Single());
                case dsdbm_items_main.dsdbm_fleetIdentityTrackerRange:
                    return TierSupport.gobjLocalTier.FleetIdentity.RequestDeleteMPT1327FleetRange(_primaryTier);
                case dsdbm_items_main.dsdbm_conventionalChannel:
                    // The delegate deletes only when the Matrix check for this record passes.
                    if (!TierSupport.gobjLocalTier.Matrix.ValidateDeleteConventionalZone(_primaryTier, recordNumbers.Single()))
                    {
                        return false;
                    }
                    return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
                case dsdbm_items_main.dsdbm_conventionalChannelNumber:
                    if (TierSupport.gobjLocalTier.Matrix.ValidateDeleteConventionalChannel(_primaryTier, recordNumbers.Single()))
                    {
                        return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
                    }
                    return false;
                case dsdbm_items_main.dsdbm_conventionalGroup:
                    if (TierSupport.gobjLocalTier.Matrix.ValidateDeleteConventionalGroup(_primaryTier, recordNumbers.Single()))
                    {
                        return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
                    }
                    return false;
                case dsdbm_items_main.dsdbm_conventionalAnnounceGroup:
                    // The announce group is deleted through the delegate first. Only if that
                    // succeeds are the same record numbers deleted from the
                    // announcementRebroadcast item, both through the delegate and directly on the
                    // provider.
                    if (_delegateTier.Validator.DeleteRecords(itemNumber, new[] { recordNumbers.Single() }))
                    {
                        _delegateTier.Validator.DeleteRecords((int)dsdbm_items_main.dsdbm_announcementRebroadcast, recordNumbers);
                        _primaryTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_announcementRebroadcast].DeleteRecord(recordNumbers.Single());
                        return true;
                    }
                    return false;
                case dsdbm_items_main.dsdbm_DmrConventionalProfile:
                    // The helper's answer is final, and it gets the messenger so it can talk to
                    // the user. The delegate is not asked.
                    return TierSupport.gobjLocalTier.DmrConventionalProfiles.ValidateDeleteDmrProfile(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumbers.Single());
                case dsdbm_items_main.dsdbm_DmrEncryption:
                    return TierSupport.gobjLocalTier.DmrEncryption.ValidateDeleteEncryptionKey(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumbers.Single());
                case dsdbm_items_main.dsdbm_DmrIPDataNatList:
                    if (TierSupport.gobjLocalTier.DmrIPData.CanDeleteNatList(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumbers.Single()))
                    {
                        return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
                    }
                    return false;
                case dsdbm_items_main.dsdbm_16WaySelectorAssignment:
                    return true;
                case dsdbm_items_main.dsdbm_Workgroup:
                    return TierSupport.gobjLocalTier.DmrWorkgroups.ValidateDeleteWorkgroup(_primaryTier, recordNumbers.Single());
                case dsdbm_items_main.dsdbm_Zone:
                    return TierSupport.gobjLocalTier.DmrZones.ValidateDeleteZone(_primaryTier, recordNumbers.Single());
                case dsdbm_items_main.dsdbm_vzTrafficMatrix:
                    // The whole sequence goes to Matrix, so this case does not call Single and
                    // accepts several record numbers.
                    return TierSupport.gobjLocalTier.Matrix.ValidateDeleteRecords(_primaryTier, recordNumbers);
                case dsdbm_items_main.dsdbm_WorkgroupSubscription:
                    return true;
                default:
                    return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
            }
        }
        /// <summary>
        /// Passed straight to the delegate, as ExitFocusByUIID is below.
        /// </summary>
        public bool EnterFocusByUIID(string uiid, object value, int recordNumber)
        {
            return _delegateTier.Validator.EnterFocusByUIID(uiid, value, recordNumber);
        }
        /// <summary>
        /// The delegate runs first. Because || short-circuits, TxDmrTrigger runs only when the
        /// delegate returns false.
        /// </summary>
        public bool ExecuteByTriggerID(string triggerID, int recordNumber, params object[] arguments)
        {
            return
                _delegateTier.Validator.ExecuteByTriggerID(triggerID, recordNumber, arguments) ||
                TxDmrTrigger.ExecuteByTriggerID(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber, triggerID, arguments);
        }
        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            return _delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber);
        }
        /// <summary>
        /// Form validation is handled by TxDmrFormValidation alone, which receives both tiers.
        /// </summary>
        public bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false)
        {
            return TxDmrFormValidation.FormValidationByFormName(formName, _primaryTier, _delegateTier, closingForm, isParentNavigatorChange);
        }
        public bool GetEnabledStatebyUIID(string uiid, int recordNumber = 1)
        {
            return TxDmrFieldEnabled.GetEnabledStateByUIID(_primaryTier, _delegateTier, uiid, recordNumber);
        }
        /// <summary>
        /// Must be called before any other member of this class.
        /// </summary>
        public void Initialize(Itier tier, Itier delegateTier, Ivalidator validator)
        {
            _primaryTier = tier;
            _delegateTier = delegateTier;
            _validator = validator;
        }
        public bool PermissionToOpenFormByFormName(string formName)
        {
            // Both checks must allow the form. The TxDmr check is skipped when the delegate denies
            // it.
            return _delegateTier.Validator.PermissionToOpenFormByFormName(formName) && TxDmrPermitOpenForm.PermissionToOpenFormByFormName(formName);
        }
        public bool RunFinalValidation()
        {
            // The delegate's final validation runs first. TxDmrFinalValidation runs only if the
            // delegate's passes.
            return _delegateTier.Validator.RunFinalValidation() && TxDmrFinalValidation.RunFinalValidation(_primaryTier);
        }
        public bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo)
        {
            // The checks use the primary tier and targetRadioInfo; targetProvider is not passed
            // on.
            return TxDmrPreProgramValidator.RunPreProgramValidation(_primaryTier, targetRadioInfo);
        }
        public IEnumerable<IFeature> GetRequiredFeatures()
        {
            return TxDmrPreProgramValidator.GetRequiredFeatures(_primaryTier);
        }
        public bool ValidatingByUIID(string uiid, ref object value, int recordNr)
        {
            // Both tiers are passed so TxDmrFieldValidation can use the delegate as well; the
            // value may be replaced through ref.
            return TxDmrFieldValidation.ValidatingByUIID(uiid, ref value, recordNr, _primaryTier, _delegateTier);
        }

        /// <summary>
        /// Runs follow-up updates after a field has been validated. The uiid is upper-cased with
        /// the invariant culture, so matching ignores case, but the delegate receives uiid as
        /// given. Some cases call the delegate first and then a TxDmr update, some replace the
        /// delegate entirely, and the default forwards only. Where a case casts oldValue to an enum
        /// or to int, it must hold a value of that type.
        /// </summary>
        public void FieldValidated(string uiid, object oldValue, int recordNumber)
        {
            switch (uiid.ToUpperInvariant())
            {
                // The previous assignment is passed so the helper can adjust the startup zone and
                // workgroup after the change.
                case "DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED": TierSupport.gobjLocalTier.TrunkedSelectors.UpdateStartupZoneAndWorkgroupAfter16WayChanged(_primaryTier.CurrentProvider, (iohp_portable16WayAssignment_t)oldValue);
                    break;
                case "DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED": TierSupport.gobjLocalTier.TrunkedSelectors.UpdateStartupZoneAndWorkgroupAfter3WayChanged(_primaryTier.CurrentProvider, (iohp_portable3WayAssignment_t)oldValue);
                    break;
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING": TierSupport.gobjLocalTier.Matrix.DialStringChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_TRUNKED_NETWORK_TYPE":
                    // A network type change runs, in this order: the IP data update, preset SDM
                    // truncation, the trunked network hook, the alias reset and the PPP alarm dial
                    // string reset. The delegate is not called.
                    TierSupport.gobjLocalTier.DmrIPData.OnTrunkedNetworkTypeChanged(_primaryTier.CurrentProvider, recordNumber);
                    {
                        // The braces limit this local to the block, which lets the text format
                        // case below declare the same name.
                        var dsdbm_PppNetworkDef = _primaryTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_pppNetworkDef];
                        TierSupport.gobjLocalTier.DataParams.TruncatePresetSdms(
                            _primaryTier.CurrentProvider, _primaryTier.Messenger,
                            (MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks, dsdbm_PppNetworkDef, "DSDBM_MPT_NETWORK_IDTRACKER");
                    }
                    TierSupport.gobjLocalTier.TrunkedNetworks.OnNetworkTypeChanged(_primaryTier, recordNumber);
                    TierSupport.gobjLocalTier.RadioUnitId.ResetAliasFieldsOnNetworkTypeChangedToMpt(_primaryTier.CurrentProvider, recordNumber);
                    TierSupport.gobjLocalTier.Ppp.ResetPppAlarmDialStringOnNetworkChange(_primaryTier.CurrentProvider, recordNumber);
                    break;
                // A text format change only truncates preset SDMs, using the same arguments as the
                // network type case.
                case "DSDBM_OUTGOING_TEXT_FORMAT": {
                        var dsdbm_PppNetworkDef = _primaryTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_pppNetworkDef];
                        TierSupport.gobjLocalTier.DataParams.TruncatePresetSdms(
                                   _primaryTier.CurrentProvider, _primaryTier.Messenger,
                                   (MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks, dsdbm_PppNetworkDef, "DSDBM_MPT_NETWORK_IDTRACKER");
                    }

                    break;
                case "DSDBM_CUSTOM_SET_ZONE_MENU_LABEL": TierSupport.gobjLocalTier.Menu.SetCustomSetZoneMenuString(_primaryTier);
                    break;
                case "DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL": TierSupport.gobjLocalTier.Menu.SetCustomSetWorkgroupMenuString(_primaryTier);
                    break;
                case "DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL": TierSupport.gobjLocalTier.Menu.SetCustomSendToWorkgroupMenuString(_primaryTier);
                    break;
                case "DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES":
                    TierSupport.gobjLocalTier.RadioUnitId.UpdateSubscribedStateWhenGroupSelectAttrubutesChanged(_primaryTier, recordNumber);
                    break;
                case "DSDBM_COMMON_TRANSMISSION_TRUNKING": TierSupport.gobjLocalTier.CallOptions.OnTrunkingTransmissionChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                // All three workgroup attributes share one Matrix handler, which is given the uiid
                // to tell them apart.
                case "DSDBM_WORKGROUP_BROADCAST":
                case "DSDBM_WORKGROUP_RECEIVE_ONLY":
                case "DSDBM_WORKGROUP_HIDDEN":
                    TierSupport.gobjLocalTier.Matrix.AttributeValidated(_primaryTier.CurrentProvider, uiid, recordNumber);
                    break;
                case "DSDBM_MPT_NETWORK_IDTRACKER":
                    TierSupport.gobjLocalTier.DmrAssignments.OnNetworkIdChanged(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK":
                    // A network change updates both the zone and the workgroup cross-mapping. A
                    // zone change, below, updates only the workgroup.
                    TierSupport.gobjLocalTier.Matrix.UpdateCrossNetworkZoneValue(_primaryTier.CurrentProvider, recordNumber);
                    TierSupport.gobjLocalTier.Matrix.UpdateCrossNetworkWorkgroupValue(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE":
                    TierSupport.gobjLocalTier.Matrix.UpdateCrossNetworkWorkgroupValue(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS": TierSupport.gobjLocalTier.Menu.SetCustomMyWorkgroupsMenuString(_primaryTier);
                    break;
                case "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP": TierSupport.gobjLocalTier.Menu.SetCustomWorkgroupSetupMenuString(_primaryTier);
                    break;
                case "DSDBM_MPT_USE_ZONE_WORKGROUP_UI": TierSupport.gobjLocalTier.TrunkedUserInterface.OnUseWorkgroupUiValidated(_primaryTier.CurrentProvider);
                    break;
                case "DSDBM_CHANNEL_CHANNEL_NUMBER":
                    // The delegate handles the field first. Matrix then gets the old number
                    // through Convert.ToInt32, so it can find entries that used the previous
                    // channel number; the group number case below works the same way.
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Matrix.OnChangeConventionalChannelNumber(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                case "DSDBM_GROUP_GROUP_NUMBER_UI":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Matrix.OnChangeConventionalGroupNumber(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                // The names of the related PTT, display-time and display fields are passed in. The
                // incoming-call case below passes its own set.
                case "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL": TierSupport.gobjLocalTier.TrunkedUserInterface.ModifyDependentMptDisplayFields(_primaryTier.CurrentProvider, "DSDBM_MPT_PTT_LAST_DIALLED_CALL", "DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME", "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL");
                    break;
                case "DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL": TierSupport.gobjLocalTier.TrunkedUserInterface.ModifyDependentMptDisplayFields(_primaryTier.CurrentProvider, "DSDBM_MPT_PTT_LAST_INCOMING_CALL", "DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME", "DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL");
                    break;
                case "DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP": TierSupport.gobjLocalTier.Emergency.OnEmergencySendToCurrentWorkgroupValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "CHANNELNETWORKID_T9K":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    // Networks is cast to ChannelProfile, which throws InvalidCastException if the
                    // object is not of that type.
                    TierSupport.gobjLocalTier.DmrConventionalChannels.OnChannelNetworkValidated(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber, (ChannelProfile)TierSupport.gobjLocalTier.Networks);
                    break;
                case "SIGNALLINGTYPE":
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.DmrConventionalProfiles.OnNetworkTypeValidated(_primaryTier, (cpcvnw_networkType_t)oldValue, recordNumber, TierSupport.gobjLocalTier.DmrConventionalChannels);
                    break;
                case "DSDBM_EMERGENCY_WORKGROUP_NAME": TierSupport.gobjLocalTier.DmrWorkgroups.OnEmergencyWorkgroupChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_DMR_CRYPTO_ENABLE": TierSupport.gobjLocalTier.DmrEncryption.OnEncryptionStateChanged(_primaryTier.CurrentProvider, recordNumber, (dsdbm_enable_t)oldValue);
                    break;
                // Same handler as the case above, with an extra true argument for the T2 field.
                case "DSDBM_DMR_T2_CRYPTO_ENABLE": TierSupport.gobjLocalTier.DmrEncryption.OnEncryptionStateChanged(_primaryTier.CurrentProvider, recordNumber, (dsdbm_enable_t)oldValue, true);
                    break;
                // (int)oldValue unboxes, so oldValue must be a boxed int here, unlike the
                // Convert.ToInt32 calls in other cases.
                case "DSDBM_DMR_CRYPTO_KEY_ID": TierSupport.gobjLocalTier.DmrEncryption.OnKeyIdChanged(_primaryTier.CurrentProvider, recordNumber, (int)oldValue);
                    break;
                case "DSDBM_DMR_CRYPTO_KEY_TYPE": TierSupport.gobjLocalTier.DmrEncryption.OnKeyTypeChanged(_primaryTier, recordNumber);
                    break;
                case "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL": TierSupport.gobjLocalTier.DmrEncryption.OnEncryptionKeyDataChanged(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber);
                    break;
                case "DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED": TierSupport.gobjLocalTier.TrunkedSelectors.On3WaySelectorOperationChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED": TierSupport.gobjLocalTier.TrunkedSelectors.On16WaySelectorOperationChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_DMR_IP_ADDRESSING_TYPE":
                    TierSupport.gobjLocalTier.DmrIPData.OnIpAddressingTypeChange(_primaryTier.CurrentProvider, recordNumber, (dsdbm_ipaddressingtype_t)oldValue);
                    // The octets are updated after the addressing type change, with null as the
                    // messenger argument. The identity cases below pass the tier's Messenger
                    // instead.
                    TierSupport.gobjLocalTier.DmrIPData.UpdateDmrIpAddressOctets(_primaryTier, recordNumber, null);
                    break;
                case "DSDBM_MPT_FLEET_NUMBER_PREFIX":
                case "DSDBM_MPT_FLEET_INDIVIDUAL_NUM":
                case "DSDBM_MPT_DIALLING_SCHEME":
                case "DSDBM_MPT_RADIO_UNIT_ID_UI":
                case "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM":
                case "DSDBM_ANN_LEAD":
                case "DSDBM_ANN_PREFIX":
                case "DSDBM_ANN_FLEET":
                case "DSDBM_ANN_UIID":
                    // For these identity and announcement fields the delegate runs first, and the
                    // DMR IP address octets are then recomputed with the tier's Messenger.
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.DmrIPData.UpdateDmrIpAddressOctets(_primaryTier, recordNumber, _primaryTier.Messenger);
                    break;
                default:
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    break;
            }
        }

        public int HowManyRowsCanBeAddedToGrid(string gridId)
        {
            // Row capacity is decided by the delegate alone.
            return _delegateTier.Validator.HowManyRowsCanBeAddedToGrid(gridId);
        }

        /// <summary>
        /// Exposes _validator, which is filled by Initialize or by this setter. It is not the
        /// delegate tier's validator.
        /// </summary>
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

        public void AddSideEffect(Action action)
        {
            // Goes to _validator, not to the delegate, so it fails while _validator is still null.
            _validator.AddSideEffect(action);
        }
    }
}
