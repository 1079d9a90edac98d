using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using ComVectorLib1;
using Garteno.DataSchema;
using Garteno.Utilities.ErrorHandling;
using TerminalSupportSoftwareResources.Properties;
using Tiers.Types;
using Microsoft.VisualBasic;
using XpaCore;
using XpaCore.CommonTier;
using TorsoDB = Garteno.DataSchema.Torso.Torso;
using TorsoFnKeysDB = Garteno.DataSchema.Torso.DSDBM_FN_KEY;
using TorsoFnKeysUI = Garteno.DataSchema.Torso.DSDBM_FUNCTION_KEYS_UI;
using TorsoFunctionKeysUIRow = Garteno.DataSchema.Torso.DSDBM_FUNCTION_KEYS_UIRow;
using TorsoProgrammableActions = Garteno.DataSchema.Torso.DSDBM_TORSO_PROXY_ACTION;
using TorsoCustomLabelEnablesRow = Garteno.DataSchema.Torso.DSDBM_FN_KEYRow;
using HeadDB = Garteno.DataSchema.Head.Head;
using HeadFnKeysUI = Garteno.DataSchema.Head.DSDBM_UI_FK_PROXY_ASSOCIATION;
using HeadProgrammableActions = Garteno.DataSchema.Head.DSDBM_PROGRAMMABLE_ACTION;

namespace Tiers.T8200
{
	public abstract class clsKeySettingsBase : FunctionKeys
	{
		#region Constants
		internal const string LabelSeparator = " / ";
		#endregion

		#region Abstract members
		protected abstract IEnumerable<pcapps_functionKey_t> UniqueFunctionKeyActions { get; }

		protected abstract bool ValidateTierSpecificLeftSelectionKey(Itier tier, uichwm_convLskAccessMenu_t newValue);
		#endregion

		#region Public methods
		public virtual void OnPostReadProcessing(Itier tier)
		{
			GenerateFunctionKeysFromHeadAndTorso(tier, true);

			var provider = tier.CurrentProvider;
			var torsoFnKeys = provider.Torso().DSDBM_FN_KEY;
			if (torsoFnKeys.DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION != null)
			{
				int customDurationRecord = torsoFnKeys.DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION.FindLong(1);
				if (customDurationRecord != -1)
				{
					var torsoUI = provider.Torso().DSDBM_FUNCTION_KEYS_UI;
					torsoUI[1].DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION = dsdbm_enable_t.dsdbm_enable_enabled;
					torsoUI[1].DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION = torsoFnKeys[customDurationRecord].DSDBM_FN_KEY_CUSTOM_PRESS_DURATION;
				}
			}
		}

		/// <summary>
		/// Builds the virtual function key item from the head and torso function key data.
		/// </summary>
		private void GenerateFunctionKeysFromHeadAndTorso(Itier tier, bool clearVirtualItem = true)
		{
			var objProvider = tier.CurrentProvider;
			var torsoDB = objProvider.Torso();
			var torsoUI = torsoDB.DSDBM_FUNCTION_KEYS_UI;
			var torsoFnKeys = torsoDB.DSDBM_FN_KEY;

			if (clearVirtualItem)
			{
				torsoUI.EmptyItem();
			}

			foreach (var torsoFnKey in torsoFnKeys)
			{
				if (clearVirtualItem)
				{
					torsoUI.Add();
				}

				var mode = torsoFnKey.DSDBM_FN_KEY_OP_MODE;

				//Set changer references
				var keyPressRef = torsoFnKey.DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF + 1;
				var longPressRef = torsoFnKey.DSDBM_FN_KEY_LONG_PRESS_PROXY_REF + 1;
				var upRef = torsoFnKey.DSDBM_FN_KEY_UP_PROXY_REF + 1;
				var downRef = torsoFnKey.DSDBM_FN_KEY_DOWN_PROXY_REF + 1;

				var virtualItemRow = torsoUI[torsoFnKey.RecordNumber];
				virtualItemRow.DSDBM_KEY_TYPE = mode;
				virtualItemRow.DSDBM_KEY_ID = torsoFnKey.DSDBM_FN_KEY_ID;

				//Unless all references are null (these fkeys can only be short press) get the function key combo
				if (!((keyPressRef == 1) & (longPressRef == 1) & (upRef == 1) & (downRef == 1)))
				{
					GetFunctionKeyCombo(tier, keyPressRef, longPressRef, upRef, downRef, torsoFnKey.RecordNumber, mode);
				}
			}
		}

		/// <summary>
		/// adjusts all parameters. radio related stuff must conform to torso because that's where radioops reads functionkey actions from!
		/// </summary>
		private void SetActionParameters(Itier tier, uicmpa_radioProgrammableActionType_t action, uicmpa_radioProgrammableActionType_t upAction, int param1, int param2, Action<string> setParam1, Action<int> setParam2, int recordNumber)
		{
			var dbPartition = tier.CurrentProvider.TorsoPartition;

			switch (action)
			{
				case uicmpa_radioProgrammableActionType_t.uicmpaConventionalOrP25Channel:
					// param1 is a zero-based record in the channel block table, so 1 is added to
					// reach the one-based ValueLong index. For example, param1 = 0 reads record 1.
					setParam1(Convert.ToString(dbPartition.Items[7].Fields["CibChannelBlockRec"].ValueLong[param1 + 1]));
					setParam2(dbPartition.Items[7].Fields["DSDBM_CIB_CHANNEL_NUMBER"].ValueLong[param1 + 1]);
					break;
				case uicmpa_radioProgrammableActionType_t.uicmpaFlexiscan:
					var zoneId = Convert.ToString(dbPartition.Items[16].Fields["ZoneId"].ValueLong[param1 + 1]);
					setParam1(zoneId);
					var groupNumber = dbPartition.Items[16].Fields["DSDBM_GROUP_GROUP_NUMBER"].ValueLong[param1 + 1];
					setParam2(groupNumber);
					// A group that is part of in-zone scanning is shown as the InZone label with
					// group 0. SetParametersInRaw turns that label back into a record through
					// GetInZoneScanGroup.
					if (TierSupport.gobjLocalTier.ScanGroups.IsGroupInZoneScanning(tier, 16, Convert.ToInt32(zoneId), groupNumber))
					{
						setParam1(Resources.InZone);
						setParam2(0);
					}
					break;
				case uicmpa_radioProgrammableActionType_t.uicmpaNoneStealthDeactivate:
					switch (param1)
					{
						case 0:
							setParam1("Non Stealth");
							break;
						case 1:
							setParam1("Stealth");
							break;
						case 2:
							setParam1("Deactivate");
							break;
					}
					//setting this to the record number - 1 because front of house expects this as a record.
					setParam2(recordNumber - 1);
					break;
				case uicmpa_radioProgrammableActionType_t.uicmpaNoneStealthChannelOrTalkgroupOrGroupScanGroup:
					// param1 is zero-based and shown one-based, so param1 = 0 displays as "Preset
					// 1". GetParamIdFromString with cvBase0 reverses this.
					setParam1(String.Format("Preset {0}", param1 + 1));
					//See above
					setParam2(recordNumber - 1);
					break;
				case uicmpa_radioProgrammableActionType_t.uicmpaConventionalSecureOrClear:
					// Unlike the Preset cases, this value is shown without an offset and is read
					// back with cvBase1, so the number round-trips unchanged.
					setParam1(String.Format("Sequence {0}", param1));
					break;
				case uicmpa_radioProgrammableActionType_t.uicmpaNoneStealthChannelOrZoneChannel:
				case uicmpa_radioProgrammableActionType_t.uicmpaNoneStealthGroup:
					setParam1(String.Format("Preset {0}", param1 + 1));
					break;
				case uicmpa_radioProgrammableActionType_t.uicmpaMPTGroup:
				case uicmpa_radioProgrammableActionType_t.uicmpaMPTTrunkedScanGroup:
				case uicmpa_radioProgrammableActionType_t.uicmpaDMRTrunkedScanGroup:
				case uicmpa_radioProgrammableActionType_t.uicmpaMPTGroupOrTrunkedScanGroup:
				case uicmpa_radioProgrammableActionType_t.uicmpaDMRGroupOrTrunkedScanGroup:
				case uicmpa_radioProgrammableActionType_t.uicmpaDMRGroup:
					//do nothing. Parameter 2 here is the "type" 
					break;
				case uicmpa_radioProgrammableActionType_t.uicmpaDataMessaging:
					//Do Nothing - No Parameters
					break;
				case uicmpa_radioProgrammableActionType_t.uicmpaMPTNetwork:
					break;
				case uicmpa_radioProgrammableActionType_t.uicmpaDMRTrunkedNetwork:
					break;
				case uicmpa_radioProgrammableActionType_t.uicmpaPresetSelect:
					// Preset param1 is a zero-based index into the global preset name table, so 1
					// is added to read the one-based name record.
					setParam1(dbPartition.Items[80].Fields["DSDBM_GLOBAL_PRESET_NAME"].get_ValueString(param1 + 1));
					break;
			}
		}

