/*
 * Validates edits for this radio family by standing in front of a delegate tier. Each request
 * either goes straight to the delegate's validator, is combined with local module checks, or, for
 * chosen item numbers and UIIDs, is decided by handlers on the shared TierSupport.gobjLocalTier
 * object before or instead of the delegate. Initialize must run before any other call, because
 * every method reads the primary tier, the delegate tier or the validator it stores. Add and
 * delete requests are chosen by item number, and field-validated notices by the upper-cased UIID.
 * Anything not matched goes to the delegate.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using XpaCore;
using XpaCore.CommonTier;
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;

namespace TxDmr
{
    /// <summary>
    /// Validator object visible to the entire assembly.
    /// </summary>
    public class clsTxDmrTierValidator : ItierValidator
    {
        /// <summary>
        /// Read only by AddSideEffect and the Validator property; set by Initialize or the setter.
        /// </summary>
        private Ivalidator _validator;
        /// <summary>
        /// Supplies the provider and messenger that the local rules act on.
        /// </summary>
        private Itier _primaryTier;
        /// <summary>
        /// Its validator decides every request that the local rules do not settle.
        /// </summary>
        private Itier _delegateTier;
        private TxDmrPreProgramValidation _txdmrPreProgramValidator;

        /// <summary>
        /// Created on first use and kept, so pre-program validation and feature lookup share one
        /// instance.
        /// </summary>
        private TxDmrPreProgramValidation TxDmrPreProgramValidator
        {
            get
            {
                if (_txdmrPreProgramValidator == null)
                {
                    _txdmrPreProgramValidator = new TxDmrPreProgramValidation();
                }

                return _txdmrPreProgramValidator;
            }
        }

        /// <summary>
        /// Always returns true; none of the arguments are read.
        /// </summary>
        public bool AllowedToProgram(Itier tier, Func<Iprovider> providerFunc, Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers)
        {
            return true;
        }

        public bool AddRecord(int itemNumber, int recordCount)
        {
            // Items in the first groups are allowed here without asking the delegate.
            switch ((dsdbm_items_main)(itemNumber))
            {
                case dsdbm_items_main.DSDBM_ITEM_DMR_CONVENTIONAL_CHANNEL_PROFILE:
                case dsdbm_items_main.DSDBM_ITEM_DMR_CRYPTO_KEY:
                case dsdbm_items_main.DSDBM_ITEM_COMMON_USER_INTERFACE_OPTIONS_VIRTUAL:
                case dsdbm_items_main.DSDBM_ITEM_TECHNICIAN_INFORMATION_VIRTUAL:
                case dsdbm_items_main.DSDBM_ITEM_CUSTOM_MENU_DEFAULTS:
                    {
                        return true;
                    }
                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_CHANNELS:
                    {
                        // The local trunked channel check runs only after the delegate agrees; if
                        // the delegate refuses, the result is false.
                        if (_delegateTier.Validator.AddRecord(itemNumber, recordCount))
                        {
                            return TierSupport.gobjLocalTier.TrunkedChannels.CanAddTrunkChannel(_primaryTier);
                        }

                        return false;
                    }

                case dsdbm_items_main.DSDBM_ITEM_MPT_1327_IDLIST:
                    {
                        // The ID list needs at least one trunked pattern record; with zero records
                        // the result is false and the delegate is never asked.
                        if (((IPartitionReader)_primaryTier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_ITEM_TRUNKED_PATTERN].RecordCount > 0)
                        {
                            return _delegateTier.Validator.AddRecord(itemNumber, recordCount);
                        }

                        return false;
                    }

                case dsdbm_items_main.DSDBM_ITEM_DMR_CONVENTIONAL_CHANNEL:
                case dsdbm_items_main.DSDBM_ITEM_DMR_GROUP:
                case dsdbm_items_main.DSDBM_ITEM_DMR_ZONE:
                    {
                        return true;
                    }

                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_DMR_EDACS_TALK_GROUP_PROFILE:
                    {
                        return true;
                    }

                case dsdbm_items_main.DSDBM_ITEM_MPT_1327_FLEET_IDENTITY_WORKGROUP_RADIO_UNIT_RANGES:
                    {
                        // Fleet range additions are decided only by FleetIdentity, which receives
                        // the primary tier.
                        return TierSupport.gobjLocalTier.FleetIdentity.RequestAddMPT1327FleetRange(_primaryTier);
                    }

                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_SPECIAL_ZONE_ASSIGNMENTS:
                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_DMR_ZONES:
                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_DMR_WORKGROUPS:
                    {
                        return true;
                    }

                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_DMR_WORKGROUP_SUBSCRIPTIONS:
                    {
                        // The local subscription check alone decides; the delegate is not
                        // consulted.
                        return TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.CanAddWorkgroupSubscription(_primaryTier);
                    }

                default:
                    {
                        break;
                    }
            }

            // Items not listed above are decided by the delegate alone.
            return _delegateTier.Validator.AddRecord(itemNumber, recordCount);
        }

        public bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers)
        {
            // Most cases call recordNumbers.Single(), which throws InvalidOperationException
            // unless exactly one record number is given, so they expect single-record deletes.
            switch ((dsdbm_items_main)(itemNumber))
            {
                case dsdbm_items_main.DSDBM_ITEM_CHANNEL:
                    {
                        // For conventional channels, zones and groups, the Matrix check comes
                        // first. The delegate deletes only if it passes; otherwise the result is
                        // false.
                        if (TierSupport.gobjLocalTier.Matrix.ValidateDeleteConventionalChannel(_primaryTier, recordNumbers.Single()))
                        {
                            return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
                        }

                        return false;
                    }
                case dsdbm_items_main.DSDBM_ITEM_ZONE:
                    {
                        if (TierSupport.gobjLocalTier.Matrix.ValidateDeleteConventionalZone(_primaryTier, recordNumbers.Single()))
                        {
                            return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
                        }

                        return false;
                    }
                case dsdbm_items_main.DSDBM_ITEM_GROUP:
                    {
                        if (TierSupport.gobjLocalTier.Matrix.ValidateDeleteConventionalGroup(_primaryTier, recordNumbers.Single()))
                        {
                            return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
                        }

                        return false;
                    }

                case dsdbm_items_main.DSDBM_ITEM_CUSTOM_MENU_DEFAULTS:
                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_CHANNELS:
                    {
                        // Approved here without asking the delegate.
                        return true;
                    }

                case dsdbm_items_main.DSDBM_ITEM_MPT_1327_IDLIST_PATTERN_PAIR:
                    {
                        // The pair record goes to the delegate as a one-element array. Only if it
                        // accepts are the trunked pattern records with the same number removed,
                        // through the delegate and then on the provider's item. If it refuses,
                        // nothing else is touched.
                        if (_delegateTier.Validator.DeleteRecords(itemNumber, new[] { recordNumbers.Single() }))
                        {
                            _delegateTier.Validator.DeleteRecords((int)dsdbm_items_main.DSDBM_ITEM_TRUNKED_PATTERN, recordNumbers);
                            ((IPartitionReader)_primaryTier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_ITEM_TRUNKED_PATTERN].DeleteRecord(recordNumbers.Single());
                            return true;
                        }

                        return false;
                    }

                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_NETWORKS:
                    {
                        // A refused network returns false; an accepted one is handed to
                        // OnDeleteTrunkedNetwork with both tiers, and the delegate's DeleteRecords
                        // is not called here.
                        if (!TierSupport.gobjLocalTier.TrunkedNetworks.ValidateDeleteTrunkedNetwork(_primaryTier, recordNumbers.Single()))
                        {
                            return false;
                        }

                        TierSupport.gobjLocalTier.TrunkedNetworks.OnDeleteTrunkedNetwork(_primaryTier, _delegateTier, recordNumbers.Single());
                        return true;
                    }

                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_PRESET_CALLS:
                    {
                        // From here through the workgroup subscription case, the local handler's
                        // answer is returned as it is and the delegate is skipped.
                        return TierSupport.gobjLocalTier.TrunkedPresetCalls.OnDeletePresetCall(_primaryTier, recordNumbers.Single());
                    }

                case dsdbm_items_main.DSDBM_ITEM_DMR_CONVENTIONAL_CHANNEL_PROFILE:
                    {
                        return TierSupport.gobjLocalTier.DmrConventionalProfiles.ValidateDeleteDmrProfile(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumbers.Single());
                    }

                case dsdbm_items_main.DSDBM_ITEM_DMR_CRYPTO_KEY:
                    {
                        return TierSupport.gobjLocalTier.DmrEncryption.ValidateDeleteEncryptionKey(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumbers.Single());
                    }
                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_SPECIAL_ZONE_ASSIGNMENTS:
                    {
                        return TierSupport.gobjLocalTier.Matrix.ValidateDeleteRecords(_primaryTier, recordNumbers);
                    }

                case dsdbm_items_main.DSDBM_ITEM_MPT_1327_FLEET_IDENTITY_WORKGROUP_RADIO_UNIT_RANGES:
                    {
                        return TierSupport.gobjLocalTier.FleetIdentity.RequestDeleteMPT1327FleetRange(_primaryTier);
                    }

                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_DMR_EDACS_TALK_GROUP_PROFILE:
                    {
                        return TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnDeleteProfile(_primaryTier, recordNumbers.Single());
                    }

                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_DMR_WORKGROUPS:
                    {
                        return TierSupport.gobjLocalTier.DmrWorkgroups.ValidateDeleteWorkgroup(_primaryTier, recordNumbers.Single());
                    }

                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_DMR_ZONES:
                    {
                        return TierSupport.gobjLocalTier.DmrZones.ValidateDeleteZone(_primaryTier, recordNumbers.Single());
                    }

                case dsdbm_items_main.DSDBM_ITEM_TRUNKED_DMR_WORKGROUP_SUBSCRIPTIONS:
                    {
                        // Subscriptions are deleted without any check.
                        return true;
                    }

                default:
                    {
                        break;
                    }
            }

            // Unlisted items are decided by the delegate.
            return _delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
        }

        public bool EnterFocusByUIID(string uiid, object value, int recordNumber)
        {
            // Focus changes are passed through unchanged.
            return _delegateTier.Validator.EnterFocusByUIID(uiid, value, recordNumber);
        }

        public bool ExecuteByTriggerID(string triggerID, int recordNumber, params object[] arguments)
        {
            // The delegate runs the trigger first; the local trigger module runs only when the
            // delegate returns false, because || stops at the first true.
            return _delegateTier.Validator.ExecuteByTriggerID(triggerID, recordNumber, arguments) || modvalTxDmrTrigger.ExecuteByTriggerID(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber, triggerID);
        }

        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            return _delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber);
        }

        public bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false)
        {
            // Form checks are left to the local module, which gets both tiers and decides itself
            // whether to involve the delegate.
            return modvalTxDmrFormValidation.FormValidationByFormName(formName, _primaryTier, _delegateTier, closingForm, isParentNavigatorChange);
        }

        public bool GetEnabledStatebyUIID(string uiid, int recordNumber = 1)
        {
            // Enabled state is decided by the local module with both tiers.
            return modvalTxDmrFieldEnabled.GetEnabledStateByUIID(_primaryTier, _delegateTier, uiid, recordNumber);
        }

        public void Initialize(Itier tier, Itier delegateTier, Ivalidator validator)
        {
            // Stores the references that every other member reads; calling another member first
            // finds them null.
            _primaryTier = tier;
            _delegateTier = delegateTier;
            _validator = validator;
        }

        public bool PermissionToOpenFormByFormName(string formName)
        {
            // Both must allow the form; the local check is skipped when the delegate refuses.
            return _delegateTier.Validator.PermissionToOpenFormByFormName(formName) && modvalTxDmrPermitOpenForm.PermissionToOpenFormByFormName(formName);
        }

        public bool RunFinalValidation()
        {
            // The local final validation runs only when the delegate's own final validation
            // passes.
            return _delegateTier.Validator.RunFinalValidation() && modvalTxDmrFinalValidation.RunFinalValidation(_primaryTier);
        }

        public bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo)
        {

            // targetProvider and targetRadioInfo are not read; the check runs on the primary
            // tier's data through the lazily created validator.
            return TxDmrPreProgramValidator.RunPreProgramValidation(_primaryTier);
        }

        public IEnumerable<Garteno.XpaPublicInterface.IFeature> GetRequiredFeatures()
        {
            // Uses the same cached validator instance as RunPreProgramValidation.
            return TxDmrPreProgramValidator.GetRequiredFeatures(_primaryTier);
        }

        public bool ValidatingByUIID(string uiid, ref object value, int recordNr)
        {
            // value is passed by ref, so the local module may replace the caller's value as well
            // as accept or reject it.
            return modvalTxDmrFieldValidation.ValidatingByUIID(uiid, ref value, recordNr, _primaryTier, _delegateTier);
        }

        public void FieldValidated(string uiid, object oldValue, int recordNumber)
        {
            // Matching is on the upper-cased UIID. Most cases notify only local handlers. The
            // channel number, group number and SIGNALLINGTYPE cases notify the delegate first and
            // then the local handler, and unmatched UIIDs go to the delegate alone.
            switch (uiid.ToUpper())
            {
                // Custom solutions to exceptional UIIDs
                case "DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED":
                {
                    // oldValue is unboxed straight to the enum, so it must hold a boxed value of
                    // that enum or of its underlying integer type, or the cast throws
                    // InvalidCastException.
                    TierSupport.gobjLocalTier.TrunkedSelectors.UpdateStartupZoneAndWorkgroupAfter16WayChanged(_primaryTier.CurrentProvider, (iohp_portable16WayAssignment_t)oldValue);
                    break;
                }

                case "DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED":
                {
                    TierSupport.gobjLocalTier.TrunkedSelectors.UpdateStartupZoneAndWorkgroupAfter3WayChanged(_primaryTier.CurrentProvider, (iohp_portable3WayAssignment_t)oldValue);
                    break;
                }

                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING":
                {
                    TierSupport.gobjLocalTier.Matrix.DialStringChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                }

                case "DSDBM_TRUNKED_NETWORK_TYPE":
                case "DSDBM_OUTGOING_TEXT_FORMAT":
                {
                    var networks = ((IPartitionReader)_primaryTier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_ITEM_TRUNKED_NETWORKS_VIRTUAL];
                    // A change to either network type or outgoing text format shortens the preset
                    // SDMs over the virtual trunked networks item.
                    TierSupport.gobjLocalTier.DataParams.TruncatePresetSdms(_primaryTier.CurrentProvider, _primaryTier.Messenger, TierSupport.gobjLocalTier.TrunkedNetworks, networks, "DSDBM_MPT_NETWORK_IDTRACKER");

                    // Only the network type change goes on to OnNetworkTypeChanged, and it runs
                    // after the shortening.
                    if (uiid.ToUpper() == "DSDBM_TRUNKED_NETWORK_TYPE")
                    {
                        TierSupport.gobjLocalTier.TrunkedNetworks.OnNetworkTypeChanged(_primaryTier.CurrentProvider, recordNumber);
                    }

                    break;
                }

                case "DSDBM_CUSTOM_SET_ZONE_MENU_LABEL":
                {
                    TierSupport.gobjLocalTier.MenuEdit.SetCustomSetZoneMenuString(_primaryTier);
                    break;
                }

                case "DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL":
                {
                    TierSupport.gobjLocalTier.MenuEdit.SetCustomSetWorkgroupMenuString(_primaryTier);
                    break;
                }

                case "DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL":
                {
                    TierSupport.gobjLocalTier.MenuEdit.SetCustomSendToWorkgroupMenuString(_primaryTier);
                    break;
                }

                case "DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES":
                {
                    TierSupport.gobjLocalTier.RadioUnitId.UpdateSubscribedStateWhenGroupSelectAttrubutesChanged(_primaryTier, recordNumber);
                    break;
                }

                case "DSDBM_COMMON_TRANSMISSION_TRUNKING":
                {
                    TierSupport.gobjLocalTier.CallOptions.OnTrunkingTransmissionChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                }

                case "DSDBM_WORKGROUP_BROADCAST":
                case "DSDBM_WORKGROUP_RECEIVE_ONLY":
                case "DSDBM_WORKGROUP_HIDDEN":
                {
                    TierSupport.gobjLocalTier.Matrix.AttributeValidated(_primaryTier.CurrentProvider, uiid, recordNumber);
                    break;
                }

                case "DSDBM_MPT_NETWORK_IDTRACKER":
                {
                    // Convert.ToInt32 takes any convertible boxed number, unlike the direct casts
                    // in other cases.
                    TierSupport.gobjLocalTier.DmrAssignments.OnNetworkIdChanged(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                }

                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK":
                {
                    // A change of cross-mapping network refreshes both the zone and the workgroup
                    // value; a zone change below refreshes only the workgroup.
                    TierSupport.gobjLocalTier.Matrix.UpdateCrossNetworkZoneValue(_primaryTier.CurrentProvider, recordNumber);
                    TierSupport.gobjLocalTier.Matrix.UpdateCrossNetworkWorkgroupValue(_primaryTier.CurrentProvider, recordNumber);
                    break;
                }

                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE":
                {
                    TierSupport.gobjLocalTier.Matrix.UpdateCrossNetworkWorkgroupValue(_primaryTier.CurrentProvider, recordNumber);
                    break;
                }

                case "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS":
                {
                    TierSupport.gobjLocalTier.MenuEdit.SetCustomMyWorkgroupsMenuString(_primaryTier);
                    break;
                }

                case "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP":
                {
                    TierSupport.gobjLocalTier.MenuEdit.SetCustomWorkgroupSetupMenuString(_primaryTier);
                    break;
                }

                case "DSDBM_MPT_USE_ZONE_WORKGROUP_UI":
                {
                    TierSupport.gobjLocalTier.TrunkedUserInterface.OnUseWorkgroupUiValidated(_primaryTier.CurrentProvider);
                    break;
                }

                case "DSDBM_CHANNEL_CHANNEL_NUMBER":
                {
                    // The delegate is notified before Matrix gets the old channel number, so the
                    // delegate's handling comes first.
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Matrix.OnChangeConventionalChannelNumber(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                }

                case "DSDBM_GROUP_GROUP_NUMBER_UI":
                {
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.Matrix.OnChangeConventionalGroupNumber(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber);
                    break;
                }

                case "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL":
                {
                    // The last argument names the field that changed; the first two name the
                    // fields that depend on it.
                    TierSupport.gobjLocalTier.TrunkedUserInterface.ModifyDependentMptDisplayFields(_primaryTier.CurrentProvider, "DSDBM_MPT_PTT_LAST_DIALLED_CALL", "DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME", "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL");
                    break;
                }

                case "DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL":
                {
                    TierSupport.gobjLocalTier.TrunkedUserInterface.ModifyDependentMptDisplayFields(_primaryTier.CurrentProvider, "DSDBM_MPT_PTT_LAST_INCOMING_CALL", "DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME", "DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL");
                    break;
                }

                case "DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP":
                {
                    TierSupport.gobjLocalTier.Emergency.OnEmergencySendToCurrentWorkgroupValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                }

                case "CHANNELNETWORKID_T9K":
                    {
                        TierSupport.gobjLocalTier.DmrConventionalChannels.OnChannelNetworkValidated(_primaryTier.CurrentProvider, Convert.ToInt32(oldValue), recordNumber, TierSupport.gobjLocalTier.Networks);
                        break;
                    }

                case "SIGNALLINGTYPE":
                {
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    // Unboxes oldValue directly to cpcvnw_networkType_t after the delegate has
                    // handled the change.
                    TierSupport.gobjLocalTier.DmrConventionalProfiles.OnNetworkTypeValidated(_primaryTier, (cpcvnw_networkType_t)oldValue, recordNumber, TierSupport.gobjLocalTier.DmrConventionalChannels);
                    break;
                }

                case "DSDBM_EMERGENCY_WORKGROUP_NAME":
                {
                    TierSupport.gobjLocalTier.DmrWorkgroups.OnEmergencyWorkgroupChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                }

                case "DSDBM_DMR_CRYPTO_ENABLE":
                    {
                        TierSupport.gobjLocalTier.DmrEncryption.OnEncryptionStateChanged(_primaryTier.CurrentProvider, recordNumber, (dsdbm_enable_t)oldValue);
                        break;
                    }

                case "DSDBM_DMR_CRYPTO_KEY_ID":
                    {
                        // The (int) unbox needs oldValue to be a boxed int or an int-based enum; a
                        // boxed long or string throws.
                        TierSupport.gobjLocalTier.DmrEncryption.OnKeyIdChanged(_primaryTier.CurrentProvider, recordNumber, (int)oldValue);
                        break;
                    }
                case "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL":
                    {
                        TierSupport.gobjLocalTier.DmrEncryption.OnEncryptionKeyDataChanged(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber);
                        break;
                    }

                default:
                {
                    // Every UIID without a case here is handled by the delegate alone.
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    break;
                }
            }
        }

        /// <summary>
        /// The screens' grids take their room from the delegate.
        /// </summary>
        public int HowManyRowsCanBeAddedToGrid(string gridId)
        {
            // Answered entirely by the delegate.
            return _delegateTier.Validator.HowManyRowsCanBeAddedToGrid(gridId);
        }

        public void AddSideEffect(Action sideEffect)
        {
            // Side effects are registered on the stored validator, not the delegate. It must
            // already be set by Initialize or the Validator setter.
            _validator.AddSideEffect(sideEffect);
        }

        /// <summary>
        /// Replacing this changes where later AddSideEffect calls register.
        /// </summary>
        public Ivalidator Validator
        {
            get { return _validator; }
            set { _validator = value; }
        }
    }
}
