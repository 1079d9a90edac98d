/*
 * Validates enable/disable changes to menu items for the Mpt and Apco menus, applies accepted
 * changes, and adds menu entries during database upgrades. Each validation or apply path first
 * resolves the item's menu action from the provider for uiid and recordNumber. The validation pair
 * refuses mobile-only actions on non-mobile tiers. It then sends PA speaker and PA volume changes
 * to the PA speaker handler and passes everything else to the delegate tier's validator. The two
 * "validated" methods take the newly applied state to be the opposite of oldValue, and only the PA
 * speaker select item notifies the PA speaker handler. The upgrade methods add submenu items
 * through the inherited AddSubMenuItem.
 */
using System;
using System.Linq;
using Microsoft.VisualBasic;

using Types;
using XpaCore;
using Garteno.DataSchema;
using XpaCore.CommonTier;

namespace TxTriMode
{
	public class Menu : Tx9400.clsMenu
	{
		/// <summary>
		/// Both validation methods refuse these actions on a non-mobile tier. The auto PA speaker
		/// item has no case of its own, so on a mobile tier it falls through to the delegate
		/// validator.
		/// </summary>
		uichwm_menuActionId_t[] mobileOnlyItems = new uichwm_menuActionId_t[] {
                                                  uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PA_SPEAKER_SELECT,
                                                  uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PA_VOLUME_SELECT,
                                                  uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_AUTO_PA_SPEAKER_SELECT};

		public bool ValidateMptMenuItemStateChange(Itier tier, Itier delegateTier, string uiid, int recordNumber, dsdbm_enable_t newValue)
		{
			uichwm_menuActionId_t actionId = GetActionId(tier.CurrentProvider, uiid, recordNumber);   

			// This check comes before the switch. A mobile-only item on a non-mobile tier is
			// therefore refused with a message, and neither the PA speaker handler nor the
			// delegate is consulted.
			if (!CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName) && mobileOnlyItems.Contains(actionId))
			{
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.MobileOnlyMenuSelectedForPortable, MsgBoxStyle.Exclamation);
				return false;
			}