		/// <summary>
		/// The head (UI) table is tried first. The torso table is used only when the head lookup
		/// yields nullAction, which happens when the proxy type is not 2 or no matching head action
		/// row is found.
		/// </summary>
		private FunctionKeyRawData GetActionFromPointers(Iprovider provider, int record, rdclcm_uiOpMode_t mode, FnKeyActions actionType)
		{
			var torsoDB = provider.Torso();
			var headDB = provider.Head();

			var uiTab = headDB.DSDBM_UI_FK_PROXY_ASSOCIATION;
			var headTab = headDB.DSDBM_PROGRAMMABLE_ACTION;

			var headData = GetHeadActionFromPointer(uiTab.DbItem, headTab.DbItem, record, mode, actionType);
			if (headData.actionType != rdclcm_proxyActionType_t.nullAction)
			{
				return headData;
			}

			var torsoTab = torsoDB.DSDBM_TORSO_PROXY_ACTION;
			return GetTorsoActionFromPointer(uiTab.DbItem, torsoTab.DbItem, record, mode, actionType);
		}

		public void GetFunctionKeyCombo(Itier tier, int shortPress, int longPress, int up, int down, int rec, rdclcm_uiOpMode_t mode)
		{
			var torsoDB = tier.CurrentProvider.Torso();
			var functionkeyVirtualRow = torsoDB.DSDBM_FUNCTION_KEYS_UI[rec];

			var headDB = tier.CurrentProvider.Head();
			var headFnProxy = headDB.DSDBM_UI.DbItem;

			var keyAction = GetActionFromPointers(tier.CurrentProvider, shortPress, mode, FnKeyActions.KeyPress);
			var lpAction = GetActionFromPointers(tier.CurrentProvider, longPress, mode, FnKeyActions.LongPress);
			var upAction = GetActionFromPointers(tier.CurrentProvider, up, mode, FnKeyActions.Up);

			HandleCustomLabel(headFnProxy, keyAction);
			HandleCustomLabel(headFnProxy, lpAction);
			HandleCustomLabel(headFnProxy, upAction);

			// An up/down pair is shown as a single primary action. When the up action maps to
			// something other than none, it replaces the short-press action in the primary column.
			functionkeyVirtualRow.DSDBM_PRIMARY_ACTION = upAction.GetVirtualAction() != pcapps_functionKey_t.none 
				? upAction.GetVirtualAction() 
				: keyAction.GetVirtualAction();
			functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION = lpAction.GetVirtualAction();

			// The raw up action's torso action is passed in, but SetActionParameters never reads
			// it. Only the key's own action and params decide the result.
			SetActionParameters(tier, keyAction.torsoAction, upAction.torsoAction, keyAction.param1, keyAction.param2,
				(param1) => functionkeyVirtualRow.DSDBM_PRIMARY_ACTION_PARAMETER_1 = param1,
				(param2) => functionkeyVirtualRow.DSDBM_PRIMARY_ACTION_PARAMETER_2 = param2,
				rec);
			SetActionParameters(tier, lpAction.torsoAction, upAction.torsoAction, lpAction.param1, lpAction.param2,
				(param1) => functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION_PARAMETER_1 = param1,
				(param2) => functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION_PARAMETER_2 = param2,
				rec);
		}

		//we need to worry if certain functions are using custom labels but have not saved them, as it would result in a save call returning false but still showing raised date changes (if both setings are set to custom label by default then it is ok!)
		private void HandleCustomLabel(IdbItem uiItem, FunctionKeyRawData data)
		{
			string fieldName;
			// Actions without an entry in CustomLabelPairs have no UI label field and are skipped
			// even when flagged custom.
			if (data.IsCustomLabel && CustomLabelPairs.TryGetValue(data.GetVirtualAction(), out fieldName))
			{
				uiItem[fieldName].ValueString[1] = data.Label;
			}
		}

		/// <summary>
		/// Gets the "Down" action given the "Up" action passed in.
		/// </summary>
		/// <param name="upAction">The "Up" action.</param>
		/// <returns>The "Down" action given the "Up" action.</returns>
		private uicmpa_uiProgrammableActionType_t GetDownAction(uicmpa_uiProgrammableActionType_t upAction)
		{
			switch (upAction)
			{
				case uicmpa_uiProgrammableActionType_t.uicmpaZoneAndGroupScanSelectionFlyout:
					return uicmpa_uiProgrammableActionType_t.uicmpaFlexiscanFlyout;
				case uicmpa_uiProgrammableActionType_t.uicmpaNull:
					//Incase a stale int is passing in which is 0.
					return uicmpa_uiProgrammableActionType_t.uicmpaNull;
				default:
					throw new ArgumentOutOfRangeException("upAction", upAction, "Up Action not recognised");
			}
		}

		/// <summary>
		/// Gets the "Down" action given the "Up" action passed in.
		/// </summary>
		/// <param name="upAction">The "Up" action.</param>
		/// <returns>The "Down" action given the "Up" action.</returns>
		//This is only sent in as the actionType on the up action never in the normal action row type.
		private uicmpa_radioProgrammableActionType_t GetDownAction(uicmpa_radioProgrammableActionType_t upAction)
		{
			switch (upAction)
			{
				case uicmpa_radioProgrammableActionType_t.uicmpaDefault:
					return uicmpa_radioProgrammableActionType_t.uicmpaDefault;
				case uicmpa_radioProgrammableActionType_t.uicmpaMPTNetworkUpDown:
					return uicmpa_radioProgrammableActionType_t.uicmpaMPTNetworkDownUp;
				case uicmpa_radioProgrammableActionType_t.uicmpaZoneAndGroupScanSelectionFlyout:
					return uicmpa_radioProgrammableActionType_t.uicmpaFlexiscanFlyoutA;
				case uicmpa_radioProgrammableActionType_t.uicmpaConventionalOrP25UserSelect:
					return uicmpa_radioProgrammableActionType_t.uicmpaConventionalOrP25UserSelect;
				case uicmpa_radioProgrammableActionType_t.uicmpaZoneNextPreviousWithFlyout:
					return uicmpa_radioProgrammableActionType_t.uicmpaZoneNextWithFlyout;
				default:
					throw new ArgumentOutOfRangeException("upAction", upAction, "Up Action not recognised");
			}
		}

		/// <summary>
		/// Given a particular action, returns the type of action that will be returned in a FunctionKeyRawData object.  This is so other 
		/// parameters can determine their itype program association switch statement based on their action.
		/// </summary>
		/// <param name="action">The action to inspect.</param>
		/// <returns>The type of action the action should use to as it's switch statement.</returns>
		private uicmpa_radioProgrammableActionType_t GetTorsoAction(pcapps_functionKey_t action)
		{
			if (action > (pcapps_functionKey_t)200)
			{
				return uicmpa_radioProgrammableActionType_t.uicmpaNull;
			}

			return (uicmpa_radioProgrammableActionType_t)action;
		}

		/// <summary>
		/// Given a particular action, returns the type of action that will be returned in a FunctionKeyRawData object.  This is so other 
		/// parameters can determine their itype program association switch statement based on their action.
		/// </summary>
		/// <param name="action">The action to inspect.</param>
		/// <returns>The type of action the action should use to as it's switch statement.</returns>
		private uicmpa_uiProgrammableActionType_t GetHeadAction(pcapps_functionKey_t action)
		{
			if (action <= (pcapps_functionKey_t)200)
			{
				return uicmpa_uiProgrammableActionType_t.uicmpaNull;
			}

			return (uicmpa_uiProgrammableActionType_t)action - 200;
		}

		/// <summary>
		/// Uses the same 200 split as GetTorsoAction and GetHeadAction. These three must stay
		/// consistent, or a key would be written to the wrong proxy table.
		/// </summary>
		private rdclcm_proxyActionType_t GetActionType(pcapps_functionKey_t action)
		{
			if (action <= (pcapps_functionKey_t)200)
			{
				return rdclcm_proxyActionType_t.t_radio;
			}

			return rdclcm_proxyActionType_t.t_ui;
		}

