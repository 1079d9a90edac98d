/*
 * Validates and applies function-key action choices, and converts stored key settings to and from
 * raw action data. ValidateFunctionKeyAction handles the PA speaker toggle and emergency/duress
 * actions itself and passes every other value to the delegate tier's validator. Once a value is
 * stored, OnFunctionKeyActionValidated reads it back, lets the PA speaker handler react to the key
 * losing or gaining the toggle, and then calls the delegate's FieldValidated.
 * GetFKActionsFromVirtual expands one stored combo into an array of raw actions. GetHeadFnKeyCombo
 * and GetTorsoFnKeyCombo go the other way, inferring a combo from the raw actions found for press
 * and release events. The two Map methods translate a key's uiid between conventional/P25 and
 * trunked numbering.
 */
using System;
using Microsoft.VisualBasic;

using Types;
using XpaCore;
using Garteno.DataSchema;
using XpaCore.CommonTier;

namespace TxTriMode
{
	/// <summary>
	/// Inherits from Tx9400.clsKeySettings the helpers it calls without definition here, including
	/// IsFunctionAssignedToKey, IsConventionalOrP25FunctionKey, nullRawAction, the
	/// Get...ActionFromPointer readers, FunctionKeyUiids and the record-number mappers.
	/// </summary>
	public class FunctionKeySettings : Tx9400.clsKeySettings
	{
		/// <summary>
		/// Returns true when newValue may be stored for key uiid. A false return after a message
		/// box means the change is refused. Only the PA speaker toggle and emergency/duress get
		/// checks of their own here.
		/// </summary>
		public virtual bool ValidateFunctionKeyAction(Itier tier, Itier delegateTier, int newValue, string uiid, int recordNumber)
		{
     		switch (newValue)
			{
				case (int) pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE:
                    // The provider is asked before the new value is stored. If any key already
                    // holds the toggle, this request is refused with a warning and the PA speaker
                    // handler is never consulted.
                    if (IsFunctionAssignedToKey(tier.CurrentProvider, (pcapps_functionKey_t)newValue))
					{
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouCanNotAssignPaSpeakerStatusToggleToMoreThanOneFunctionKey, MsgBoxStyle.Exclamation);
						return false;
					}
					return TierSupport.gobjLocalTier.PASpeaker.ValidateEnablePASpeakerFunctionKey(tier, uiid);
				case (int) pcapps_functionKey_t.PCAPPS_FK_EMERGENCY_DURESS:
					// Keys outside the conventional/P25 set need emergency and duress enabled on
					// at least one network. Conventional/P25 keys instead need them on at least
					// one P25 trunked profile.
					if (!IsConventionalOrP25FunctionKey(uiid))
					{
						return TierSupport.gobjLocalTier.Emergency.ValidateEmergencyAndDuressAreEnabledOnAtLeastOneNetwork(tier);
					}
					return TierSupport.gobjLocalTier.Emergency.ValidateEmergencyAndDuressAreEnabledOnAtLeastOneP25TrunkedProfile(tier.CurrentProvider, tier.Messenger);
				default:
					// The int is boxed because ValidatingByUIID takes an object by ref. Anything
					// the validator writes back into vData is not read afterwards.
					Object vData = newValue;
					return delegateTier.Validator.ValidatingByUIID(uiid, ref vData, recordNumber);
			}
		}

		/// <summary>
		/// Reads the action just stored for uiid (the page's field, in its item's one record), then
		/// runs the shared handling with that action as the new one.
		/// </summary>
		public virtual void OnFunctionKeyActionValidated(Itier tier, Itier delegateTier, string uiid, int oldAction, int recordNumber)
		{
            int newAction = (int)tier.CurrentProvider.get_Field(uiid).get_ValueLong(DbValues.DEFAULT_PROFILE);
            OnFunctionKeyActionValidated(tier, delegateTier, uiid, oldAction, newAction, recordNumber);
        }