			switch (actionId)
			{
				case uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PA_SPEAKER_SELECT:
					return TierSupport.gobjLocalTier.PASpeaker.ValidateChangePASpeakerMptMenuState(tier, newValue);
				case uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PA_VOLUME_SELECT:
					return TierSupport.gobjLocalTier.PASpeaker.ValidateChangePAVolumeMenuState(tier, newValue);
				default:
					Object vData = newValue;
					return delegateTier.Validator.ValidatingByUIID(uiid, ref vData, recordNumber);
			}
		}

		/// <summary>
		/// Matches the Mpt version except that PA speaker select goes to the Apco check. PA volume
		/// uses the same check in both.
		/// </summary>
		public bool ValidateApcoMenuItemStateChange(Itier tier, Itier delegateTier, string uiid, int recordNumber, dsdbm_enable_t newValue)
		{
			uichwm_menuActionId_t actionId = GetActionId(tier.CurrentProvider, uiid, recordNumber);   

			if (!CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName) && mobileOnlyItems.Contains(actionId))
			{
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.MobileOnlyMenuSelectedForPortable, MsgBoxStyle.Exclamation);
				return false;
			}

			switch (actionId)
			{
				case uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PA_SPEAKER_SELECT:
					return TierSupport.gobjLocalTier.PASpeaker.ValidateChangePASpeakerApcoMenuState(tier, newValue);
				case uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PA_VOLUME_SELECT:
					return TierSupport.gobjLocalTier.PASpeaker.ValidateChangePAVolumeMenuState(tier, newValue);
				default:
					Object vData = newValue;
					return delegateTier.Validator.ValidatingByUIID(uiid, ref vData, recordNumber);
			}
		}
		public void OnMptMenuItemStateValidated(Itier tier, Itier delegateTier, string uiid, int recordNumber, dsdbm_enable_t oldValue)
		{
			uichwm_menuActionId_t actionId = GetActionId(tier.CurrentProvider, uiid, recordNumber);
			// The state just applied is derived from the old one: DSDBM_DISABLED gives
			// DSDBM_ENABLED, and any other old value gives DSDBM_DISABLED.
			dsdbm_enable_t enableOrDisable = (oldValue == dsdbm_enable_t.DSDBM_DISABLED) ? dsdbm_enable_t.DSDBM_ENABLED : dsdbm_enable_t.DSDBM_DISABLED;

			switch (actionId)
			{
				case uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PA_SPEAKER_SELECT:
					TierSupport.gobjLocalTier.PASpeaker.OnPASpeakerMptMenuValidated(tier.CurrentProvider, enableOrDisable);
					break;
				default:
					// Items other than PA speaker select pass oldValue itself, not the derived
					// state, to ValidatingByUIID, and the returned bool is discarded.
					Object vData = oldValue;
					delegateTier.Validator.ValidatingByUIID(uiid, ref vData, recordNumber);
					break;
			}

		}

		/// <summary>
		/// Apco counterpart of OnMptMenuItemStateValidated; the two differ only in which PA speaker
		/// notification they call.
		/// </summary>
		public void OnApcoMenuItemStateValidated(Itier tier, Itier delegateTier, string uiid, int recordNumber, dsdbm_enable_t oldValue)
		{
			uichwm_menuActionId_t actionId = GetActionId(tier.CurrentProvider, uiid, recordNumber);
			dsdbm_enable_t enableOrDisable = (oldValue == dsdbm_enable_t.DSDBM_DISABLED) ? dsdbm_enable_t.DSDBM_ENABLED : dsdbm_enable_t.DSDBM_DISABLED;

			switch (actionId)
			{
				case uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PA_SPEAKER_SELECT:
					TierSupport.gobjLocalTier.PASpeaker.OnPASpeakerApcoMenuValidated(tier.CurrentProvider, enableOrDisable);
					break;
				default:
					Object vData = oldValue;
					delegateTier.Validator.ValidatingByUIID(uiid, ref vData, recordNumber);
					break;
			}
		}

        /// <summary>
        /// Makes two AddSubMenuItem calls on destProvider, both keyed on the APCO scan action with
        /// the text "Standard". One carries the address book short-group label and the other the
        /// call queue short-group label.
        /// </summary>
        public void UpdateMenuDb19To20(Iprovider destProvider)
        {
            AddSubMenuItem(destProvider, uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PROGRAMMABLE_KEYS_ADDRESS_BOOK_ASSIGNMENT, uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_APCO_SCAN,
                           "Standard", uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_APCO_SCAN, uichwm_menuLabelId_t.UICMPA_LABELS_MENU_ADDRESS_BOOK_SHORT_GROUP);
            AddSubMenuItem(destProvider, uichwm_menuActionId_t.UICMPA_ACTIONS_EXIT_MENU, uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_APCO_SCAN,
                           "Standard", uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_APCO_SCAN, uichwm_menuLabelId_t.UICMPA_LABELS_MENU_CALL_QUEUE_SHORT_GROUP);
        }

        /// <summary>
        /// Virtual, so a derived menu can change what this upgrade step adds. Here it makes one
        /// AddSubMenuItem call with the text "State" and the priority channel label.
        /// </summary>
        public virtual void UpdateMenuDb22To23(Iprovider destProvider)
        {
            AddSubMenuItem(destProvider, uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PROGRAMMABLE_KEYS_ADDRESS_BOOK_ASSIGNMENT, uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_APCO_TALKAROUND,
                           "State", uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PRIORITY_CHANNEL_ADDRESS_BOOK_ASSIGNMENT, uichwm_menuLabelId_t.UICMPA_LABELS_MENU_PRIORITY_CHANNEL);
        }
    }
}