		private void SetParametersInRaw(Itier tier, TorsoFunctionKeysUIRow functionkeyVirtualRow, FunctionKeyRawData[] data, pcapps_functionKey_t action, FnKeyActions actionType, string param1, int param2)
		{
			var objProvider = tier.CurrentProvider;
			// param2 is set to the key's position within a group of four, based on its zero-based
			// record number. For example, record 1 gives 0, record 5 gives 0, and record 7 gives
			// 2.
			int paramToSet = (functionkeyVirtualRow.RecordNumber - 1) % 4;

			int param1ToSet;

			switch (action)
			{
				case pcapps_functionKey_t.CibChannelOrZoneChannel:
					data[(int) actionType].param2 = paramToSet;
					break;

				case pcapps_functionKey_t.NoneStealthChannelOrTalkgroupOrGroupScanGroup:
				{
					// The display string is parsed back into an index. "Preset 3" with cvBase0
					// gives 2, which matches the +1 applied when the value was displayed.
					data[(int) actionType].param1 = GetParamIdFromString(param1, CVOptBase.optBaseZero);
					data[(int) actionType].param2 = paramToSet;
					break;
				}

				case pcapps_functionKey_t.ConventionalSecureOrClear:
				{
					param1ToSet = GetParamIdFromString(param1, CVOptBase.optBaseOne);
					data[(int) actionType].param1 = param1ToSet;
					data[(int) actionType].param2 = paramToSet;
					break;
				}

				case pcapps_functionKey_t.GroupSelect:
				{
					param1ToSet = GetParamIdFromString(param1, CVOptBase.optBaseOne);
					data[(int) actionType].param1 = param1ToSet;
					data[(int) actionType].param2 = paramToSet;
					break;
				}
				case pcapps_functionKey_t.NoneStealthDeactivate:
				{
					// The display string is converted back to its value. For other values param1
					// keeps the value it got from nullRawAction (0).
					switch (param1)
					{
						case "Non Stealth":
							data[(int) actionType].param1 = 0;
							break;
						case "Stealth":
							data[(int) actionType].param1 = 1;
							break;
						case "Deactivate":
							data[(int) actionType].param1 = 2;
							break;
					}

					data[(int) actionType].param2 = paramToSet;
					break;
				}
				case pcapps_functionKey_t.PresetSelect:
				{
					// FindString returns a one-based record, or -1 when the name is absent. In
					// that case param1 is left at its null value of 0.
					int presetBaseIndex = objProvider.Items[80].Fields["DSDBM_GLOBAL_PRESET_NAME"].FindString(param1);

					if (presetBaseIndex == -1)
					{
						break;
					}

					// The pre-decrement stores a zero-based preset index. For example, record 4
					// becomes 3, matching the +1 used when the name was read.
					param1ToSet = --presetBaseIndex;
					data[(int) actionType].param1 = param1ToSet;
					break;
				}
				case pcapps_functionKey_t.Flexiscan:
				{
					int zoneId = 0, groupId = 0;
					if (param1 == Resources.InZone)
					{
						// The InZone label has no zone/group numbers of its own, so the actual
						// in-zone scan group is looked up.
						TierSupport.gobjLocalTier.ScanGroups.GetInZoneScanGroup(tier, ref zoneId, ref groupId);
					}
					else
					{
						zoneId = Convert.ToInt32(param1);
						groupId = param2;
					}

					int scanGroupRecordNumber =
						objProvider.Items[16].FindMatch(new[] {"ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI"}, new object[] {zoneId, groupId});

					// The record is converted to a zero-based value for the proxy. A failed match
					// stays -1 and is written as-is.
					if (scanGroupRecordNumber != -1)
					{
						scanGroupRecordNumber--;
					}

					data[(int) actionType].param1 = scanGroupRecordNumber;

					// param2 records whether this key's scan group is flexiscan-type, as 1 or 0.
					data[(int) actionType].param2 = KeyIsFlexiscan(tier, functionkeyVirtualRow) ? 1 : 0;
					break;
				}
				case pcapps_functionKey_t.NoneStealthGroup:
				{
					data[(int) actionType].param1 = GetParamIdFromString(param1, CVOptBase.optBaseZero);
					break;
				}

				case pcapps_functionKey_t.NoneStealthChannelOrZoneChannel:
				{
					data[(int) actionType].param1 = GetParamIdFromString(param1, CVOptBase.optBaseZero);
					data[(int) actionType].param2 = paramToSet;
					break;
				}

				case pcapps_functionKey_t.ConventionalOrP25Channel:
				{
					int cibBlock = Convert.ToInt32(param1);
					int cibChannel = param2;
					// The CIB block and channel shown to the user are converted back into a
					// zero-based channel table record.
					data[(int) actionType].param1 = TierSupport.gobjLocalTier.CibTable.FindCibRec(tier, cibBlock, cibChannel, CVOptBase.optBaseZero);
					data[(int) actionType].param2 = paramToSet;
					break;
				}

				case pcapps_functionKey_t.Next10dBBoost:
				case pcapps_functionKey_t.Next20dBBoost:
				{
					data[(int) actionType].param2 = paramToSet;
					break;
				}

				case pcapps_functionKey_t.MPTGroup:
				case pcapps_functionKey_t.MPTNetwork:
				case pcapps_functionKey_t.MPTTrunkedScanGroup:
				case pcapps_functionKey_t.DMRTrunkedNetwork:
				case pcapps_functionKey_t.DMRTrunkedScanGroup:
				case pcapps_functionKey_t.MPTGroupOrTrunkedScanGroup:
				case pcapps_functionKey_t.DMRGroupOrTrunkedScanGroup:
				case pcapps_functionKey_t.DMRGroup:
				case pcapps_functionKey_t.DataMessaging:
					//Do nothing - these actions have no parameters
					break;
				default:
					break;
			}
		}

		/// <summary>
		/// Rebuilds the four raw actions (key press, long press, down, up) for one virtual key row.
		/// An up/down action fills only the Up and Down slots, leaving press and long press null.
		/// </summary>
		public FunctionKeyRawData[] GetFKActionsFromVirtual(Itier tier, int recordNumber)
		{
			var provider = tier.CurrentProvider;
			var raw = new FunctionKeyRawData[4];

			//init the raw to the nullAction
			for (int i = 0; i <= 3; i++)
			{
				raw[i] = nullRawAction();
			}

			var torsoDB = provider.Torso().DSDBM_FUNCTION_KEYS_UI;
			var functionkeyVirtualRow = torsoDB[recordNumber];

			// An up/down action is stored in the virtual row only as the primary action. Its down
			// half is derived from the up action, and no parameters are set for either half.
			if (IsUpDownAction(functionkeyVirtualRow.DSDBM_PRIMARY_ACTION))
			{
				//Set things we know
				raw[(int) FnKeyActions.Up].actionType = GetActionType(functionkeyVirtualRow.DSDBM_PRIMARY_ACTION);
				raw[(int) FnKeyActions.Up].torsoAction = GetTorsoAction(functionkeyVirtualRow.DSDBM_PRIMARY_ACTION);
				raw[(int) FnKeyActions.Up].headAction = GetHeadAction(functionkeyVirtualRow.DSDBM_PRIMARY_ACTION);

				//Set the up label
				SetLabel(raw, FnKeyActions.Up, provider, functionkeyVirtualRow.DSDBM_PRIMARY_ACTION);

				//Set what we know
				raw[(int) FnKeyActions.Down].actionType = GetActionType(functionkeyVirtualRow.DSDBM_PRIMARY_ACTION);
				raw[(int) FnKeyActions.Down].torsoAction = GetDownAction(raw[(int) FnKeyActions.Up].torsoAction);
				raw[(int) FnKeyActions.Down].headAction = GetDownAction(raw[(int) FnKeyActions.Up].headAction);

				//Set the down label
				SetLabel(raw, FnKeyActions.Down, provider, functionkeyVirtualRow.DSDBM_PRIMARY_ACTION);

				return raw;
			}

			//Set things we know
			raw[(int) FnKeyActions.KeyPress].actionType = GetActionType(functionkeyVirtualRow.DSDBM_PRIMARY_ACTION);
			raw[(int) FnKeyActions.KeyPress].torsoAction = GetTorsoAction(functionkeyVirtualRow.DSDBM_PRIMARY_ACTION);
			raw[(int) FnKeyActions.KeyPress].headAction = GetHeadAction(functionkeyVirtualRow.DSDBM_PRIMARY_ACTION);

			//Set the press label
			SetLabel(raw, FnKeyActions.KeyPress, provider, functionkeyVirtualRow.DSDBM_PRIMARY_ACTION);

			//Set things we know
			raw[(int) FnKeyActions.LongPress].actionType = GetActionType(functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION);
			raw[(int) FnKeyActions.LongPress].torsoAction = GetTorsoAction(functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION);
			raw[(int) FnKeyActions.LongPress].headAction = GetHeadAction(functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION);

			//Set the Long Press label
			SetLabel(raw, FnKeyActions.LongPress, provider, functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION);

			// When both press and long press are set, each half shares the combined "press / long
			// press" label. SetCustomLabelFields later splits that label on LabelSeparator.
			if (functionkeyVirtualRow.DSDBM_PRIMARY_ACTION != pcapps_functionKey_t.none && functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION != pcapps_functionKey_t.none)
			{
				string label = string.Format("{0}{1}{2}", raw[(int)FnKeyActions.KeyPress].Label, LabelSeparator, raw[(int)FnKeyActions.LongPress].Label);
				raw[(int) FnKeyActions.KeyPress].Label = label;
				raw[(int) FnKeyActions.LongPress].Label = label;
			}
			var lngKeyParam1 = functionkeyVirtualRow.DSDBM_PRIMARY_ACTION_PARAMETER_1;
			var lngKeyParam2 = functionkeyVirtualRow.DSDBM_PRIMARY_ACTION_PARAMETER_2;
			var lngLPParam1 = functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION_PARAMETER_1;
			var lngLPParam2 = functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION_PARAMETER_2;

			//set params
			SetParametersInRaw(tier, functionkeyVirtualRow, raw, functionkeyVirtualRow.DSDBM_PRIMARY_ACTION, FnKeyActions.KeyPress, lngKeyParam1, lngKeyParam2);
			SetParametersInRaw(tier, functionkeyVirtualRow, raw, functionkeyVirtualRow.DSDBM_LONGPRESS_ACTION, FnKeyActions.LongPress, lngLPParam1, lngLPParam2);

			return raw;
		}

