using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;

namespace XpaCore.CommonTier
{
  public class FunctionKeys
    {
        // this maps to the one in the DB
        public const pcapps_functionKey_t PCAPPS_FK_PUB_ADDRESS = pcapps_functionKey_t.PCAPPS_FK_PUB_ADDRESS;

        private Dictionary<int, string> _functionKeyLabelLookup;

        public static pcapps_functionKey_t[] UpDownActionFunctionKeys 
            = new[]
                    {
                        VirtualFunctionKeys.DecrementZoneFunctionKey, VirtualFunctionKeys.DecrementZoneKey,
                        VirtualFunctionKeys.Up, VirtualFunctionKeys.Down, VirtualFunctionKeys.VirtualFunctionKeyDown
                    };

        /// <summary>
        /// The old hard-coded function keys have special labeling terminal supported software that
        /// isn't backed by the DB. This dictionary connects the label to each function key action:
        /// </summary>
        public static IDictionary<pcapps_functionKey_t, string> CustomLabelPairs = new Dictionary<pcapps_functionKey_t, string>
                                                                                       {
                                                                                           {
                                                                                               pcapps_functionKey_t.
                                                                                                   PCAPPS_FK_INCREMENT_ZONE,
                                                                                               "DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL"
                                                                                               },
                                                                                           {
                                                                                               pcapps_functionKey_t.
                                                                                                   PCAPPS_FK_DECREMENT_ZONE,
                                                                                               "DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL"
                                                                                               },
                                                                                           {
                                                                                               VirtualFunctionKeys.VirtualFunctionKeyIncrementZone,
                                                                                               "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL"
                                                                                               },
                                                                                           {
                                                                                               VirtualFunctionKeys.VirtualFunctionKeyDecrementZone,
                                                                                               "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL"
                                                                                               }
                                                                                       };

