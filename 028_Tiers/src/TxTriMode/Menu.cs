/*
 * Adds tri-mode menu entries to a destination provider's menu data. Each method adds a fixed set
 * of items through AddSubMenuItem or AddSiblingMenuItem from the Tx9400 menu base, and calls
 * nothing else.
 */
using System.Windows.Forms;
using Garteno.DataSchema;
using Types;
using XpaCore.CommonTier;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.TxTriMode
{
    public class Menu: Tx9400.Menu
    {
        /// <summary>
        /// Adds the P25 confirmed call sequence mode item, with the text Standard, under two
        /// parents: radio settings and confirmed call. The two calls differ only in the parent
        /// action and the label ID.
        /// </summary>
        public void UpdateMenuDb19To20(Iprovider destProvider)
        {
            AddSubMenuItem(destProvider, uichwm_menuActionId_t.MITEMACTION_RADIO_SETTINGS,
                uichwm_menuActionId_t.MITEMACTION_SET_P25_CONFIRMED_CALL_SEQUENCE_MODE, "Standard",
                uichwm_menuActionId_t.MITEMACTION_SET_P25_CONFIRMED_CALL_SEQUENCE_MODE, uichwm_menuLabelId_t.MITEMLABEL_STANDARD2);

            AddSubMenuItem(destProvider, uichwm_menuActionId_t.MITEMACTION_CONFIRMED_CALL,
                uichwm_menuActionId_t.MITEMACTION_SET_P25_CONFIRMED_CALL_SEQUENCE_MODE, "Standard",
                uichwm_menuActionId_t.MITEMACTION_SET_P25_CONFIRMED_CALL_SEQUENCE_MODE, uichwm_menuLabelId_t.MITEMLABEL_STANDARD3);

        }

        /// <summary>
        /// Unlike the calls above, the item's own action ID (set CCH emergency confirmed call
        /// sequence mode) differs from the action passed after the State text, which is the toggle
        /// action.
        /// </summary>
        public virtual void UpdateMenuDb22To23(Iprovider destProvider)
        {
            AddSubMenuItem(destProvider, uichwm_menuActionId_t.MITEMACTION_RADIO_SETTINGS, uichwm_menuActionId_t.MITEMACTION_SET_CCH_EMER_CONFIRMED_CALL_SEQUENCE_MODE,
                "State", uichwm_menuActionId_t.MITEMACTION_TOGGLE_CCH_EMERGENCY_CONFIRMED_CALL_SEQUENCE_MODE, 
                uichwm_menuLabelId_t.MITEMLABEL_CCH_EMERGENCY_CONFIRMED_CALL_SEQUENCE_MODE);
        }

        /// <summary>
        /// Both items are added relative to key settings under radio settings, voice key first and
        /// then data key, each with its own action and label.
        /// </summary>
        public virtual void UpdateMenuDb43To44(Iprovider destProvider)
        {
            // New LSK menu items
            AddSiblingMenuItem(destProvider, uichwm_menuActionId_t.MITEMACTION_RADIO_SETTINGS, uichwm_menuActionId_t.MITEMACTION_KEY_SETTINGS,
                ("Set voice key"), uichwm_menuActionId_t.MITEMACTION_SET_VOICE_CONVENTIONAL_LSK_ACCESS_MODE,
                uichwm_menuLabelId_t.MITEMLABEL_SET_VOICE_CONVEN_LSK_ACCESS);
            AddSiblingMenuItem(destProvider, uichwm_menuActionId_t.MITEMACTION_RADIO_SETTINGS, uichwm_menuActionId_t.MITEMACTION_KEY_SETTINGS,
                ("Set data key"), uichwm_menuActionId_t.MITEMACTION_SET_DATA_CONVENTIONAL_LSK_ACCESS_MODE,
                uichwm_menuLabelId_t.MITEMLABEL_SET_DATA_CONVEN_LSK_ACCESS);
        }
    }
}