		private void SetLabel(FunctionKeyRawData[] data, FnKeyActions actionType, Iprovider provider, pcapps_functionKey_t action)
		{
			var label = GetFunctionKeyLabel(provider, action);
			var isCustomLabel = false;
			string customLabelFieldName;
			// The label is treated as custom only when the head UI field exists and differs from
			// the generated label. A saved value that equals the default is not marked custom.
			if (CustomLabelPairs.TryGetValue(action, out customLabelFieldName) &&
			    provider.Head().DSDBM_UI.DbItem.Fields.Exists(customLabelFieldName))
			{
				var customLabel = provider.Head().DSDBM_UI.DbItem[customLabelFieldName].ValueString[1];
				if (customLabel != label)
				{
					isCustomLabel = true;
					label = customLabel;
				}
			}
			data[(int) actionType].Label = label;
			data[(int) actionType].IsCustomLabel = isCustomLabel;
		}

		public virtual void OnPreWriteProcessing(Itier tier)
		{
			SetFunctionKeysToHeadAndTorso(tier);

			var torsoPartition = tier.CurrentProvider.TorsoPartition;
			var headPartition = tier.CurrentProvider.HeadPartition;
			var torsoUI = tier.CurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI;
			if (torsoUI.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION != null)
			{
				// The custom duration setting is stored once, on virtual row 1. It is copied into
				// both the torso and head function key tables, but only for keys that carry
				// NoneStealthDeactivate.
				bool customDurationEnabled = torsoUI[1].DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION == dsdbm_enable_t.dsdbm_enable_enabled;
				var fnKeyItems = new[] { torsoPartition.Items[15], headPartition.Items[15] };
				foreach (var fnKeyItem in fnKeyItems)
				{
					foreach (int recordNumber in torsoUI.DbItem.RecordNumbers)
					{
						// Every other key is reset to disabled with the default duration, so a
						// stale duration does not stay on a key that no longer uses it.
						if (torsoUI[recordNumber].DSDBM_PRIMARY_ACTION == pcapps_functionKey_t.NoneStealthDeactivate ||
							torsoUI[recordNumber].DSDBM_LONGPRESS_ACTION == pcapps_functionKey_t.NoneStealthDeactivate)
						{
							fnKeyItem.Fields["DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION"].ValueLong[recordNumber] = customDurationEnabled ? 1 : 0;
							fnKeyItem.Fields["DSDBM_FN_KEY_CUSTOM_PRESS_DURATION"].ValueLong[recordNumber] = torsoUI[1].DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION;
						}
						else
						{
							fnKeyItem.Fields["DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION"].ValueLong[recordNumber] = 0;
							fnKeyItem.Fields["DSDBM_FN_KEY_CUSTOM_PRESS_DURATION"].ValueLong[recordNumber] = torsoUI.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.DefaultValueLong;
						}
					}
				}
			}
		}

		private void SetFunctionKeysToHeadAndTorso(Itier objTier, bool blnClearItems = true)
		{
			var torsoDB = objTier.CurrentProvider.TorsoPartition;
			var headDB = objTier.CurrentProvider.HeadPartition;

			int lngProxyId = 0;

			var tblFnKey = headDB.Items[15];
			var tblHeadFnProxy = headDB.Items[14];
			var tblHeadProgAction = headDB.Items[24];
			var tblTorsoFnProxy = torsoDB.Items[12];

			if (blnClearItems)
			{
				// The function key table is cleared and then padded back to MinRecords, so the
				// per-key loop below still visits every required key position.
				tblFnKey.EmptyItem(isMetaData: true);
				while (tblFnKey.RecordCount < tblFnKey.MinRecords)
				{
					tblFnKey.AddRecord();
				}

				tblHeadFnProxy.EmptyItem(isMetaData: true);
				tblHeadProgAction.EmptyItem(isMetaData: true);
				// Head proxy record 1 is added empty right after clearing. Real proxies therefore
				// start at record 2, and their stored refs (record - 1) start at 1. This keeps a
				// stored ref of 0 meaning "no action", which GenerateFunctionKeysFromHeadAndTorso
				// relies on.
				tblHeadFnProxy.AddRecord();
				tblTorsoFnProxy.EmptyItem(isMetaData: true);
			}
			else
			{
				// When the tables are not cleared, new proxy IDs continue above the highest last
				// ID found in either the head or the torso proxy table.
				var headFnProxyId = tblHeadFnProxy.Fields["DSDBM_FN_PROXY_ID"].ValueLong[tblHeadFnProxy.RecordCount];
				var torsoFnProxyId = tblTorsoFnProxy.Fields["DSDBM_TORSO_FN_PROXY_ID"].ValueLong[tblTorsoFnProxy.RecordCount];
				lngProxyId = headFnProxyId > torsoFnProxyId ? headFnProxyId + 1 : torsoFnProxyId + 1;
			}

			//Set RRxFunctionCombosRawData
			//Loop through all positions
			for (int lngRec = 1; lngRec <= tblFnKey.RecordCount; lngRec++)
			{
				// The op mode is read from the head function key table, which was just cleared.
				// Its value at this point is whatever the cleared records hold.
				rdclcm_uiOpMode_t mode = (rdclcm_uiOpMode_t)tblFnKey.Fields["DSDBM_FN_KEY_OP_MODE"].ValueLong[lngRec];

				//Get all positions

				FunctionKeyRawData[] raw = GetFKActionsFromVirtual(objTier, lngRec);

				//Set each of the actions into Table 7 correctly with sensible parameters.
				SetActionsToDb(ref raw, tblFnKey, tblHeadFnProxy, tblHeadProgAction, tblTorsoFnProxy, ref lngProxyId, mode, lngRec);
			}

			//PR9651 - Sort the tables
			tblHeadProgAction.SortValuesByField(new[] { "DSDBM_UI_PROG_ACTION_OP_MODE", "DSDBM_UI_PROG_ACTION_PROXY_ID" });
			tblTorsoFnProxy.SortValuesByField(new[] { "DSDBM_TORSO_FN_PROXY_OP_MODE", "DSDBM_TORSO_FN_PROXY_ID" });

			//PR7573
			//Some TPxxxx have headless raw that do not get updated since the headless record does not exist.
			//Match the fault code by always copy the hardware info when available and update its corresponding tables.
			if (objTier.CurrentProvider.Items.Exists(12))
			{
				CopyHeadKeyConfigToTorso(objTier);
			}
		}

		/// <summary>
		/// Gets the head action from the head/torso pointers.
		/// </summary>
		/// <param name="headFnProxy">The head function proxy database table.</param>
		/// <param name="headProgAction">The head programmable action database table.</param>
		/// <param name="rec">The record to use.</param>
		/// <param name="mode">The mode to use.</param>
		/// <returns>The head action tied to the head/torso pointers.</returns>
		public virtual FunctionKeyRawData GetHeadActionFromPointer(IdbItem headFnProxy, IdbItem headProgAction, int rec,
			rdclcm_uiOpMode_t mode, FnKeyActions actionType)
		{
			//assume empty
			var rawData = nullRawAction();

			//get the head proxy id
			// no back of house action
			if (headFnProxy.RecordCount < rec)
			{
				return rawData;
			}

			var id = headFnProxy.Fields["DSDBM_FN_PROXY_ID"].ValueLong[rec];
			// Proxy type 2 is a UI (head) action. FindMatchBinary returning 0 is treated as "not
			// found", and the null action is kept.
			if (headFnProxy.Fields["DSDBM_FN_PROXY_TYPE"].ValueLong[rec] == 2)
			{
				var progActionRec = headProgAction.FindMatchBinary(new[] { "DSDBM_UI_PROG_ACTION_OP_MODE", "DSDBM_UI_PROG_ACTION_PROXY_ID" }, new object[] { mode, id });
				if (progActionRec != 0)
				{
					rawData.actionType = rdclcm_proxyActionType_t.t_ui;
					rawData.headAction = (uicmpa_uiProgrammableActionType_t)headProgAction.Fields["ProgrammableActionType"].ValueLong[progActionRec];
					rawData.param1 = headProgAction.Fields["Parameter1"].ValueLong[progActionRec];
					rawData.param2 = headProgAction.Fields["Parameter2"].ValueLong[progActionRec];
					rawData = SetCustomLabelFields(rawData, headProgAction, actionType, progActionRec,
						"DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED", "DSDBM_UI_PROG_ACTION_LABEL");
				}
			}

			return rawData;
		}