        /// <summary>
        /// Handles the old action before the new one. If a key goes from the PA speaker toggle to
        /// the same toggle, the handler first sees it disabled and then enabled, so the key ends up
        /// enabled. Actions other than the toggle cause no PA speaker calls.
        /// </summary>
        public void OnFunctionKeyActionValidated(Itier tier, Itier delegateTier, string uiid, int oldAction, int newAction, int recordNumber)
        {
            switch (oldAction)
            {
                case (int )pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE:
                    TierSupport.gobjLocalTier.PASpeaker.OnPASpeakerFunctionKeyDisabled(tier.CurrentProvider, uiid);
                    break;
            }

			switch (newAction)
			{
				case (int) pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE:
					TierSupport.gobjLocalTier.PASpeaker.OnPASpeakerFunctionKeyEnabled(tier.CurrentProvider, uiid);
					break;
			}
			// Runs for every pair of actions, after both PA speaker steps, and passes the old
			// action rather than the new one.
			delegateTier.Validator.FieldValidated(uiid, oldAction, recordNumber);
		}

		/// <summary>
		/// Returns FUNCTION_KEY_COMBOS raw actions for the combo stored in functionKeyField. Only
		/// hush, covert, emergency/duress, address book and call queue are expanded. Any other
		/// combo, including none, returns an array holding only null actions.
		/// </summary>
		public override FunctionKeyRawData[] GetFKActionsFromVirtual(Itier tier, Iprovider provider, IdbField functionKeyField, IdbField param1Field, IdbField param2Field,
		                                                             IdbItem annnunciatorsItem, int recordNumber, XpaCore.rdclcm_uiOpMode_t opMode)
		{
            FunctionKeyRawData[] data = new FunctionKeyRawData[DbValues.FUNCTION_KEY_COMBOS];
            int combo = functionKeyField.get_ValueLong(DbValues.DEFAULT_PROFILE);

            // Every slot is filled before the switch, so any slot a handler leaves alone holds a
            // null action rather than a null reference.
            for (int i = 0; i < DbValues.FUNCTION_KEY_COMBOS; i++)
			{
                data[i] = nullRawAction();
			}

            switch (combo)
			{
                case ((int)pcapps_functionKey_t.PCAPPS_FK_HUSH):
                    // The handlers get the array by value, not by ref, so they must write their
                    // results into its slots; the same array is returned.
                    TierSupport.gobjLocalTier.Hush.GetRawFunctionKeyActionForHush(functionKeyField, opMode, combo, data, this);
                    break;
                case ((int)pcapps_functionKey_t.PCAPPS_FK_COVERT):
                    TierSupport.gobjLocalTier.Covert.GetRawFunctionKeyActionForCovert(functionKeyField, opMode, combo, data, this);
                    break;
                case ((int)pcapps_functionKey_t.PCAPPS_FK_EMERGENCY_DURESS):
                    TierSupport.gobjLocalTier.Emergency.GetRawFunctionKeyActionForEmergencyDuress(functionKeyField, opMode, combo, data, this);
                    break;
                case ((int)pcapps_functionKey_t.PCAPPS_FK_ADDRESS_BOOK):
                    TierSupport.gobjLocalTier.AddressBook.GetRawFunctionKeyActionForAddressBook(functionKeyField, opMode, combo, data, this);
                    break;
                case ((int)pcapps_functionKey_t.PCAPPS_FK_CALL_QUEUE):
                    TierSupport.gobjLocalTier.CallQueue.GetRawFunctionKeyActionForCallQueue(functionKeyField, opMode, combo, data, this);
                    break;
            }
            return data;
        }