        /// <summary>
        /// These are the valid primary action/long action combinations for a phase 2 feature set pre
        /// function key refactor, used for backwards compatibility validation.
        /// </summary>
        public static Tuple<pcapps_functionKey_t, pcapps_functionKey_t>[] OldValidCombinations
            = new[]
                  {
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(pcapps_functionKey_t.PCAPPS_FK_NONE, pcapps_functionKey_t.PCAPPS_FK_MONITOR),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.CustomFunctionKey, VirtualFunctionKeys.CustomFunctionKeyRelease),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.VirtualFunctionKeyOpenAlternateSite, VirtualFunctionKeys.VirtualFunctionKeyCloseAlternateSite),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.AcknowledgeRadioReset, pcapps_functionKey_t.PCAPPS_APCO_MESSAGE_TX),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.VirtualFunctionKeyOpenConventionalSite, VirtualFunctionKeys.VirtualFunctionKeyCloseConventionalSite),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.CreateEmergency, pcapps_functionKey_t.PCAPPS_FK_EMERG_MODE),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.MenuDown, VirtualFunctionKeys.MenuRight),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.MotorolaLTRRoam, VirtualFunctionKeys.VirtualFunctionKeyLockZone),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.RSSI, VirtualFunctionKeys.SecurePaging),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.IncrementZoneKey, VirtualFunctionKeys.ZoneLock),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.PriorityMonitor, VirtualFunctionKeys.Mute),
                      new Tuple<pcapps_functionKey_t, pcapps_functionKey_t>(VirtualFunctionKeys.RegroupKeyUp, VirtualFunctionKeys.RegroupKeyDown)
                  };

        /// <summary>
        /// These are the special function keys that can be used as a short action but they 
        /// can't be used with any other actions.
        /// </summary>
        public static pcapps_functionKey_t[] OldInvalidAsSingleOnly = new[]
                                                                          {
                                                                              VirtualFunctionKeys.VirtualFunctionKeyOpenAlternateSite,
                                                                              VirtualFunctionKeys.VirtualFunctionKeyCloseAlternateSite,
                                                                              VirtualFunctionKeys.AcknowledgeRadioReset,
                                                                              VirtualFunctionKeys.MotorolaLTRRoam,
                                                                              VirtualFunctionKeys.VirtualFunctionKeyLockZone,
                                                                              VirtualFunctionKeys.RSSI,
                                                                              VirtualFunctionKeys.SecurePaging,
                                                                              pcapps_functionKey_t.PCAPPS_FK_EMERG_MODE,
                                                                              VirtualFunctionKeys.RegroupKeyUp,
                                                                              VirtualFunctionKeys.RegroupKeyDown
                                                                          };

        public static bool IsUpDownAction(pcapps_functionKey_t action)
        {
            return UpDownActionFunctionKeys.Contains(action);
        }

        public virtual bool ShouldActionBeVisible(Iprovider provider, bool isLongPress, bool isConventionalOrP25, pcapps_functionKey_t action, pcapps_functionKey_t otherAction)
        {
            if (IsUpDownAction(action) && isLongPress)
            {
                return false;
            }

            switch (action)
            {
                case VirtualFunctionKeys.Up:
                    return CommonGlobals.IsMobile(provider);
                case pcapps_functionKey_t.PCAPPS_FK_LOW_POWER_TRANSMIT:
                    return isConventionalOrP25;
                case pcapps_functionKey_t.PCAPPS_FK_ADDRESS_BOOK:
                    return provider.Torso().DSDBM_ADDRESS_BOOK.Exists();
                case VirtualFunctionKeys.SignalingOnOff:
                    return isConventionalOrP25 && !CommonGlobals.IsApcoProgTier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_FK_VOICE_ANNUNCIATE_BATTERY_LEVEL:
                    return isConventionalOrP25 && CommonGlobals.IsPortable(provider) && provider.Torso().DSDBM_VOICE_ANNUNCIATION_DESIRED.Exists();
                case pcapps_functionKey_t.PCAPPS_FK_VOICE_ANNUNCIATE_CURRENT_CHANNEL:
                    return isConventionalOrP25 && provider.Torso().DSDBM_VOICE_ANNUNCIATION_DESIRED.Exists();
                case pcapps_functionKey_t.PCAPPS_FK_REPEATER_TOGGLE:
                    return CommonGlobals.IsMobile(provider) && CommonGlobals.IsDmr9300Tier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE:
                    return CommonGlobals.IsMobile(provider);
                case VirtualFunctionKeys.ZoneLock:
                    return !CommonGlobals.IsApcoPhase1Tier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_FK_SWITCH_MODE:
                    return CommonGlobals.IsTriModeProgTier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_APCO_STATUS_UPDATE_TX:
                    return !isConventionalOrP25;
                case pcapps_functionKey_t.PCAPPS_FK_PRESET_CHAN:
                    return !CommonGlobals.IsApcoProgTier(provider.TierName) || CommonGlobals.IsTriModeProgTier(provider.TierName);
                case VirtualFunctionKeys.KeySelect:
                    return isConventionalOrP25 && !CommonGlobals.IsApcoPhase1Tier(provider.TierName);
                case VirtualFunctionKeys.VirtualFunctionKeyOpenAlternateSite:
                case VirtualFunctionKeys.VirtualFunctionKeyCloseAlternateSite:
                    return CommonGlobals.IsTriModeProgTier(provider.TierName);
                case VirtualFunctionKeys.AcknowledgeRadioReset:
                case pcapps_functionKey_t.PCAPPS_APCO_MESSAGE_TX:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.VirtualFunctionKeyDecrementZone:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_FK_DECREMENT_ZONE:
                    return !isConventionalOrP25;
                case VirtualFunctionKeys.VirtualFunctionKeyEncryptionOn:
                case VirtualFunctionKeys.VirtualFunctionKeyEncryptionOff:
                    return isConventionalOrP25 && !CommonGlobals.IsApcoPhase1Tier(provider.TierName);
                case VirtualFunctionKeys.ShortDataMessage:
                    return !isConventionalOrP25;
                case VirtualFunctionKeys.VirtualFunctionKeyOpenConventionalSite:
                    return isConventionalOrP25;
                case VirtualFunctionKeys.DecrementZoneFunctionKey:
                    return CommonGlobals.IsTriModeProgTier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_APCO_LONEWORKER_TOGGLE:
                    return !CommonGlobals.Is8200ProgTier(provider.TierName) && (isConventionalOrP25 || CommonGlobals.IsDmr9300Tier(provider.TierName));
                case VirtualFunctionKeys.Down:
                    return CommonGlobals.IsPortable(provider) && provider.Torso().DSDBM_BLUETOOTH_PROFILE.Exists();
                case VirtualFunctionKeys.VirtualFunctionKeyTrunkedStatus:
                    return !isConventionalOrP25;
                case VirtualFunctionKeys.PriorityMonitor:
                    return isConventionalOrP25;
                case VirtualFunctionKeys.CreateEmergency:
                    return !isConventionalOrP25;
                case VirtualFunctionKeys.DecrementZoneKey:
                    return CommonGlobals.IsTriModeProgTier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_FK_NUISANCE_DELETE:
                    return isConventionalOrP25;
                case VirtualFunctionKeys.VirtualFunctionKeyIncrementZone:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_FK_INCREMENT_ZONE:
                    return !isConventionalOrP25;
                case VirtualFunctionKeys.VirtualFunctionKeyEmergencyCall:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.VirtualFunctionKeyPhase2On:
                case VirtualFunctionKeys.VirtualFunctionKeyPhase2Off:
                    return isConventionalOrP25 && CommonGlobals.IsApcoPhase2Tier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY:
                    return isConventionalOrP25;
                case VirtualFunctionKeys.VirtualFunctionKeyGroupCall:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.MenuDown:
                    return isConventionalOrP25;
                case pcapps_functionKey_t.PCAPPS_FK_ENCRYPTION:
                    return isConventionalOrP25 && !CommonGlobals.IsApcoPhase1Tier(provider.TierName);
                case VirtualFunctionKeys.VirtualFunctionKeyStatusMessage:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.Mute:
                    return isConventionalOrP25;
                case VirtualFunctionKeys.MotorolaLTRRoam:
                    return !isLongPress && CommonGlobals.IsMobile(provider);
                case VirtualFunctionKeys.VirtualFunctionKeyLockZone:
                    return isLongPress && CommonGlobals.IsMobile(provider);
                case VirtualFunctionKeys.RSSI:
                case VirtualFunctionKeys.SecurePaging:
                    return isConventionalOrP25 && !CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.TalkgroupSelect:
                case VirtualFunctionKeys.VirtualFunctionKeyKeysetSelect:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_FK_CALL_QUEUE:
                    return !isConventionalOrP25;
                case pcapps_functionKey_t.PCAPPS_FK_REPEATER_TALKAROUND:
                    return isConventionalOrP25;
                case VirtualFunctionKeys.VirtualFunctionKeyDown:
                    return CommonGlobals.IsPortable(provider) && provider.Torso().DSDBM_BLUETOOTH_PROFILE.Exists();
                case VirtualFunctionKeys.VirtualFunctionKeyTalkgroupScan:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.DirectMode:
                    return isConventionalOrP25 && !CommonGlobals.IsApcoPhase1Tier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_FK_SQUELCH_OVERRIDE:
                    return isConventionalOrP25;
                case pcapps_functionKey_t.PCAPPS_FK_PUB_ADDRESS:
                    return isConventionalOrP25 && CommonGlobals.IsMobile(provider);
                case VirtualFunctionKeys.IncrementZoneKey:
                    return isConventionalOrP25 && !CommonGlobals.IsApcoPhase1Tier(provider.TierName);
                case VirtualFunctionKeys.VirtualFunctionKeyTrunkedCall:
                    return !isConventionalOrP25;
                case VirtualFunctionKeys.VirtualFunctionKeyRegroup:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.CallDivert:
                    return !isConventionalOrP25;
                case pcapps_functionKey_t.PCAPPS_FK_EMERG_MODE:
                    return !isConventionalOrP25;
                case VirtualFunctionKeys.VirtualFunctionKeyCloseConventionalSite:
                    return isConventionalOrP25;
                case VirtualFunctionKeys.TonePaging:
                    return isConventionalOrP25 && !CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.VirtualFunctionKeyRadioCheck:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.MenuRight:
                    return isConventionalOrP25;
                case pcapps_functionKey_t.PCAPPS_APCO_INDIVIDUAL_CALL:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.VirtualFunctionKeyScan:
                    return isConventionalOrP25;
                case VirtualFunctionKeys.SiteLock:
                    return !isConventionalOrP25;
                case VirtualFunctionKeys.VirtualFunctionKeyTextMessage:
                    return CommonGlobals.IsApcoPhase2Tier(provider.TierName) || CommonGlobals.IsDmrProgTier(provider.TierName);
                case pcapps_functionKey_t.PCAPPS_FK_TOGGLE_VOICE_ANNUNCIATION:
                    return isConventionalOrP25 && provider.Torso().DSDBM_VOICE_ANNUNCIATION_DESIRED.Exists();
                case pcapps_functionKey_t.PCAPPS_FK_GPS_DISPLAY_TOGGLE:
                    return isConventionalOrP25 && CommonGlobals.IsApcoProgTier(provider.TierName);
                case VirtualFunctionKeys.Paging:
                    return !CommonGlobals.IsApcoProgTier(provider.TierName) || !isConventionalOrP25;
                case VirtualFunctionKeys.RegroupKeyUp:
                case VirtualFunctionKeys.RegroupKeyDown:
                    return CommonGlobals.IsPortable(provider) && provider.Torso().DSDBM_BLUETOOTH_PROFILE.Exists();
                default:
                    return true;
            }
        }

        public virtual bool ShouldActionBeVisible8200(Iprovider provider, bool isLongPress, bool isConventionalOrP25, pcapps_functionKey_t action, pcapps_functionKey_t otherAction)
        {
            if (!isConventionalOrP25 && action == PCAPPS_FK_PUB_ADDRESS)
            {
                return false;
            }

            if (isLongPress)
            {
                if (action == pcapps_functionKey_t.PCAPPS_FK_MONITOR)
                {
                    return otherAction == pcapps_functionKey_t.PCAPPS_FK_NONE;
                }

                if (!OldValidCombinations.Any(c => c.Item1 == otherAction && c.Item2 == action))
                {
                    return action == pcapps_functionKey_t.PCAPPS_FK_NONE && !OldInvalidAsSingleOnly.Contains(otherAction);
                }
            }

            if (!isLongPress && OldInvalidAsSingleOnly.Contains(action))
            {
                return OldValidCombinations.Any(c => c.Item1 == action);
            }

            return true;
        }

        public virtual string GetFunctionKeyLabel(Iprovider provider, pcapps_functionKey_t functionKeyAction)
        {
            IDictionary<int, string> labels = FunctionKeyComboLabels(provider);
            string label;
            if (labels.TryGetValue((int)functionKeyAction, out label))
            {
                return label;
            }
            return null;
        }

        public virtual void ResetFunctionKeyComboLabels()
        {
            _functionKeyLabelLookup = null;
        }

        /// <summary>
        /// The combo labels of one function key field, keyed by action value. The field given is the
        /// function key field of that operating mode, so its own combo list holds the mode's actions.
        /// </summary>
        protected internal IDictionary<int, string> FunctionKeyComboLabels(IdbField functionKeyField, rdclcm_uiOpMode_t opMode)
        {
            var labels = new Dictionary<int, string>();
            for (int index = 0; index < functionKeyField.ComboIndexArray.Length; index++)
            {
                labels[int.Parse(functionKeyField.ComboIndexArray[index])] = functionKeyField.ComboItemArray[index];
            }
            return labels;
        }

        private IDictionary<int, string> FunctionKeyComboLabels(Iprovider provider)
        {
            if (_functionKeyLabelLookup == null)
            {
                _functionKeyLabelLookup = new Dictionary<int, string>();
                IdbField field = provider.Torso().DSDBM_FUNCTION_KEYS_UI.DSDBM_PRIMARY_ACTION;
                for (int index = 0; index < field.ComboIndexArray.Length; index++)
                {
                    int key = int.Parse(field.ComboIndexArray[index]);
                    _functionKeyLabelLookup.Add(key, field.ComboItemArray[index]);
                }
            }
            return _functionKeyLabelLookup;
        }

        public virtual bool IsFunctionAssignedToKey(Iprovider provider, pcapps_functionKey_t value)
        {
            return IsFunctionAssignedToKey(provider, value, k => true);
        }

        public virtual bool IsFunctionAssignedToKeyLongPress(Iprovider provider, pcapps_functionKey_t value)
        {
            return IsFunctionAssignedToKey(provider, value, k => k.IsLongPress);
        }

        public virtual bool IsFunctionAssignedToConventionalOrP25Key(Iprovider provider, pcapps_functionKey_t value)
        {
            return IsFunctionAssignedToKey(provider, value, k => k.Row.IsConventionalOrP25);
        }

        public virtual bool IsFunctionAssignedToConventionalOrP25KeyLongPress(Iprovider provider, pcapps_functionKey_t value)
        {
            return IsFunctionAssignedToKey(provider, value, k => k.Row.IsConventionalOrP25 && k.IsLongPress);
        }

        public virtual bool IsFunctionAssignedToMptOrDmrTrunkedKey(Iprovider provider, pcapps_functionKey_t value)
        {
            return IsFunctionAssignedToKey(provider, value, k => k.Row.IsMptOrDmrTrunked);
        }

        public virtual bool IsFunctionAssignedToMptOrDmrTrunkedKeyLongPress(Iprovider provider, pcapps_functionKey_t value)
        {
            return IsFunctionAssignedToKey(provider, value, k => k.Row.IsMptOrDmrTrunked && k.IsLongPress);
        }

        internal bool IsFunctionAssignedToKey(Iprovider provider, pcapps_functionKey_t value, Func<FunctionKeyAction, bool> includeKeyAction)
        {
            IEnumerable<FunctionKeyAction> assigned = provider.Torso().DSDBM_FUNCTION_KEYS_UI.AllActions
                .Where(functionKey => functionKey.Action == value && includeKeyAction(functionKey));
            return assigned.Any();
        }

        public virtual bool ValidateFunctionKeyNotAssigned(Iprovider provider, ITransMessage messenger, pcapps_functionKey_t functionKeyActionId)
        {
            return ValidateFunctionKeyNotAssigned(provider, messenger, functionKeyActionId, IsFunctionAssignedToKey(provider, functionKeyActionId), Resources.FunctionKeyNotSupported);
        }

        public virtual bool ValidateConventionalOrP25FunctionKeyNotAssigned(Iprovider provider, ITransMessage messenger, pcapps_functionKey_t functionKeyActionId)
        {
            return ValidateFunctionKeyNotAssigned(provider, messenger, functionKeyActionId, IsFunctionAssignedToConventionalOrP25Key(provider, functionKeyActionId), Resources.FunctionKeyNotSupportedInConventionalOrP25);
        }

        public virtual bool ValidateMptOrDmrTrunkedFunctionKeyNotAssigned(Iprovider provider, ITransMessage messenger, pcapps_functionKey_t functionKeyActionId)
        {
            return ValidateFunctionKeyNotAssigned(provider, messenger, functionKeyActionId, IsFunctionAssignedToMptOrDmrTrunkedKey(provider, functionKeyActionId), Resources.FunctionKeyNotSupported);
        }

        private bool ValidateFunctionKeyNotAssigned(Iprovider provider, ITransMessage messenger, pcapps_functionKey_t functionKeyActionId, bool isAssigned, string errorMessage)
        {
            if (isAssigned)
            {
                string label = GetFunctionKeyLabel(provider, functionKeyActionId);
                messenger.MsgBox(errorMessage, MsgBoxStyle.Exclamation, label);
                return false;
            }
            return true;
        }

        public virtual bool ValidateFunctionKeysNotAssigned(Iprovider provider, ITransMessage messenger, params pcapps_functionKey_t[] functionKeyActionIds)
        {
            IEnumerable<pcapps_functionKey_t> assigned = functionKeyActionIds.Where(f => IsFunctionAssignedToKey(provider, f));
            if (assigned.Any())
            {
                string labels = assigned
                    .Select(f => GetFunctionKeyLabel(provider, f))
                    .OrderBy(f => f)
                    .Aggregate((f, s) => f + Environment.NewLine + s);
                messenger.MsgBox(Resources.FunctionKeysNotSupported, MsgBoxStyle.Exclamation, Environment.NewLine, labels);
                return false;
            }
            return true;
        }

        public virtual bool IsConventionalOrP25FunctionKey(Iprovider provider, int recordNumber)
        {
            return provider.Torso().DSDBM_FUNCTION_KEYS_UI[recordNumber].IsConventionalOrP25;
        }

        public virtual bool IsMptOrDmrTrunkedFunctionKey(Iprovider provider, int recordNumber)
        {
            return !IsConventionalOrP25FunctionKey(provider, recordNumber);
        }

        public virtual int MapMptOrDmrToConvOrP25FunctionKeyRecord(int mptFunctionKeyRecord)
        {
            return mptFunctionKeyRecord - 6;
        }

        public virtual int MapConvOrP25ToMptOrDmrFunctionKeyRecord(int convOrP25FunctionKeyRecord)
        {
            return convOrP25FunctionKeyRecord + 6;
        }

        protected FunctionKeyAction GetFunctionKeyActionForField(Iprovider provider, string uiid, int recordNumber)
        {
            DSDBM_FUNCTION_KEYS_UIRow row = provider.Torso().DSDBM_FUNCTION_KEYS_UI[recordNumber];
            if (!IsLongPressField(uiid))
            {
                return row.PrimaryAction;
            }
            return row.LongPressAction;
        }

        public bool IsLongPressField(string uiid)
        {
            return uiid == "DSDBM_LONGPRESS_ACTION" || uiid == "DSDBM_LONGPRESS_ACTION_PARAMETER_1" || uiid == "DSDBM_LONGPRESS_ACTION_PARAMETER_2";
        }

        protected int GetParameterNumber(string uiid)
        {
            return int.Parse(uiid[uiid.Length - 1].ToString());
        }

        public virtual bool IsFunctionAssignedToTrunkedLSK(Itier objTier, uichwm_mptLskAccessMenu_t keyFunction)
        {
            IdbPartition partition = ((IProviderReader<IdbPartition>)objTier.CurrentProvider).HeadPartition;
            return ((IPartitionReader)partition).Items[100].Fields["DSDBM_MPT_LSK_ACCESS_MENU"].get_ValueLong(1) == (int)keyFunction;
        }

        public virtual bool IsFunctionAssignedToConventionalLSK(Itier objTier, uichwm_convLskAccessMenu_t keyFunction)
        {
            IdbPartition partition = ((IProviderReader<IdbPartition>)objTier.CurrentProvider).HeadPartition;
            return ((IPartitionReader)partition).Items[83].Fields["DSDBM_CONV_LSK_ACCESS_MENU"].get_ValueLong(1) == (int)keyFunction;
        }

        public virtual bool ResetFunctionKeysToNone(Iprovider provider, params pcapps_functionKey_t[] actionIds)
        {
            return ResetFunctionKeysToNone(provider, k => true, actionIds);
        }

        public virtual bool ResetConventionalOrP25FunctionKeysToNone(Iprovider provider, params pcapps_functionKey_t[] actionIds)
        {
            return ResetFunctionKeysToNone(provider, k => k.IsConventionalOrP25, actionIds);
        }

        public virtual bool ResetTrunkedFunctionKeysToNone(Iprovider provider, params pcapps_functionKey_t[] actionIds)
        {
            return ResetFunctionKeysToNone(provider, k => k.IsMptOrDmrTrunked, actionIds);
        }

        internal bool ResetFunctionKeysToNone(Iprovider provider, Predicate<DSDBM_FUNCTION_KEYS_UIRow> shouldReset, params pcapps_functionKey_t[] actionIds)
        {
            FunctionKeyAction[] actionsToReset = provider.Torso().DSDBM_FUNCTION_KEYS_UI.AllActions
                .Where(f => shouldReset(f.Row) && actionIds.Contains(f.Action))
                .ToArray();
            foreach (FunctionKeyAction keyAction in actionsToReset)
            {
                keyAction.Action = pcapps_functionKey_t.PCAPPS_FK_NONE;
            }
            return actionsToReset.Any();
        }

        public static pcapps_functionKey_t ToVirtualFunctionKey(uicmpa_uiProgrammableActionType_t action)
        {
            if (action == 0)
            {
                return pcapps_functionKey_t.PCAPPS_FK_NONE;
            }
            return (pcapps_functionKey_t)((int)action + 200);
        }

        public virtual bool BackwardsCompatibilityValidateKeyConfiguration(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;
            List<string> errors = new List<string>();
            DSDBM_FUNCTION_KEYS_UI functionKeys = tier.CurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI;

            foreach (DSDBM_FUNCTION_KEYS_UIRow row in functionKeys)
            {
                pcapps_functionKey_t primaryAction = row.DSDBM_PRIMARY_ACTION;
                pcapps_functionKey_t longAction = row.DSDBM_LONGPRESS_ACTION;
                bool primaryIsNone = primaryAction == pcapps_functionKey_t.PCAPPS_FK_NONE;
                bool longIsNone = longAction == pcapps_functionKey_t.PCAPPS_FK_NONE;
                bool isValidCombination = OldValidCombinations.Any(c => c.Item1 == primaryAction && c.Item2 == longAction);

                if ((primaryIsNone && longIsNone) || isValidCombination)
                {
                    continue;
                }

                if (!longIsNone && !OldValidCombinations.Any(c => c.Item2 == longAction))
                {
                    if (primaryIsNone || !OldValidCombinations.Any(c => c.Item1 == primaryAction))
                    {
                        errors.Add(string.Format(Resources.FunctionKeyActionCombinationNotSupportedLongAction, GetFunctionKeyLabel(provider, longAction)));
                        continue;
                    }
                }

                bool primaryIsSingleOnly = OldInvalidAsSingleOnly.Contains(primaryAction);
                bool longIsSingleOnly = OldInvalidAsSingleOnly.Contains(longAction);

                if (primaryIsSingleOnly || longIsSingleOnly || primaryIsNone)
                {
                    Tuple<pcapps_functionKey_t, pcapps_functionKey_t> match = OldValidCombinations.FirstOrDefault(
                        c => (!primaryIsNone && (c.Item1 == primaryAction || c.Item2 == primaryAction))
                             || c.Item1 == longAction
                             || c.Item2 == longAction);
                    errors.Add(string.Format(Resources.FunctionKeyActionCombinationNotSupportedSingleOnly,
                                             GetFunctionKeyLabel(provider, primaryIsSingleOnly ? primaryAction : longAction),
                                             GetFunctionKeyLabel(provider, match.Item1),
                                             GetFunctionKeyLabel(provider, match.Item2)));
                }
                else if (!longIsNone)
                {
                    IEnumerable<pcapps_functionKey_t> options = OldValidCombinations
                        .Where(c => c.Item1 == primaryAction)
                        .Select(c => c.Item2);
                    options = new[] { pcapps_functionKey_t.PCAPPS_FK_NONE }.Concat(options);

                    errors.Add(string.Format(Resources.FunctionKeyActionCombinationNotSupportedShortLong,
                                             GetFunctionKeyLabel(provider, primaryAction),
                                             GetFunctionKeyLabel(provider, longAction),
                                             string.Join(", ", options.Select(option => GetFunctionKeyLabel(provider, option)))));
                }
            }

            if (errors.Any())
            {
                tier.Messenger.ShowTodoList(Resources.FunctionKeyActionCombinationNotSupportedDescription, errors);
                tier.Messenger.MsgBox(Resources.FunctionKeyActionCombinationNotSupported, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }
    }
}