		/// <summary>
		/// Gets the torso action from the head/torso pointers.
		/// </summary>
		/// <param name="headFnProxy">The head function proxy database table.</param>
		/// <param name="torsoFnProxy">The torso function proxy database table.</param>
		/// <param name="rec">The record to use.</param>
		/// <param name="mode">The mode to use.</param>
		/// <returns>The torso action tied to the head/torso pointers.</returns>
		public virtual FunctionKeyRawData GetTorsoActionFromPointer(IdbItem headFnProxy, IdbItem torsoFnProxy, int rec, rdclcm_uiOpMode_t mode, FnKeyActions actionType)
		{
			//Assume empty
			var rawData = nullRawAction();

			//No back of house action
			if (headFnProxy.RecordCount < rec)
			{
				return rawData;
			}

			int id = headFnProxy.Fields["DSDBM_FN_PROXY_ID"].ValueLong[rec];
			// Backhouse action.
			if (headFnProxy.Fields["DSDBM_FN_PROXY_TYPE"].ValueLong[rec] == 1)
			{
				var torsoActionRec = torsoFnProxy.FindMatchBinary(new[] { "DSDBM_TORSO_FN_PROXY_OP_MODE", "DSDBM_TORSO_FN_PROXY_ID" }, new object[] { mode, id });
				if (torsoActionRec == 0)
				{
					return rawData;
				}
				rawData.actionType = rdclcm_proxyActionType_t.t_radio;
				rawData.torsoAction = (uicmpa_radioProgrammableActionType_t)torsoFnProxy.Fields["DSDBM_FN_PROXY_ACTION_TYPE"].ValueLong[torsoActionRec];
				rawData.param1 = torsoFnProxy.Fields["DSDBM_FN_PROXY_ACTION_P1"].ValueLong[torsoActionRec];
				rawData.param2 = torsoFnProxy.Fields["DSDBM_FN_PROXY_ACTION_P2"].ValueLong[torsoActionRec];
				rawData = SetCustomLabelFields(rawData, torsoFnProxy, actionType, torsoActionRec,
					"DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED", "DSDBM_TORSO_PROG_ACTION_LABEL");
			}

			return rawData;
		}

		private static FunctionKeyRawData SetCustomLabelFields(FunctionKeyRawData rawData, IdbItem progAction, FnKeyActions actionType, int actionRec, string customLabelDefinedField, string customLabelField)
		{
			if (progAction.Fields.Exists(customLabelDefinedField) && progAction[customLabelDefinedField].ValueLong[actionRec] == 1)
			{
				rawData.IsCustomLabel = true;
				var label = progAction[customLabelField].ValueString[actionRec];

				// A combined "press / long press" label is split on the first separator. Long
				// press takes the text after it and other slots take the text before it. For
				// example, "A / B" gives "B" for long press and "A" otherwise.
				int separatorIndex = label.IndexOf(LabelSeparator);
				if (separatorIndex != -1)
				{
					label = actionType == FnKeyActions.LongPress
						? label.Substring(separatorIndex + LabelSeparator.Length)
						: label.Substring(0, separatorIndex);
				}
				rawData.Label = label;
			}
			return rawData;
		}

		/// <summary>
		/// Creates a FunctionKeyRawData with no actions.
		/// </summary>
		/// <returns>FunctionKeyRawData with no actions.</returns>
		protected FunctionKeyRawData nullRawAction()
		{
			return new FunctionKeyRawData
			{
				actionType = rdclcm_proxyActionType_t.nullAction,
				torsoAction = uicmpa_radioProgrammableActionType_t.uicmpaNull,
				headAction = uicmpa_uiProgrammableActionType_t.uicmpaNull,
				param1 = default(int),
				param2 = default(int),
				Label = string.Empty,
				IsCustomLabel = false
			};
		}

		/// <summary>
		/// Finds the position of a parameter from programming software based on the consumer facing front of house names.
		/// </summary>
		/// <param name="parameterValue">The front of house consumer facing name that needs to translate to a number.</param>
		/// <param name="base">The base that the parameter is on.  Used to correct the condition that index 1 = the 1st item in the binary, not 0 after it is calculated. </param>
		/// <returns>The parameter index for the consumer-facing name passed in.</returns>
		internal int GetParamIdFromString(string parameterValue, CVOptBase @base)
		{
			// All trailing digits are captured. For example, "Preset 12" yields 12.
			// Strings that do not end in a digit return -1.
			var matches = Regex.Match(parameterValue, @"^.+?(\d+)$");
			if (matches.Success)
			{
				int parameter = (Convert.ToInt32(matches.Groups[1].Captures[0].Value));
				if (@base == CVOptBase.optBaseZero)
				{
					// With cvBase0 the one-based display number is made zero-based. For example,
					// "Preset 1" gives 0.
					parameter--;
				}
				return parameter;
			}

			return -1;
		}

