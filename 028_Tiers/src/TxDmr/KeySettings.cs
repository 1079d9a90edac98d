/*
 * Validates trunked key assignments: the left selection key, the scroll key and the programmable
 * function keys. Several checks depend on whether the zone/workgroup UI is on. They read that flag
 * either through the shared local tier support or from record 1 of the idle display behaviour
 * table. Options needing that UI are rejected with a warning. Making keypad lock the trunked left
 * selection key requires user confirmation and then clears the conventional key to unset. Function
 * key validation runs the delegate tier's UIID validator, the multiple-key rules and the
 * per-action checks in that order, stopping at the first failure.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
using XpaCore;
using CM = Garteno.DataSchema.Util;
using DSUt = Garteno.DataSchema.Util;
using MsgBoxResult = Microsoft.VisualBasic.MsgBoxResult;
using MsgBoxStyle = Microsoft.VisualBasic.MsgBoxStyle;
using TierSupport = Tiers.T8200.TxDmr.TierSupport;

using PR = TerminalSupportSoftwareResources.Properties.Resources;

namespace Tiers.TxDmr
{
    public class KeySettings : Tiers.T8200.clsKeySettingsBase
    {
        /// <summary>
        /// Supplies the MPT trunk ID, MPT mode group and DMR trunk ID actions; a new array is built
        /// on every read.
        /// </summary>
        protected override IEnumerable<pcapps_functionKey_t> UniqueFunctionKeyActions
        {
            get
            {
                return new[] { pcapps_functionKey_t.PCKY_FUNC_TRUNKID_MPT, pcapps_functionKey_t.PCKY_FUNC_MODE_GRP_MPT, pcapps_functionKey_t.PCKY_FUNC_DMRTRUNKID };
            }
        }

        /// <summary>
        /// Asks the shared local tier's key settings, rather than this instance, whether toggle
        /// scan already sits on an MPT or DMR trunked key.
        /// </summary>
        public bool IsScanningEnableableViaFunctionKey(Iprovider provider)
        {
           return TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(provider, pcapps_functionKey_t.PCKY_FUNC_TOGGLE_SCAN);
        }

        /// <summary>
        /// For this tier the conventional left selection key check reduces to the keypad lock rule
        /// alone.
        /// </summary>
        protected override bool ValidateTierSpecificLeftSelectionKey(Itier tier, uichwm_convLskAccessMenu_t newValue)
        {
            return ValidateLeftSelectionKeyForKeypadLock(tier, newValue);
        }

        /// <summary>
        /// Besides returning the verdict, this can write record 1 of the conventional LSK field to
        /// unset once the user answers Yes.
        /// </summary>
        public bool ValidateTrunkedLeftSelectionKey(Itier tier, uichwm_mptLskAccessMenu_t newValue)
        {
            string retVal;

            // With the workgroup UI off, the zone, workgroup and voting entries are refused. With
            // it on, only the explicit use-workgroup-unset entry is refused. UseWorkgroupUI is
            // queried a second time for the else branch.
            if (TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) == false)
            {
                if (LeftSelectorItemsRequiringUseWorkgroupUI.Contains(newValue))
                {
                    tier.Messenger.MsgBox(PR.UseWorkgroupUiRequiredForLsk, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            else if (TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) == true)
            {
                if (newValue == uichwm_mptLskAccessMenu_t.PM_QUICK_ACCESS_USE_WORKGROUP_UNSET)
                {
                    tier.Messenger.MsgBox(PR.UseWorkgroupUiRequiredUnsetForLsk, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            
            // Keypad lock first needs ValidateLSKSetToKeypadLock to pass, then a Yes from the
            // user, so the conventional mode gives up keypad lock.
            if (newValue == uichwm_mptLskAccessMenu_t.PM_QUICK_ACCESS_KEYPAD_LOCK)
            {
                if (TierSupport.gobjLocalTier.KeySettings.ValidateLSKSetToKeypadLock(tier) == false)
                {
                    //Prevent from adding new left selection key until current one is unassigned
                    return false;
                }


                retVal = string.Format(PR.ThisWillForceOtherModeToUseLeftSelectionKeyForKeypadLock, Environment.NewLine);
                if (tier.Messenger.MsgBox(retVal, MsgBoxStyle.Information | MsgBoxStyle.YesNo) == MsgBoxResult.No)
                {
                    return false;
                }
                else
                {
                    tier.CurrentProvider.get_Field("DSDBM_CONV_LSK_ACCESS_MENU").set_ValueLong(1, (int) uichwm_convLskAccessMenu_t.PM_CONV_LSK_ACCESS_LEFT_KEY_UNSET);
                }
            }


            // Reads the trunked left selection key that is already stored, not newValue. If it is
            // currently keypad lock, the conventional key is cleared to unset once the user
            // confirms.
            if (tier.CurrentProvider.get_Field("DSDBM_MPT_LSK_ACCESS_MENU").get_ValueLong(1) == (int) uichwm_mptLskAccessMenu_t.PM_QUICK_ACCESS_KEYPAD_LOCK)
            {
                //Force the other one to unassignment
                retVal = string.Format(PR.ThisWillForceOtherLskToBeUnassigned, Environment.NewLine);
                // Answering No rejects newValue even though it is the stored trunked key that
                // triggered this prompt.
                if (tier.Messenger.MsgBox(retVal, MsgBoxStyle.Information | MsgBoxStyle.YesNo) == MsgBoxResult.No)
                {
                    return false;
                }
                else
                {
                    tier.CurrentProvider.get_Field("DSDBM_CONV_LSK_ACCESS_MENU").set_ValueLong(1, (int) uichwm_convLskAccessMenu_t.PM_CONV_LSK_ACCESS_LEFT_KEY_UNSET);
                }
            }
            // Reached only when every check passed and every prompt shown was answered Yes.
            return true;
        }

        /// <summary>
        /// Scroll-key entries that ValidateScrollKey refuses while the workgroup UI is off.
        /// </summary>
        public IEnumerable<uichwm_mptQuickAccessMenu_t> QuickAccessMenuItemsRequiringUseWorkgroupUI
        {
            get
            {
                return new[]
                {
                    uichwm_mptQuickAccessMenu_t.PM_QUICK_ACCESS_MPT_ZONE,
                    uichwm_mptQuickAccessMenu_t.PM_QUICK_ACCESS_MPT_WORKGROUP,
                    uichwm_mptQuickAccessMenu_t.PM_QUICK_ACCESS_MPT_NEXT_ZONE,
                    uichwm_mptQuickAccessMenu_t.PM_QUICK_ACCESS_MPT_PREVIOUS_ZONE,
                    uichwm_mptQuickAccessMenu_t.PM_QUICK_ACCESS_MPT_FAVOURITE_ZONE
                };
            }
        }

        /// <summary>
        /// Any scroll key passes with the workgroup UI on. Otherwise, listed entries such as
        /// MPT_NEXT_ZONE are refused with a warning.
        /// </summary>
        public bool ValidateScrollKey(Itier tier, uichwm_mptQuickAccessMenu_t scrollKey)
        {
            if (TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider))
                return true;

            if (QuickAccessMenuItemsRequiringUseWorkgroupUI.Contains(scrollKey))
            {
                tier.Messenger.MsgBox(PR.UseWorkgroupUiRequiredForScrollKey, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Left selection key entries that ValidateTrunkedLeftSelectionKey refuses while the
        /// workgroup UI is off.
        /// </summary>
        public IEnumerable<uichwm_mptLskAccessMenu_t> LeftSelectorItemsRequiringUseWorkgroupUI
        {
            get
            {
                return new[]
                {
                    uichwm_mptLskAccessMenu_t.PM_QUICK_ACCESS_MPT_ZONE,
                    uichwm_mptLskAccessMenu_t.PM_QUICK_ACCESS_MPT_WORKGROUP,
                    uichwm_mptLskAccessMenu_t.PM_QUICK_ACCESS_VOTING
                };
            }
        }

        /// <summary>
        /// Each step returns false at once, so later checks and their message boxes are skipped
        /// after the first failure.
        /// </summary>
        public bool ValidateFunctionKeys(Itier tier, Itier delegateTier, string uiid, pcapps_functionKey_t newValue, int recordNumber)
        {
            // Boxed because ValidatingByUIID takes the value by ref as object.
            object objNewValue = newValue;

            if (delegateTier.Validator.ValidatingByUIID(uiid, ref objNewValue, recordNumber) == false)
            {
                //Validation failed - exit with current value and do not perform refresh
                return false;
            }

            if ((ValidateMultipleKeyRules(tier.Messenger, tier.CurrentProvider, newValue, recordNumber) == false))
            {
                return false;
            }

            if ((ValidateFunctionKey(tier, newValue, recordNumber) == false))
            {
                return false;
            }

            return true;
        }

        public bool ValidateFunctionKey(Itier tier, pcapps_functionKey_t newActionId, int recordNumber)
        {
            // The action's label is fetched first so the DMR trunk ID branch can pass it to the
            // auto/manual mode check.
            string retVal = GetFunctionKeyLabel(tier.CurrentProvider, newActionId);

            Torso torso = ProviderExtensions.Torso(tier.CurrentProvider);

            // Read directly from record 1 of the idle display behaviour table, the same flag the
            // Gps rules use.
            bool bInWorkgroupMode = torso.DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR[1].DSDBM_MPT_USE_ZONE_WORKGROUP_UI.ToBool();

            if (newActionId == pcapps_functionKey_t.PCKY_FUNC_TOGGLE_SCAN)
            {
                if (!bInWorkgroupMode)
                {
                    tier.Messenger.MsgBox(PR.UseWorkgroupUiRequiredForFunctionKeyOption, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            if (newActionId == pcapps_functionKey_t.PCKY_FUNC_DMRTRUNKID)
            {
                if (TierSupport.gobjLocalTier.AutoManualMode.ValidateFunctionKey(tier.CurrentProvider, tier.Messenger, retVal) == false)
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Keypad lock is cleared from head key settings for every provider; direct AM and external
        /// speaker are cleared only for portables.
        /// </summary>
        public virtual void BackwardsCompatibilityClearUnsupportedFunctionKeyActions(Iprovider provider)
        {
            RemoveActionFromHeadKeySettings(provider, uicmpa_uiProgrammableActionType_t.PCKY_FUNC_KEYPAD_LOCK);

            //Head programming only - when radio programming is backwards compatible to Tx, these should only be cleared during head programming
            if (CommonGlobals.IsPortable(provider))
            {
                RemoveActionFromHeadKeySettings(provider, uicmpa_uiProgrammableActionType_t.PCKY_FUNC_DIRECT_AM);
                RemoveActionFromTorsoKeySettings(provider, uicmpa_radioProgrammableActionType_t.PCKY_FUNC_EXT_SPEAKER);
            }
        }
    }

}
