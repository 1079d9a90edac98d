using System;
using System.Collections.Generic;
using System.Linq;
using Tiers.T8200;
using Garteno.DataSchema;
using Types;
using XpaCore;
using XpaCore.CommonTier;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.Tx9400
{
    /// <summary>
    /// Tx9400 key settings on top of clsKeySettingsBase. They block two function actions outside
    /// alpha builds and tri-mode programming tiers, and apply the base class multiple-key rules.
    /// </summary>
    public class KeySettings : clsKeySettingsBase
    {
        /// <summary>
        /// Function actions rejected by ValidateFunctionKeys unless the build is alpha or the tier
        /// is tri-mode.
        /// </summary>
        private readonly pcapps_functionKey_t[] _unsupportedActions = new pcapps_functionKey_t[] { pcapps_functionKey_t.pcappsF_ENHANCED_VOICE_ALERT, pcapps_functionKey_t.pcappsF_TONES_MIC_VOICE_ALERT };

        /// <summary>
        /// List pf the function actions that are perm-free only
        /// </summary>
        protected override IEnumerable<pcapps_functionKey_t> UniqueFunctionKeyActions
        {
            get
            {
                // Returns a new two-element array on each read: trunked fallback and toggle GPS
                // reporting.
                return new pcapps_functionKey_t[] { pcapps_functionKey_t.pcappsF_TRUNKED_FALLBACK, pcapps_functionKey_t.pcappsF_TOGGLE_GPS_REPORTING };
            }
        }

        public bool ValidateFunctionKeys(Itier tier, string uiid, pcapps_functionKey_t value, int recordNumber)
        {
            // The unsupported-action block is skipped for alpha builds and tri-mode programming
            // tiers. Otherwise it shows the action's label in the warning and returns false.
            if (!tier.Messenger.IsAlphaBuild && !CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) && this._unsupportedActions.Contains(value))
            {
                string functionLabel = GetFunctionKeyLabel(tier.CurrentProvider, value);
                tier.Messenger.MsgBox(Resources.FunctionKeyActionNotCurrentlySupported, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, functionLabel);
                return false;
            }

            // Can prevent some actions being applied multiple times
            if (!ValidateMultipleKeyRules(tier.Messenger, tier.CurrentProvider, value, recordNumber))
                return false;

            return true;
        }

        protected override bool ValidateTierSpecificLeftSelectionKey(Itier tier, uichwm_convLskAccessMenu_t newValue)
        {
            // This tier adds no left selection key rule, so every value is accepted.
            return true;
        }
    }
}