		protected void SetActionsToDb(ref FunctionKeyRawData[] arrKeyActions, IdbItem tblFnKey, IdbItem tblHeadFnProxy,
			IdbItem tblHeadProgAction, IdbItem tblTorsoFnProxy, ref int lngProxyId, rdclcm_uiOpMode_t lngMode, int lngRec)
		{
			int lngRecNum;
			IdbField field = null;

			//Loop through each position and place into the virtual item
			for (int lngPos = 0; lngPos < arrKeyActions.Length; lngPos++)
			{
				switch ((FnKeyActions)lngPos)
				{
					case FnKeyActions.KeyPress:
					{
						field = tblFnKey["DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF"];
						break;
					}
					case FnKeyActions.LongPress:
					{
						field = tblFnKey["DSDBM_FN_KEY_LONG_PRESS_PROXY_REF"];
						break;
					}
					case FnKeyActions.Down:
					{
						field = tblFnKey["DSDBM_FN_KEY_DOWN_PROXY_REF"];
						break;
					}
					case FnKeyActions.Up:
					{
						field = tblFnKey["DSDBM_FN_KEY_UP_PROXY_REF"];
						break;
					}
				}

				var raw = arrKeyActions[lngPos];
				if (raw.actionType != rdclcm_proxyActionType_t.nullAction)
				{
					// Raw entries whose action type is set but whose head and torso actions are
					// both Null are skipped. They get no proxy and their ref is not written by
					// this loop.
					if ((raw.torsoAction != uicmpa_radioProgrammableActionType_t.uicmpaNull) ||
					    (raw.headAction != uicmpa_uiProgrammableActionType_t.uicmpaNull))
					{
						//get the TxFunctionCombos Record
						lngRecNum = tblHeadFnProxy.AddRecord();
						// AddRecord returns a one-based record, and the ref is stored zero-based.
						// GenerateFunctionKeysFromHeadAndTorso adds 1 when reading it back.
						field.ValueLong[lngRec] = lngRecNum - 1;

						//proxy ID
						lngProxyId = lngProxyId + 1;
						tblHeadFnProxy["DSDBM_FN_PROXY_ID"].ValueLong[lngRecNum] = lngProxyId;

						//Proxy type
						tblHeadFnProxy["DSDBM_FN_PROXY_TYPE"].ValueLong[lngRecNum] = (int)arrKeyActions[lngPos].actionType;

						//Proxy Op Mode
						tblHeadFnProxy["DSDBM_FN_PROXY_OP_MODE"].ValueLong[lngRecNum] = (int)lngMode;

						switch (arrKeyActions[lngPos].actionType)
						{
							case rdclcm_proxyActionType_t.t_ui:
							{
								lngRecNum = tblHeadProgAction.AddRecord();
								tblHeadProgAction["DSDBM_UI_PROG_ACTION_OP_MODE"].ValueLong[lngRecNum] = (int)lngMode;
								tblHeadProgAction["DSDBM_UI_PROG_ACTION_PROXY_ID"].ValueLong[lngRecNum] = lngProxyId;
								tblHeadProgAction["ProgrammableActionType"].ValueLong[lngRecNum] = (int)arrKeyActions[lngPos].headAction;
								tblHeadProgAction["Parameter1"].ValueLong[lngRecNum] = arrKeyActions[lngPos].param1;

								tblHeadProgAction["Parameter2"].ValueLong[lngRecNum] = arrKeyActions[lngPos].param2;

								tblHeadProgAction["DSDBM_UI_PROG_ACTION_LABEL"].ValueString[lngRecNum] = arrKeyActions[lngPos].Label;
								if (tblHeadProgAction.Fields.Exists("DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED"))
								{
									tblHeadProgAction["DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED"].ValueLong[lngRecNum] = (int)arrKeyActions[lngPos].IsCustomLabel.ToEnable();
								}

								break;
							}
							case rdclcm_proxyActionType_t.t_radio:
							{
								lngRecNum = tblTorsoFnProxy.AddRecord();
								tblTorsoFnProxy["DSDBM_TORSO_FN_PROXY_ID"].ValueLong[lngRecNum] = lngProxyId;
								tblTorsoFnProxy["DSDBM_TORSO_FN_PROXY_OP_MODE"].ValueLong[lngRecNum] = (int)lngMode;

								//59108 - The DSDBM_FN_PROXY_GROUP needs to be zero for it to work on Tii
								tblTorsoFnProxy["DSDBM_FN_PROXY_GROUP"].ValueLong[lngRecNum] = 0;
								tblTorsoFnProxy["DSDBM_FN_PROXY_ACTION_TYPE"].ValueLong[lngRecNum] = (int)arrKeyActions[lngPos].torsoAction;

								tblTorsoFnProxy["DSDBM_FN_PROXY_ACTION_P1"].ValueLong[lngRecNum] = arrKeyActions[lngPos].param1;

								tblTorsoFnProxy["DSDBM_FN_PROXY_ACTION_P2"].ValueLong[lngRecNum] = arrKeyActions[lngPos].param2;

								tblTorsoFnProxy["DSDBM_TORSO_PROG_ACTION_LABEL"].ValueString[lngRecNum] = arrKeyActions[lngPos].Label;

								if (tblTorsoFnProxy.Fields.Exists("DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED"))
								{
									tblTorsoFnProxy["DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED"].ValueLong[lngRecNum] =
										(int)arrKeyActions[lngPos].IsCustomLabel.ToEnable();
								}

								break;
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Copys the fault code from the head tables to the torso tables. (This occurs only if there is a headless)
		/// </summary>
		/// <param name="objTier">The XPA tier being inspected, usually TP9000.</param>
		//9651: Referred to TP8000 code in old code, only occur when handeless is attached
		private void CopyHeadKeyConfigToTorso(Itier objTier)
		{
			// These head tables are copied over their torso counterparts after each torso table is
			// emptied, so no old torso rows remain.
			var lngTablesToRetrieve = new[] { 14, 15, 24 };
			var mobjTorsoPartition = objTier.CurrentProvider.TorsoPartition;

			foreach (var lngTable in lngTablesToRetrieve)
			{
				IdbItem tblTorso = mobjTorsoPartition.Items[lngTable];
				tblTorso.EmptyItem(isMetaData: true);
				objTier.CurrentProvider.HeadPartition.Items[lngTable].CopyToItem(mobjTorsoPartition.Items[lngTable]);
			}
		}

		public virtual bool IsKeyLockOn(Itier tier)
		{
			var objProvider = tier.CurrentProvider;

			if (objProvider.Items.Exists(220))
			{
				int lngSelectorValue = objProvider.Items[220].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].ValueLong[1];
				// The 3-way selector values 2, 3 and 6 are the key lock assignments, according to
				// the comment that follows.
				switch (lngSelectorValue)
				{
					//Key lock in conv? AnalogDigital, Clear Secure
					case 2:
					case 3:
					case 6:
						return true;
				}
			}

			var headPartition = objProvider.HeadPartition;
			#region Check the left soft keys
			var convLSKField = headPartition.Items[83].Fields["DSDBM_CONV_LSK_ACCESS_MENU"];
			if (convLSKField.ValueLong[1] == (int)uichwm_convLskAccessMenu_t.keylockUnlockKeypad)
			{
				return true;
			}
			#endregion

			#region Check the right soft keys

			var weatherForecastSettings = headPartition.Items[38];

			//In the torso it is a function
			if (weatherForecastSettings.Fields["DSDBM_KEYPAD_LOCK_RSK"].ValueLong[1] == 1)
			{
				return true;
			}
			#endregion
			return false;
		}

		/// <summary>
		/// Returns true if the provided function is set in the provided raw data.
		/// </summary>
		public virtual bool IsFunctionSetInRaw(Iprovider provider, uicmpa_radioProgrammableActionType_t functionId)
		{
			int[] matches = null;
			return provider.Items[12].Fields["DSDBM_FN_PROXY_ACTION_TYPE"].FindMatchesLong((int)functionId, ref matches);
		}

		/// <summary>
		/// Returns true if the provided function is set in the provided raw data.
		/// </summary>
		public bool IsFunctionSetInRaw(Itier tier, uicmpa_uiProgrammableActionType_t functionId)
		{
			int[] matches = null;
			return tier.CurrentProvider.Items[24].Fields["ProgrammableActionType"].FindMatchesLong((int)functionId, ref matches);
		}

		/// <summary>
		/// Must remove reserved for selector action in PSL6 from TM->Portable and set default to "none".
		/// </summary>
		public virtual void KeySettingsPostTransferProcessing(string sourceTierName, string destinationTierName, Iprovider destinationProvider)
		{
			var torsoUI = destinationProvider.Torso().DSDBM_FUNCTION_KEYS_UI;

			//data bug from terminal programmers (shouldn't be on 9000)
			if (destinationTierName == "TP9000")
			{
				torsoUI.DSDBM_PRIMARY_ACTION.ResetToDefault(4);
				torsoUI.DSDBM_PRIMARY_ACTION_PARAMETER_1.ResetToDefault(4);
				torsoUI.DSDBM_PRIMARY_ACTION_PARAMETER_2.ResetToDefault(4);
				torsoUI.DSDBM_LONGPRESS_ACTION.ResetToDefault(4);
				torsoUI.DSDBM_LONGPRESS_ACTION_PARAMETER_1.ResetToDefault(4);
				torsoUI.DSDBM_LONGPRESS_ACTION_PARAMETER_2.ResetToDefault(4);
			}
			switch (sourceTierName + "->" + destinationTierName)
			{
				case "TM9000->TP9000":
				case "TM9000->TP9400":
				case "TM9400->TP9000":
				case "TM9400->TP9400":
					var db = destinationProvider.Torso().DSDBM_FUNCTION_KEYS_UI;
					var removed = new[]
					{
						pcapps_functionKey_t.PwrHigh,
						pcapps_functionKey_t.PwrLow,
						pcapps_functionKey_t.ZoneChannelOrChannel,
						pcapps_functionKey_t.ZoneNextWithFlyout,
						pcapps_functionKey_t.ZonePreviousWithFlyout,
						pcapps_functionKey_t.FriendGroupOrScanGroup,
						pcapps_functionKey_t.DataMessaging,
						pcapps_functionKey_t.FriendGroup
					};

					foreach (var fnKey in db)
					{
						if (removed.Contains(fnKey.DSDBM_PRIMARY_ACTION))
						{
							torsoUI.DSDBM_PRIMARY_ACTION.ResetToDefault(fnKey.RecordNumber);
						}

						if (removed.Contains(fnKey.DSDBM_LONGPRESS_ACTION))
						{
							torsoUI.DSDBM_LONGPRESS_ACTION.ResetToDefault(fnKey.RecordNumber);
						}
					}

					break;
			}
			foreach (var keyRow in torsoUI)
			{
				// Each column is checked against its paired column, and hidden combinations are
				// reset to default.
				if (!ShouldActionBeVisible(
					destinationProvider,
					longPressColumn: false,
					isConventionalOrP25KeyItem: keyRow.IsConventionalOrP25,
					currentValue: keyRow.DSDBM_PRIMARY_ACTION, 
					pairedValue: keyRow.DSDBM_LONGPRESS_ACTION))
				{
					torsoUI.DSDBM_PRIMARY_ACTION.ResetToDefault(keyRow.RecordNumber);
				}

				if (!ShouldActionBeVisible(
					destinationProvider,
					longPressColumn: true,
					isConventionalOrP25KeyItem: keyRow.IsConventionalOrP25,
					currentValue: keyRow.DSDBM_LONGPRESS_ACTION, 
					pairedValue: keyRow.DSDBM_PRIMARY_ACTION))
				{
					torsoUI.DSDBM_LONGPRESS_ACTION.ResetToDefault(keyRow.RecordNumber);
				}						
			}
		}

		/// <summary>
		/// Checks to see if key is scan group and then checks for possible flexiscan conflicts.
		/// </summary>
		protected internal ScanGroupResult ValidateScanGroupAvailabilityForFunctionKey(Itier tier, string strKeyNum = "", bool allowInZone = false)
		{
			var strMessage = string.Empty;
			int lngFlexiscanExclusionKey = 0;

			int lngZoneId = 0, lngFFIndex = 0;
			int[] lngIndex = null;
			// An empty key number becomes -1, which matches no record, so every key is counted in
			// FlexiscanAlreadySelected.
			var lngFunctionKey = string.IsNullOrEmpty(strKeyNum) ? -1 : int.Parse(strKeyNum);

			var objProvider = tier.CurrentProvider;

			if (tier.CurrentProvider.Items[1016].RecordCount > 0)
			{
				lngFlexiscanExclusionKey = FlexiscanAlreadySelected(tier, lngFunctionKey);
				// When another key already uses flexiscan, the first standard scan group (ScanType
				// 0) is returned instead. The message names the conflicting key.
				if (lngFlexiscanExclusionKey > 0)
				{
					// Flexiscan is used so a standard scap group must exist
					if (!objProvider.Items[1016].FindMatchesLong("ScanType", 0, ref lngIndex))
					{
						strMessage = Resources.NoStandardScanGroupsOrVotingGroupsExistAndBackgroundInzoneOrTalkgroupScanningHasAlreadyBeenAssignedT;
						tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, lngFlexiscanExclusionKey.ToString());
						return new ScanGroupResult(false, -1, -1);
					}

					lngZoneId = objProvider.Items[1016].Fields["ZoneID"].ValueLong[lngIndex[0]];
					lngFFIndex = objProvider.Items[1016].Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].ValueLong[lngIndex[0]];
				}
				else
				{
					var result = TierSupport.gobjLocalTier.ScanGroups.GetFirstGroup(tier.CurrentProvider, allowInZone);

					if (!result.Success)
					{
						tier.Messenger.MsgBox(
							Resources
								.NoNonInzoneScanGroupsCurrentlyExistPleaseCreateAtLeastOneNonInzoneScanGroupBeforeAssigningThisFunctio,
							MsgBoxStyle.Exclamation);
					}
				
					return result;
				}
			}
			else
			{
				strMessage = Resources.NoScanGroupsCurrentlyExistPleaseCreateAtLeastOneScanGroupBeforeAssigningThisFunctio;
				tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
				return new ScanGroupResult(false, -1, -1);
			}

			// Success carries the zone and group of the first standard scan group found. These are
			// 0/0 only if that path did not set them.
			return new ScanGroupResult(true, lngZoneId, lngFFIndex);
		}

		protected int FlexiscanAlreadySelected(Itier objTier, int lngExcludeKey)
		{
			var objUITable = objTier.CurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI;
			foreach (TorsoFunctionKeysUIRow key in objUITable)
			{
				if ((key.RecordNumber != lngExcludeKey)
					&& KeyIsFlexiscan(objTier, key))
				{
					return key.RecordNumber;
				}
			}
			// Record numbers are one-based, so 0 means "no other key uses flexiscan".
			return 0;
		}

		/// <summary>
		/// Returns true if one of the function key actions is flexiscan enabled
		/// </summary>
		public bool KeyIsFlexiscan(Itier tier, TorsoFunctionKeysUIRow functionKey)
		{
			var objProvider = tier.CurrentProvider;
			int lngZoneId, lngGroupNumber, lngRecord;
			var actions = functionKey.Actions;

			foreach (var action in actions)
			{
				// Only a flexiscan action whose group has a non-zero ScanType counts. The InZone
				// label always counts. A group found in neither table 16 nor table 1016 does not
				// count.
				if (action.Action == pcapps_functionKey_t.Flexiscan)
				{
					if (action.Parameter1 == Resources.InZone)
					{
						return true;
					}
					lngZoneId = Convert.ToInt32(action.Parameter1);
					lngGroupNumber = action.Parameter2;
					lngRecord = objProvider.Items[16].FindMatch(new[] { "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI" }, new object[] { lngZoneId, lngGroupNumber });


					if (lngRecord > 0)
					{
						return (objProvider.Items[16].Fields["ScanType"].ValueLong[lngRecord] != 0);
					}
					lngRecord = objProvider.Items[1016].FindMatch(new[] { "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI" }, new object[] { lngZoneId, lngGroupNumber });
					if (lngRecord > 0)
					{
						return (objProvider.Items[1016].Fields["ScanType"].ValueLong[lngRecord] != 0);
					}
				}
			}
			return false;
		}

		#region Script related methods
		/// <summary>
		/// Removes the action from the head key settings
		/// </summary>
		public virtual void RemoveActionFromHeadKeySettings(Iprovider provider, uicmpa_uiProgrammableActionType_t action)
		{
			var actionField = provider.Head().DSDBM_PROGRAMMABLE_ACTION.DSDBM_ACTION_TYPE;
			RemoveActionFromKeySettings(actionField, (int)action);
		}

		/// <summary>
		/// Removes the action from the torso key settings
		/// </summary>
		public virtual void RemoveActionFromTorsoKeySettings(Iprovider provider, uicmpa_radioProgrammableActionType_t action)
		{
			var actionField = provider.Torso().DSDBM_TORSO_PROXY_ACTION.DSDBM_FN_PROXY_ACTION_TYPE;
			RemoveActionFromKeySettings(actionField, (int)action);
		}

		private void RemoveActionFromKeySettings(IdbField actionField, int action)
		{
			int[] matches = null;
			if (actionField.FindMatchesLong(action, ref matches))
			{
				foreach (var match in matches)
				{
					// Matching actions are reset to 0 rather than deleted, which keeps the row
					// layout unchanged.
					actionField.ValueLong[match] = 0;
				}
			}
		}

		#endregion


		/// <summary>
		/// Checks to see if the provided selector operation value is valid for the current assignments.
		/// </summary>
		/// <param name="tier">The tier to use.</param>
		/// <param name="selectorOperationValue">The 3-way selector operation assignment to test.</param>
		/// <param name="validationMessage">The validation message to show if the current 3 way assignments conflict.</param>
		/// <returns>True if valid, false if not.</returns>
		internal bool ValidateSelectorOperation(Itier tier, iohp_portableSelectorOperation_t selectorOperationValue, string validationMessage)
		{
			var startupItem = tier.CurrentProvider.Items[145];

			if (!CheckSelectorOperation(startupItem, selectorOperationValue))
			{
				// Declining leaves the startup settings unchanged and rejects the new selector
				// value. Accepting resets the startup fields to 0.
				if (tier.Messenger.MsgBox(validationMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo) != MsgBoxResult.Yes)
				{
					return false;
				}
				ResetSelectorOperation(startupItem);
			}
			return true;
		}

		private void ResetSelectorOperation(IdbItem startupItem)
		{
			startupItem.Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].ValueLong[1] = 0;
			startupItem.Fields["DSDBM_STARTUP_CHANNEL"].ValueLong[1] = 0;
			startupItem.Fields["DSDBM_STARTUP_GROUP"].ValueLong[1] = 0;
		}

		private bool CheckSelectorOperation(IdbItem startupItem, iohp_portableSelectorOperation_t selectorOperationValue)
		{
			// A group selector operation conflicts with startup on group or startup on active.
			// Other operations always pass this check.
			if (selectorOperationValue == iohp_portableSelectorOperation_t.ioh_portableSelectorOperation_group)
			{
				var startupSelectionValue = (pscvcs_startupOnChannelOrGroup_t)startupItem.Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].ValueLong[1];
				if ((startupSelectionValue == pscvcs_startupOnChannelOrGroup_t.pscvcs_startupOnChannelOrGroup_group) ||
					(startupSelectionValue == pscvcs_startupOnChannelOrGroup_t.pscvcs_startupOnChannelOrGroup_active))
				{
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// Each selector (3-way and 16-way) is checked on its own. Either conflict resets the
		/// startup fields without a prompt.
		/// </summary>
		public void CorrectFaultySelectorOptions413(Iprovider provider)
		{
			var startupItem = provider.Items[145];
			var faultValue = (iohp_portableSelectorOperation_t)provider.get_Field("DSDBM_3WAY_SELECTOR_OPERATION").ValueLong[1];
			if (!CheckSelectorOperation(startupItem, faultValue))
			{
				ResetSelectorOperation(startupItem);
			}

			faultValue = (iohp_portableSelectorOperation_t)provider.get_Field("DSDBM_16WAY_SELECTOR_OPERATION").ValueLong[1];
			if (!CheckSelectorOperation(startupItem, faultValue))
			{
				ResetSelectorOperation(startupItem);
			}
		}

		public void ClearEnabledOnPositionCheckboxes(Iprovider provider)
		{
			// Assignment value 5 is the only one where the enabled-position checkboxes are kept.
			// For any other value, all three are cleared to 0.
			if (provider.Items.Exists(220) && provider.Items[220].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].ValueLong[1] != 5)
			{
				var enabledStates = new VLong();
				enabledStates.AddRange(new int[3]);
				provider.Items[220].Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE"].ValueNumList[1] = enabledStates;
			}
		}

		public void EnsureEnabledOnPositionCheckboxesValid(Iprovider provider)
		{
			if (provider.Items.Exists(220))
			{
				// At least one position must stay enabled. When all three are 0, the first
				// position is enabled again.
				if (provider.Items[220].Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE"].ValueNumList[1].All(v => v == 0))
				{
					var enabledStates = new VLong();
					enabledStates.AddRange(new[] { 1, 0, 0 });
					provider.Items[220].Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE"].ValueNumList[1] = enabledStates;
				}
			}
		}

		#region ScanGroup methods

		/// <summary>
		/// Gets a comma delimited list of the zoneids and scan groups.
		/// </summary>
		public string GetCommaDelimitedScanGroups(int[] lngIndex, Itier tier)
		{
			try
			{
				int[] lngZoneScanIndex = { 0 };
				string[] arrMatchFields = { "zoneId", "groupNumber" };

				// Returns the first "zoneId,groupId" pair that also appears in table 16, or null
				// when none matches or an exception is handled.
				var getValue = (from value in lngIndex
								let zoneId = tier.CurrentProvider.Items[1016].Fields["ZoneId"].ValueLong[value]
								let groupId = tier.CurrentProvider.Items[1016].Fields["DSDBM_GROUP_GROUP_NUMBER"].ValueLong[value]
								select zoneId.ToString(CultureInfo.InvariantCulture) + "," + groupId
								into strTmpVal
								where tier.CurrentProvider.Items[16].Fields.FindMatches(arrMatchFields, lngZoneScanIndex, new[] { strTmpVal.Substring(0, strTmpVal.IndexOf(',')), strTmpVal.Substring(strTmpVal.IndexOf(',') + 1) }, MatchType.mtCaseInsensitive)
								select strTmpVal).FirstOrDefault();

				return getValue;
			}
			catch (Exception ex)
			{
				TierSupport.ProcessException(ex);
#pragma warning disable 162
				return null;
#pragma warning restore 162
			}
		}
		#endregion

		/// <summary>
		/// Validates following DSDBM_CONV_LSK_ACCESS_MENU set to Key Lock (18)
		/// </summary>
		public bool ValidateLSKSetToKeypadLock(Itier tier)
		{
			if (IsKeyLockOn(tier))
			{
				string message;
				if (CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName))
				{
					message = Resources.CannotAssignLockunlockKeypadToTheLeftSelectionKeyAsKeypadLockViaRskIsEnabledOr3WayIsSetToKeyLock;
				}
				else
				{
					message = Resources.CannotAssignLockunlockKeypadToTheLeftSelectionKeyAsKeypadLockViaRskIsEnabled;
				}

				tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Validates when left selection key is going to be set
		/// </summary>
		public virtual bool ValidateLeftSelectionKey(Itier tier, uichwm_convLskAccessMenu_t newValue)
		{
			string strMsg;

			//Check PT/TB specific lsk conditions
			switch (newValue)
			{
				case uichwm_convLskAccessMenu_t.zoneScroll:
					if (tier.CurrentProvider.Items[1119].RecordCount/*DSDBM_ZONES*/ == 1)
					{
						strMsg = Resources.CannotAssignZoneScrollToTheLeftSelectionKeyAsOnlyOneZoneDefined;
						tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
						return false;
					}
					break;
				//Need to make sure this has priority above the tier specific LSK check
				case uichwm_convLskAccessMenu_t.keylockUnlockKeypad:
					if (!ValidateLSKSetToKeypadLock(tier))
					{
						return false;
					}
					break;
			}

			if (!ValidateTierSpecificLeftSelectionKey(tier, newValue))
			{
				return false;
			}

			return true;
		}

		protected static bool ValidateLeftSelectionKeyForKeypadLock(Itier tier, uichwm_convLskAccessMenu_t newValue)
		{
			if (newValue == uichwm_convLskAccessMenu_t.keylockUnlockKeypad)
			{
				var strMsg = string.Format(Resources.ThisWillForceOtherModeToUseLeftSelectionKeyForKeypadLock, Environment.NewLine);
				if (tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information | MsgBoxStyle.YesNo) == MsgBoxResult.No)
				{
					return false;
				}
				// Choosing keypad lock forces the MPT left soft key to its menu action, so both
				// modes use the key the same way.
				tier.CurrentProvider.get_Field("DSDBM_MPT_LSK_ACCESS_MENU").ValueLong[1] = (int)uichwm_mptLskAccessMenu_t.mptLskMenu;
			}

			// This runs even when newValue is not keypad lock. When the conventional left soft key
			// is currently keypad lock, the MPT left soft key is cleared after the user confirms.
			if (tier.CurrentProvider.get_Field("DSDBM_CONV_LSK_ACCESS_MENU").ValueLong[1] == (int)uichwm_convLskAccessMenu_t.keylockUnlockKeypad)
			{
				var strMsg = string.Format(Resources.ThisWillForceOtherLskToBeUnassigned, Environment.NewLine);
				if (tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information | MsgBoxStyle.YesNo) == MsgBoxResult.No)
				{
					return false;
				}
				tier.CurrentProvider.get_Field("DSDBM_MPT_LSK_ACCESS_MENU").ValueLong[1] = (int)uichwm_mptLskAccessMenu_t.none;
			}
			return true;
		}

		/// <summary>
		/// This controls the user's ability to change key settings relating to the keylock functions 
		/// (Key lock in conv? AnalogDigital, Clear Secure)
		/// </summary>
		public bool ValidateRightSelectionKeyKeypadLock(Itier tier, int newValue)
		{
			const int YES = 1;
			// YES is 1. Enabling is refused while any other keypad lock source is active.
			// Disabling is always allowed.
			if (newValue == YES & IsKeyLockOn(tier))
			{
				string strMsg;

				if (CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName))
				{
					strMsg = Resources.CannotEnableKeypadLockViaRskBecauseLeftSelectionKeyOr3WaySelectorIsSetToAKeypadLockAction;
				}
				else
				{
					strMsg = Resources.CannotEnableKeypadLockViaRskBecauseLeftSelectionKeyIsSetToAKeypadLockAction;
				}

				tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Checks if any user-defined function key labels been saved but not actually assigned to a function key action - warns if so.
		/// </summary>
		public void FinalValidateCustomFunctionKeyLabels(Itier tier)
		{
			string customLabelFieldName;
			var uiItem = tier.CurrentProvider.Head().DSDBM_UI.DbItem;
			foreach (var entry in CustomLabelPairs)
			{
				customLabelFieldName = entry.Value;
				var customLabel = uiItem[customLabelFieldName];
				// A label counts as customised only when it differs from the field's default
				// string.
				var customLabelIsNotDefault = customLabel.ValueString[1] != customLabel.DefaultValueString;
				if (!IsFunctionAssignedToKey(tier.CurrentProvider, entry.Key))
				{
					if (customLabelIsNotDefault)
					{
						var message = Resources.YouHaveCustomisedFunctionKeyLabelsButHaveNotAssignedTheseFunctionKeyActionsToAnyFunctionKeyTheseCust;
						tier.Messenger.MsgBox(message, MsgBoxStyle.Information);
						// The warning is shown at most once, however many unused custom labels
						// exist.
						break;
					}
				}
			}
		}

		protected bool ValidateMultipleKeyRules(ITransMessage messenger, Iprovider provider, pcapps_functionKey_t newValue,
			int recordNumber)
		{
			// Actions outside UniqueFunctionKeyActions may go on any number of keys.
			if (!UniqueFunctionKeyActions.Contains(newValue))
			{
				return true;
			}

			var isConventionalOrP25KeyItem = IsConventionalOrP25FunctionKey(provider, recordNumber);

			// Uniqueness is checked only within the key's own group (conventional/P25 or MPT/DMR
			// trunked), so the same action may appear once in each group.
			if (isConventionalOrP25KeyItem && !IsFunctionAssignedToConventionalOrP25Key(provider, newValue))
			{
				return true;
			}

			if (!isConventionalOrP25KeyItem && !IsFunctionAssignedToMptOrDmrTrunkedKey(provider, newValue))
			{
				return true;
			}

			var actionOptionString = GetFunctionKeyLabel(provider, newValue);
			messenger.MsgBox(Resources.YouCannotAssign_ToMoreThanOneFunctionKey, MsgBoxStyle.Exclamation, actionOptionString);
			return false;
		}

		protected int GetLoneWorkerRecordNumber(Itier tier, bool isMptDmrTrunkedKey)
		{
			var loneWorker = TierSupport.gobjLocalTier.LoneWorker;
			var tierName = tier.CurrentTierInfo.TierName;
			// APCO tiers that are not tri-mode, and keys that are not trunked, use the
			// conventional lone worker record.
			if ((CommonGlobals.IsApcoProgTier(tierName) && !CommonGlobals.IsTriModeProgTier(tierName)) || !isMptDmrTrunkedKey)
			{
				return loneWorker.GetConventionalOrP25RecordNumber(tier.CurrentProvider);
			}

			// -1 means no trunked network exists, so there is no trunked lone worker record.
			return TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(tier.CurrentProvider)
					? loneWorker.GetTrunkedRecordNumber(tier.CurrentProvider)
					: -1;
		}
		#endregion
	}
}