        /// <summary>
        /// Builds a combo from the head actions found at the short-press and up pointers. With no
        /// match it keeps the defaults: PCAPPS_FK_NONE, parameter text "0" and parameter 0.
        /// </summary>
        public override FunctionKeyComboData GetHeadFnKeyCombo(IdbItem functionKeyProxyItem, IdbItem programmableActionItem,
                                                               int shortPress, int longPress, int up, int down, 
                                                               int recordNumber, int mode)
        {
            FunctionKeyComboData data = new FunctionKeyComboData();
            data.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_NONE;
            // (0).ToString() gives "0", so a key with no combo still carries the text "0" rather
            // than null or empty.
            data.strParam1 = (0).ToString();
            data.lngParam2 = 0;

            FunctionKeyRawData functionKeyRecord = GetHeadActionFromPointer(functionKeyProxyItem, programmableActionItem, shortPress, mode);

            FunctionKeyRawData upKeyRecord = GetHeadActionFromPointer(functionKeyProxyItem, programmableActionItem, up, mode);

            switch (functionKeyRecord.headAction)
            {
                case uicmpa_uiProgrammableActionType_t.UICMPA_COVERT_MODE_ILLUMINATE:
                    data.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_COVERT;
                    break;
                case uicmpa_uiProgrammableActionType_t.UICMPA_ADDRESS_BOOK:
                    data.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_ADDRESS_BOOK;
                    break;
                case uicmpa_uiProgrammableActionType_t.UICMPA_CALL_QUEUE:
                    data.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_CALL_QUEUE;
                    break;
            }
            // Runs after the short-press switch, so a hush-off up action overrides it. A short
            // press of address book with hush-off on release yields PCAPPS_FK_HUSH, not
            // PCAPPS_FK_ADDRESS_BOOK.
            switch (upKeyRecord.headAction)
            {
                case uicmpa_uiProgrammableActionType_t.UICMPA_HUSH_BUTTON_OFF:
                    data.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_HUSH;
                    break;
            }

            return data;
        }


        /// <summary>
        /// Looks only at the action on the up pointer. An emergency/duress key-up action yields
        /// PCAPPS_FK_EMERGENCY_DURESS; anything else leaves the same defaults as the head version.
        /// </summary>
        public override FunctionKeyComboData GetTorsoFnKeyCombo(Itier tier, IdbPartition torsoPart, IdbItem headFnProxy, IdbItem torsoFnProxy,
                                                                int shortPress, int longPress, int up, int down,
                                                                int recordNumber, int mode)
        {
            FunctionKeyComboData data = new FunctionKeyComboData();
            data.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_NONE;
            data.strParam1 = (0).ToString();
            data.lngParam2 = 0;

            FunctionKeyRawData upKeyRecord = GetTorsoActionFromPointer(headFnProxy, torsoFnProxy, up, mode);

            // add emergency/duress if required
            switch (upKeyRecord.torsoAction)
            {
                case uicmpa_radioProgrammableActionType_t.UICMPA_EMERGENCY_DURESS_KEY_UP:
                    data.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_EMERGENCY_DURESS;
                    break;
            }

            return data;
        }

        /// <summary>
        /// The trunked key that stands for the same key as a conventional/P25 key: "FunctionKey2"
        /// gives "FunctionKey8".
        /// </summary>
        public string MapApcoToMptFunctionKeyUiid(string uiid)
        {
            // Key numbers and mapped record numbers count from 1, while FunctionKeyUiids is
            // indexed from 0, hence the minus one.
            return FunctionKeyUiids[MapConvOrP25ToMptOrDmrFunctionKeyRecord(GetFunctionKeyNumberByUiid(uiid)) - 1];
        }

        /// <summary>
        /// The conventional/P25 key that stands for the same key as a trunked key: "FunctionKey8"
        /// gives "FunctionKey2".
        /// </summary>
        public string MapMptToApcoFunctionKeyUiid(string uiid)
        {
            // Applies the same 1-based to 0-based step as MapApcoToMptFunctionKeyUiid, in the
            // reverse direction.
            return FunctionKeyUiids[MapMptOrDmrToConvOrP25FunctionKeyRecord(GetFunctionKeyNumberByUiid(uiid)) - 1];
        }
	}
}
