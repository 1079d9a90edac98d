using Types;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic;

namespace Tiers.Tx9100
{
    /// <summary>
    /// Handling of the internal options audio setting
    /// </summary>
    internal class Audio
    {
        /// <summary>
        /// Only TM9000 is affected, and only when the option is not already on, so the message
        /// appears only when the value actually changes.
        /// </summary>
        public void ForceInternalOptionsAudioIfRequired(Itier tier)
        {
            // access the internal options audio selection
            Iprovider provider = tier.CurrentProvider;
            IdbField fieldForceInternalOptionsAudioToVariableLevel = provider.Items[(int)item_list.RADIO_OUTPUT_ITEM].Fields["DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL"];

            if (tier.CurrentTierInfo.TierName == "TM9000" && fieldForceInternalOptionsAudioToVariableLevel.ValueLong != 1)
            {
                // the PA speaker requires internal options audio
                if (TierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(tier.CurrentProvider))
                {
                    // Changes the user's configuration in place before telling them.
                    fieldForceInternalOptionsAudioToVariableLevel.ValueLong = 1;
                    tier.Messenger.MsgBox(Resources.InternalOptionsAudioForcedOn, MsgBoxStyle.Information);
                }
            }
        }

        /// <summary>
        /// Enables internal options audio if the conventional audio switch is assigned to a key
        /// or enabled on the menu.
        /// </summary>
        /// <param name="objDestProvider"></param>
        public void EnableInternalOptionsAudioOnBackwardsCompatibility(Iprovider objDestProvider)
        {
            // if the conventional audio switch is set on a key or on the menu, then enable internal options audio
            if (TierSupport.gobjLocalTier.KeySettings.IsFunctionSetInRaw(objDestProvider, uicmpa_radioProgrammableActionType_t.uicmpa_FUNCTION_CONVENTIONAL_AUDIO_SWITCH)
                || TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(objDestProvider, uichwm_menuActionId_t.uichwm_MENU_AUDIO_SWITCH_CONVENTIONAL))
            {
                // Checks the raw data of the destination provider; the option is only ever
                // switched on here, never off.
                objDestProvider.Items[(int)item_list.RADIO_OUTPUT_ITEM].Fields["DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL"].ValueLong = 1;
            }
        }
    }
}
