/*
 * Decides whether the PA speaker feature is on for a codeplug and keeps the settings that depend
 * on it in step. The feature counts as on while the PA speaker toggle is assigned to a function
 * key or the PA speaker item is enabled in the APCO, conventional or trunked menu. Validate
 * methods run before a change: they may show a message through tier.Messenger and return false to
 * block it. On methods run after a change: they update function key records, the adjustable PA
 * audio option and the PA volume menu items, then notify ProgIO.
 * FixSpeakerLabelOnBackwardsCompatibility is separate: it relabels digital output pins from raw
 * settings.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using XpaCore;
using TerminalSupportSoftwareResources;
using Types;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;

namespace Tiers.T8200
{
    public class PASpeaker
    {
        public virtual bool IsPASpeakerApcoMenuEnabled(Iprovider provider)
        {
            return TierSupport.gobjLocalTier.Menu.IsMenuItemEnabled(provider, dsdbm_items_head.DSDBM_APCO_MENU, uichwm_menuActionId_t.UICHWM_MA_PA_SPEAKER);
        }

        public virtual bool IsPASpeakerConvMenuEnabled(Iprovider provider)
        {
            return TierSupport.gobjLocalTier.Menu.IsMenuItemEnabled(provider, dsdbm_items_head.DSDBM_CONV_MENU, uichwm_menuActionId_t.UICHWM_MA_PA_SPEAKER);
        }

        public virtual bool IsPASpeakerMptMenuEnabled(Iprovider provider)
        {
            return TierSupport.gobjLocalTier.Menu.IsMenuItemEnabled(provider, dsdbm_items_head.DSDBM_TRUNKED_MENU, uichwm_menuActionId_t.UICHWM_MA_PA_SPEAKER);
        }

        /// <summary>
        /// True when at least one of the three menus enables the PA speaker item. For example, only
        /// the conventional menu enabled still gives true.
        /// </summary>
        public virtual bool IsPASpeakerMenuEnabled(Iprovider provider)
        {
            return IsPASpeakerApcoMenuEnabled(provider) ||
                IsPASpeakerConvMenuEnabled(provider) ||
                IsPASpeakerMptMenuEnabled(provider);
        }

        public virtual bool IsPASpeakerFunctionKeyAssigned(Iprovider provider)
        {
            return TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(provider, pcapps_functionKey_t.PCAPPS_FK_TOGGLE_PA_SPEAKER);
        }

        /// <summary>
        /// The feature is on when either source is present: the function key or any menu.
        /// </summary>
        public virtual bool IsPASpeakerEnabled(Iprovider provider)
        {
            return IsPASpeakerFunctionKeyAssigned(provider) || IsPASpeakerMenuEnabled(provider);
        }

        /// <summary>
        /// Runs after a menu's PA speaker item changed state. uiid names the enable field of the
        /// menu that changed, and newState is its new value.
        /// </summary>
        public void OnPASpeakerMenuValidated(Iprovider provider, string uiid, dsdbm_enable_t newState)
        {
            // Because && binds tighter than ||, this returns early in three cases: a function key
            // is assigned; the APCO or conventional menu changed while the trunked menu still
            // enables the item; or the trunked menu changed while the APCO or conventional menu
            // still enables it.
            if (IsPASpeakerFunctionKeyAssigned(provider) ||
                ((uiid == "DSDBM_APCO_MENU_ENABLED" || uiid == "DSDBM_CONV_MENU_ENABLED") && IsPASpeakerMptMenuEnabled(provider) ||
                 (uiid == "DSDBM_TRUNKED_MENU_ENABLED" && (IsPASpeakerApcoMenuEnabled(provider) || IsPASpeakerConvMenuEnabled(provider)))))
            {
                return;
            }

            if (newState == dsdbm_enable_t.DSDBM_ENABLED)
            {
                OnPASpeakerEnabled(provider, true);
            }
            else
            {
                OnPASpeakerDisabled(provider, true);
            }
        }

        /// <summary>
        /// Short-circuit order matters here. The change passes at once if a key is assigned, a menu
        /// already enables the item, or the item is being disabled. Only enabling the first source
        /// reaches the ProgIO validation.
        /// </summary>
        public bool ValidateChangePASpeakerMenuState(Itier tier, bool newState)
        {
            return IsPASpeakerFunctionKeyAssigned(tier.CurrentProvider) ||
                IsPASpeakerMenuEnabled(tier.CurrentProvider) ||
                !newState ||
                ValidateEnablePASpeaker(tier);
        }

        /// <summary>
        /// The chosen key gets PA PTT on a short press and the PA speaker toggle on a long press.
        /// </summary>
        public virtual void OnPASpeakerFunctionKeyEnabled(Iprovider provider, int recordNumber)
        {
            DSDBM_FUNCTION_KEYS_UI functionKeyTable = provider.Torso().DSDBM_FUNCTION_KEYS_UI;
            DSDBM_FUNCTION_KEYS_UIRow functionKeyRecord = functionKeyTable[recordNumber];
            functionKeyRecord.DSDBM_PRIMARY_ACTION = pcapps_functionKey_t.PCAPPS_FK_PA_PTT;
            functionKeyRecord.DSDBM_LONGPRESS_ACTION = pcapps_functionKey_t.PCAPPS_FK_TOGGLE_PA_SPEAKER;

            // Tri-mode and DMR tiers pair each key record with a record in the other mode. The
            // paired record is found with the mapping that matches this record's mode and is given
            // the same two actions.
            if (CommonGlobals.IsTriModeProgTier(provider.TierName) || CommonGlobals.IsDmrProgTier(provider.TierName))
            {
                int otherRecordNumber = 0;
                if (functionKeyRecord.IsConventionalOrP25)
                {
                    otherRecordNumber = TierSupport.gobjLocalTier.KeySettings.MapConvOrP25ToMptOrDmrFunctionKeyRecord(functionKeyRecord.RecordNumber);
                }
                else
                {
                    otherRecordNumber = TierSupport.gobjLocalTier.KeySettings.MapMptOrDmrToConvOrP25FunctionKeyRecord(functionKeyRecord.RecordNumber);
                }

                // Set both actions in case it's conventional
                functionKeyTable[otherRecordNumber].DSDBM_PRIMARY_ACTION = pcapps_functionKey_t.PCAPPS_FK_PA_PTT;
                functionKeyTable[otherRecordNumber].DSDBM_LONGPRESS_ACTION = pcapps_functionKey_t.PCAPPS_FK_TOGGLE_PA_SPEAKER;
            }

            // Enable side effects run only when no menu already turned the feature on.
            if (!IsPASpeakerMenuEnabled(provider))
            {
                OnPASpeakerEnabled(provider, false);
            }

            // ProgIO is told which key carries the action whether or not the feature was already
            // on.
            TierSupport.gobjLocalTier.ProgIO.ConfigurePASpeakerAction(provider, functionKeyRecord.DSDBM_KEY_ID);
        }

        /// <summary>
        /// uiid is the field that changed, either the primary or the long-press action of the
        /// record.
        /// </summary>
        public virtual void OnPASpeakerFunctionKeyDisabled(Iprovider provider, int recordNumber, string uiid)
        {
            DSDBM_FUNCTION_KEYS_UI functionKeyTable = provider.Torso().DSDBM_FUNCTION_KEYS_UI;
            DSDBM_FUNCTION_KEYS_UIRow functionKeyRecord = functionKeyTable[recordNumber];

            // When the long-press field changed, the primary action is cleared, and otherwise the
            // long-press action is cleared. This removes the other half of the PTT/toggle pair
            // that OnPASpeakerFunctionKeyEnabled set.
            FunctionKeyAction functionKeyAction = TierSupport.gobjLocalTier.KeySettings.IsLongPressField(uiid) ? functionKeyRecord.PrimaryAction : functionKeyRecord.LongPressAction;
            functionKeyAction.Action = pcapps_functionKey_t.PCAPPS_FK_NONE;

            if (CommonGlobals.IsTriModeProgTier(provider.TierName) || CommonGlobals.IsDmrProgTier(provider.TierName))
            {
                int otherRecordNumber = 0;
                if (functionKeyRecord.IsConventionalOrP25)
                {
                    otherRecordNumber = TierSupport.gobjLocalTier.KeySettings.MapConvOrP25ToMptOrDmrFunctionKeyRecord(functionKeyRecord.RecordNumber);
                }
                else
                {
                    otherRecordNumber = TierSupport.gobjLocalTier.KeySettings.MapMptOrDmrToConvOrP25FunctionKeyRecord(functionKeyRecord.RecordNumber);
                }
                // Set both actions in case it's conventional
                functionKeyTable[otherRecordNumber].DSDBM_PRIMARY_ACTION = pcapps_functionKey_t.PCAPPS_FK_NONE;
                functionKeyTable[otherRecordNumber].DSDBM_LONGPRESS_ACTION = pcapps_functionKey_t.PCAPPS_FK_NONE;
            }

            // If a menu still enables the feature, only the key binding is removed from ProgIO.
            // Otherwise the full disable path runs.
            if (IsPASpeakerMenuEnabled(provider))
            {
                TierSupport.gobjLocalTier.ProgIO.ClearPASpeakerAction(provider);
            }
            else
            {
                OnPASpeakerDisabled(provider, false);
            }
        }

        /// <summary>
        /// Returns false to block the assignment and true to allow it.
        /// </summary>
        public virtual bool ValidateEnablePASpeakerFunctionKey(Itier tier, int recordNumber)
        {
            // Only one function key may carry the PA speaker toggle, so a second assignment is
            // refused.
            if (IsPASpeakerFunctionKeyAssigned(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouCanNotAssignPaSpeakerStatusToggleToMoreThanOneFunctionKey, MsgBoxStyle.Exclamation);
                return false;
            }
            // On tri-mode and DMR tiers the paired key in the other mode will be overwritten, so
            // the user must answer Yes. The message is filled in with the function label and the
            // key label.
            if (CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) || CommonGlobals.IsDmrProgTier(tier.CurrentTierInfo.TierName))
            {
                DSDBM_FUNCTION_KEYS_UI functionKeyTable = tier.CurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI;
                string keyLabel = functionKeyTable.DSDBM_KEY_ID.GetEnumString((int)functionKeyTable[recordNumber].DSDBM_KEY_ID);
                string functionLabel = TierSupport.gobjLocalTier.KeySettings.GetFunctionKeyLabel(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_TOGGLE_PA_SPEAKER);
                string confirmMessage = TerminalSupportSoftwareResources.Properties.Resources.AssigningAction_ToKey_WillForceTheKeyInOtherModeToSameAction;
                if (tier.Messenger.MsgBox(confirmMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo, functionLabel, keyLabel) != MsgBoxResult.Yes)
                {
                    return false;
                }
            }

            // If a menu already enables the feature, the ProgIO check was done for that menu, and
            // the key can be added without it.
            if (IsPASpeakerMenuEnabled(tier.CurrentProvider))
            {
                return true;
            }

            return ValidateEnablePASpeaker(tier);
        }

        public virtual bool ValidateEnablePASpeaker(Itier tier)
        {
            return TierSupport.gobjLocalTier.ProgIO.ValidateEnablePASpeaker(tier);
        }

        /// <summary>
        /// fromPaSpeakerMenu is passed down to control how the PA volume menus are disabled.
        /// </summary>
        public virtual void OnPASpeakerEnabled(Iprovider provider, bool fromPaSpeakerMenu)
        {
            // Special case to mono-mode programming tiers
            if (CommonGlobals.IsDmrProgTier(provider.TierName) && !CommonGlobals.IsTriModeProgTier(provider.TierName))
            {
                SetAdjustablePA(provider, dsdbm_enable_t.DSDBM_ENABLED, fromPaSpeakerMenu);
            }

            TierSupport.gobjLocalTier.ProgIO.OnPASpeakerEnabled(provider);
        }

        /// <summary>
        /// Runs after the adjustable PA flag was written. It acts on the stored value rather than
        /// on a parameter.
        /// </summary>
        public virtual void OnAdjustablePAValidated(Iprovider provider, bool fromPaSpeakerMenu)
        {
            if (IsAdjustablePAEnabled(provider))
            {
                TierSupport.gobjLocalTier.ProgIO.OnAdjustablePAEnabled(provider);
            }
            else
            {
                // With adjustable PA off, the PA volume item is disabled in all three menus before
                // ProgIO is notified.
                DisablePaVolumeMenu(provider, dsdbm_items_head.DSDBM_TRUNKED_MENU, fromPaSpeakerMenu);
                DisablePaVolumeMenu(provider, dsdbm_items_head.DSDBM_APCO_MENU, fromPaSpeakerMenu);
                DisablePaVolumeMenu(provider, dsdbm_items_head.DSDBM_CONV_MENU, fromPaSpeakerMenu);

                TierSupport.gobjLocalTier.ProgIO.OnAdjustablePADisabled(provider);
            }
        }

        /// <summary>
        /// Always disables the PA volume item in the given menu. The adjustable PA volume item is
        /// also disabled, but only when the call did not come from the PA speaker menu and that
        /// menu's PA speaker item is off.
        /// </summary>
        private void DisablePaVolumeMenu(Iprovider provider, dsdbm_items_head item, bool fromPaSpeakerMenu)
        {
            IdbItem sourceItem = provider.HeadPartition.Items[(int)item];
            TierSupport.gobjLocalTier.Menu.ChangeMenuItemState(sourceItem, uichwm_menuActionId_t.UICHWM_MA_PA_VOLUME, dsdbm_enable_t.DSDBM_DISABLED);
            if (!fromPaSpeakerMenu && !TierSupport.gobjLocalTier.Menu.IsMenuItemEnabled(sourceItem, uichwm_menuActionId_t.UICHWM_MA_PA_SPEAKER))
            {
                TierSupport.gobjLocalTier.Menu.ChangeMenuItemState(sourceItem, uichwm_menuActionId_t.UICHWM_MA_ADJUSTABLE_PA_VOLUME, dsdbm_enable_t.DSDBM_DISABLED);
            }
        }

        public virtual void SetAdjustablePA(Iprovider provider, dsdbm_enable_t newState, bool fromPaSpeakerMenu)
        {
            // The flag lives in record 1 of the audio info table, the same index that
            // IsAdjustablePAEnabled reads.
            provider.Torso().DSDBM_AUDIO_INFO[01].DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA = newState;
            // Writing the flag is immediately followed by its side effects on menus and ProgIO.
            OnAdjustablePAValidated(provider, fromPaSpeakerMenu);
        }

        public virtual bool IsAdjustablePAEnabled(Iprovider provider)
        {
            IdbItem audioInfoItem = provider.Items[(int)dsdbm_items_head.DSDBM_AUDIO_INFO];
            // Codeplugs without this field are treated as having adjustable PA off.
            if (!audioInfoItem.Fields.Exists("DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA"))
            {
                return false;
            }

            // A stored value of 1 means enabled, and any other value counts as disabled.
            return (audioInfoItem.Fields["DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA"].ValueLong[1] == 1);
        }

        public virtual void OnPASpeakerDisabled(Iprovider provider, bool fromPaSpeakerMenu)
        {
            // Disabling from either source also turns adjustable PA off, on every tier type.
            SetAdjustablePA(provider, dsdbm_enable_t.DSDBM_DISABLED, fromPaSpeakerMenu);
            TierSupport.gobjLocalTier.ProgIO.OnPASpeakerDisabled(provider);
        }

        /// <summary>
        /// Disabling the PA volume item is always allowed, and so is enabling it while adjustable
        /// PA is on.
        /// </summary>
        public bool ValidateChangePAVolumeMenuState(Itier tier, bool newStateEnabled)
        {
            if (!newStateEnabled || IsAdjustablePAEnabled(tier.CurrentProvider))
            {
                return true;
            }

            // Tri-mode tiers get a message that includes the name of the audio services form.
            // Other tiers get a plain message asking to enable the PA speaker.
            string confirmMessage = CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) ?
                 string.Format(TerminalSupportSoftwareResources.Properties.Resources.EnablePASpeakerIsIndependentlyAdjustableToUseThisMenuItem, TerminalSupportSoftwareResources.Properties.Resources.FormName_usrctlAudioServicesTriModeMobile) :
                 TerminalSupportSoftwareResources.Properties.Resources.EnablePASpeakerToUseThisMenuItem;
            tier.Messenger.MsgBox(confirmMessage, MsgBoxStyle.Exclamation);
            return false;
        }

        public void FixSpeakerLabelOnBackwardsCompatibility(Iprovider destProvider)
        {
            // Collects the output pins whose label must read Speaker. If no condition below holds,
            // the list stays empty and no label changes.
            List<iogpio_sysLineId_t> pinsToCheck = new List<iogpio_sysLineId_t>();

            // add PA pin if PAActionEnabled
            if (TierSupport.gobjLocalTier.KeySettings.IsFunctionSetInRaw(destProvider, uicmpa_radioProgrammableActionType_t.UICMPA_RPA_PA_SPEAKER_STATUS_UPDATE_TOGGLE) ||
                TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(destProvider, uichwm_menuActionId_t.UICHWM_MA_PA_SPEAKER))
            {
                pinsToCheck.Add(iogpio_sysLineId_t.ION_GPIO_SYS_PIN_DIG_OUT_6);
                pinsToCheck.Add(iogpio_sysLineId_t.ION_GPIO_SYS_PIN_DCE);
            }

            // Uses the same field and index 1 check as IsAdjustablePAEnabled, applied to the
            // destination provider.
            IdbItem audioInfo = destProvider.Items[(int)dsdbm_items_head.DSDBM_AUDIO_INFO];
            if (audioInfo.Fields.Exists("DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA") &&
                audioInfo.Fields["DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA"].ValueLong[1] == 1)
            {
                pinsToCheck.Add(iogpio_sysLineId_t.ION_GPIO_SYS_PIN_DCE2);
                pinsToCheck.Add(iogpio_sysLineId_t.ION_GPIO_SYS_PIN_DIG_OUT_3);
                pinsToCheck.Add(iogpio_sysLineId_t.ION_GPIO_SYS_PIN_DIG_OUT_7);
            }

            IdbItem digitalIOConf = destProvider.Items[(int)dsdbm_items_head.DSDBM_DIGITAL_IO_CONF];
            IdbField lineIdField = digitalIOConf["DigitalIOOutputPinID"];
            IdbField labelField = digitalIOConf["DigitalIOOutputLabel"];
            // Selects digital IO records whose output pin is in the list and whose label is not
            // already Speaker. Records that are already correct are left untouched.
            IEnumerable<int> wrongRecords = from recordNumber in digitalIOConf.RecordNumbers
                                            let item = new
                                            {
                                                recordNumber,
                                                eventId = (iogpio_sysLineId_t)lineIdField.get_ValueLong(recordNumber)
                                            }
                                            where pinsToCheck.Contains(item.eventId) && labelField.get_ValueString(item.recordNumber) != NotTranslated.Speaker
                                            select item.recordNumber;

            // The query runs lazily as this loop enumerates it, so each record is checked just
            // before its label is set.
            foreach (int recordNumber in wrongRecords)
            {
                labelField.set_ValueString(recordNumber, NotTranslated.Speaker);
            }
        }
    }
}
