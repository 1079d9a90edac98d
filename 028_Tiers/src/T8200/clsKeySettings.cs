/*
 * Manages a tier's function key settings in the provider's data tables. It narrows the action and
 * parameter combo lists, checks a new action before it is accepted, and sets default parameters
 * and cleanup afterwards. It clears key references when a channel or zone is deleted. It also
 * converts function key tables between the Db25 and Db26 layouts. In the usual editing flow,
 * ValidateFunctionKeys runs before a value is stored and FunctionKeysValidated runs after it.
 * FunctionKeysValidated may call ResetLongPressIfInvalid, which calls back into
 * FunctionKeysValidated for the long-press field. The conversion methods pass each key around as a
 * four-slot FunctionKeyRawData array. The writers read slot 0 as down, 1 as up, 2 as short press
 * and 3 as long press.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

using Microsoft.VisualBasic;
using XpaCore;
using XpaCore.CommonTier;

using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
using Types.Bridge;

using TerminalSupportSoftwareResources.Properties;

namespace Tiers.T8200
{
	//----------------------------------------------------------------------
	// Class clsKeySettings
	//----------------------------------------------------------------------

	public class clsKeySettings : clsKeySettingsBase
	{
		/// <summary>
		/// This tier adds no unique function key actions. The getter builds a new empty array on
		/// every call, so the base class always sees an empty sequence from this type.
		/// </summary>
		protected override IEnumerable<pcapps_functionKey_t> UniqueFunctionKeyActions
		{
			get
			{
				return new pcapps_functionKey_t[0];
			}
		}

		//======================================================================

		public void ModifyActionCombos(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
		{
			// The function key row is looked up by the record number of the combo being edited. It
			// supplies both presses of the key, so each candidate action can be judged against
			// what the key already holds.
			var actionsRow = provider.Torso().DSDBM_FUNCTION_KEYS_UI[recordNumber];
			var isLongPress = IsLongPressField(uiid);
			var isConventionalOrP25 = actionsRow.IsConventionalOrP25;
			// When the long-press combo is being filled, the other action is the key's primary
			// action; otherwise it is the long-press action. Both visibility predicates receive
			// it, so each option is judged against the action already set on the opposite press of
			// the same key.
			var otherAction = isLongPress ? actionsRow.DSDBM_PRIMARY_ACTION : actionsRow.DSDBM_LONGPRESS_ACTION;

			// On the 8200 programming tier, the 8200-specific filter runs first. The general
			// filter below runs on every tier, so on 8200 an item survives only if both predicates
			// keep it.
			if (CommonGlobals.Is8200ProgTier(provider.TierName))
			{
				// Combo keys are numeric strings holding the action's enum value, so each key is
				// parsed back into a pcapps_functionKey_t before the predicate sees it.
				comboItems.RemoveAll(kv => !ShouldActionBeVisible8200(provider, isLongPress, isConventionalOrP25, ConvertToActionId(kv.Key), otherAction));
			}

			comboItems.RemoveAll(kv => !ShouldActionBeVisible(provider, isLongPress, isConventionalOrP25, ConvertToActionId(kv.Key), otherAction));

			// Sorting happens only after both filters, so the none entry ends up first in whatever
			// remains.
			comboItems.SortWithNoneAtTop();
		}

		//======================================================================

		private pcapps_functionKey_t ConvertToActionId(string actionKey)
		{
			// A key such as "12" becomes enum value 12; the cast does not check that the number is
			// a defined member. A key that is not an integer makes int.Parse throw a
			// FormatException.
			return (pcapps_functionKey_t)int.Parse(actionKey);
		}

		//======================================================================

		public IForeignKeyRelationship GetParametersRelationship(Iprovider provider, string uiid, int foreignRecordNumber)
		{
			int		lngParamNumber;		   // 1 = zone, 2 = channel
			int		lngZoneId;

			// The parameter number is taken from the field UIID. The action is looked up for the
			// same field, so a long-press parameter field is judged by the long-press action.
			lngParamNumber = GetParameterNumber(uiid);
			var functionKeyAction = GetFunctionKeyActionForField(provider, uiid, foreignRecordNumber);

			// Only ZONE_CHANNEL_PRESET and GROUP_SCANNING_ACTIVITY have lookup-backed parameters.
			// Every other action falls through to the empty relationship at the end.
			switch (functionKeyAction.Action)
			{
				case pcapps_functionKey_t.ZONE_CHANNEL_PRESET:
					if (lngParamNumber == 1)
					{
						// Parameter 1 of a zone channel preset lists zones from item 1119, stored
						// by ZoneId and shown by ZoneLabel, with no further filtering.
						return new ForeignKeyRelationship(1119, "ZoneId", "ZoneLabel", true);
					}
					else if (lngParamNumber == 2)
					{
						// The channel list for parameter 2 depends on the zone already chosen in
						// parameter 1. That zone is stored as text, so it is parsed here, and
						// int.Parse throws if Parameter1 is not a whole number.
						lngZoneId = int.Parse(functionKeyAction.Parameter1);
						return TierSupport.gobjLocalTier.ChannelUtils.GetChannelInZoneRelationship(lngZoneId, true);
					}
					// A parameter number other than 1 or 2 gets null for this action. This differs
					// from the EmptyForeignKeyRelationship returned for actions that have no
					// parameters.
					return null;
				case pcapps_functionKey_t.GROUP_SCANNING_ACTIVITY:
					if (lngParamNumber == 1)
					{
						// A zone is offered for group scanning only if it owns a usable scan
						// group. For example, a zone whose only groups in item 1016 have ScanType
						// deft is filtered out.
						return new ForeignKeyRelationship(1119, "ZoneId", "ZoneLabel", true,
							functionKeyParam1Predicate: (providerParam, recordNumber) =>
							{
								// The predicate receives the record number of a zone row in item
								// 1119. It reads that row's ZoneId and then scans every scan group
								// record for a match.
								var zoneItem = providerParam.Items[1119];
								var scanGroupItem = providerParam.Items[1016];
								var zoneId = zoneItem.Fields["ZoneId"].ValueLong[recordNumber];
								return scanGroupItem.RecordNumbers
									.Where(groupRecordNumber => scanGroupItem.Fields["ZoneId"].ValueLong[groupRecordNumber] == zoneId)
									.Where(groupRecordNumber => scanGroupItem.Fields["ScanType"].ValueLong[groupRecordNumber] != (long)rdclcm_scanMode_op_mode_t.deft)
									.Any();
							});
					}
					else if (lngParamNumber == 2)
					{
						// Parameter 2 lists scan groups from item 1016, stored by
						// DSDBM_GROUP_GROUP_NUMBER_UI and shown by GroupLabel, and limited to the
						// zone held in parameter 1.
						return new ForeignKeyRelationship(1016, "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", true,
							functionKeyParam1Predicate: (providerParam, recordNumber) =>
							{
								// Parameter1 is read inside the predicate each time it runs, not
								// when the relationship is built. The group filter therefore
								// follows the zone that is selected at evaluation time.
								var zoneIdText = functionKeyAction.Parameter1;
								// The InZone value names no specific zone, so no group is offered.
								// This matches FunctionKeyParameterIsEnabled, which disables
								// parameter 2 in that case.
								if (zoneIdText == Resources.InZone)
								{
									return false;
								}

								var scanGroupItem = providerParam.Items[1016];
								// A group passes when its zone equals the numeric zone in
								// Parameter1 and its scan type is not deft. Convert.ToInt32 throws
								// if Parameter1 is neither InZone nor numeric.
								return scanGroupItem.Fields["ZoneId"].ValueLong[recordNumber] == Convert.ToInt32(zoneIdText)
									&& scanGroupItem.Fields["ScanType"].ValueLong[recordNumber] != (long)rdclcm_scanMode_op_mode_t.deft;
							});
					}
					// As with the zone channel preset, any parameter number other than 1 or 2 gets
					// null.
					return null;
			}

			// Actions without lookup parameters get an EmptyForeignKeyRelationship object rather
			// than null.
			return new EmptyForeignKeyRelationship();
		}

		//======================================================================

		public void ModifyParametersCombos(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
		{
			int lngParamNumber;
			lngParamNumber = GetParameterNumber(uiid);

			// Parameter 2 combos are never changed here. For them, the list supplied by the caller
			// or the relationship from GetParametersRelationship stands as it is.
			if (lngParamNumber == 1) // zone selection
			{
				var functionKeyAction = GetFunctionKeyActionForField(provider, uiid, recordNumber);

				switch (functionKeyAction.Action)
				{
					case pcapps_functionKey_t.ZONE_CHANNEL_PRESET:
						// The zone list for a zone channel preset is left exactly as supplied.
						break;
					case pcapps_functionKey_t.GROUP_SCANNING_ACTIVITY:
						// InZone is inserted at index 0, above the real zones, and only when at
						// least one in-zone scan group exists. Otherwise the choice could not be
						// resolved to any group.
						if (TierSupport.gobjLocalTier.ScanGroups.InZoneScanGroupExists(provider))
						{
							comboItems.Insert(0, Resources.InZone);
						}
						break;

					case pcapps_functionKey_t.EMERGENCY_MODE:
						// Emergency mode offers exactly one parameter value, replacing whatever
						// list was passed in. FunctionKeysValidated uses the same value as the
						// default.
						comboItems.Clear();
						comboItems.Add(Resources.NonStealth);
						break;

					case pcapps_functionKey_t.PRESET_CHANNEL:
					case pcapps_functionKey_t.MPT_PRESET_CHANNEL:
					case pcapps_functionKey_t.TRUNKED_PRESET_CALL:
						// The supplied list is replaced by four fixed preset labels. Preset1 is
						// the default that FunctionKeysValidated writes for these actions.
						comboItems.Clear();
						comboItems.Add(Resources.Preset1);
						comboItems.Add(Resources.Preset2);
						comboItems.Add(Resources.Preset3);
						comboItems.Add(Resources.Preset4);
						break;

					case pcapps_functionKey_t.TRANSMIT_SEQUENCE:
					case pcapps_functionKey_t.DTMF_SEQUENCE:
						comboItems.Clear();
						var sequenceText = Resources.Sequence;
						// The loop runs for indexes 0 through 3 and adds one to each, so the combo
						// gets four entries: the sequence text, a space, then 1, 2, 3 and 4.
						for (var sequenceNumber = 0; sequenceNumber <= 3; sequenceNumber++)
						{
							comboItems.Add(sequenceText + Strings.Space(1) + (sequenceNumber + 1));
						}
						break;

					case pcapps_functionKey_t.GLOBAL_PRESET:
						// Global preset names come from item 80. Records are 1-based and run up to
						// RecordCount, so an empty table leaves the combo empty.
						// ValidateFunctionKeys rejects this action in that case.
						var presetItem = provider.Items[80];
						var numRecords = presetItem.RecordCount;
						comboItems.Clear();
						for (var recNdx = 1; recNdx <= numRecords; recNdx++)
						{
							comboItems.Add(presetItem.Fields["DSDBM_GLOBAL_PRESET_NAME"].ValueString[recNdx]);
						}
						break;
				}
			}
		}

		//======================================================================

		public bool ValidateFunctionKeys(Itier tier, Itier delegateTier, string uiid, pcapps_functionKey_t value, int recordNumber)
		{
			// Returns false to reject the new action for this key and true to accept it. Any
			// rejection that comes from this method's own checks is first explained to the user in
			// a message box.
			bool blnValidate;
			
			var provider = tier.CurrentProvider;
			var keyIndexes = provider.Torso().DSDBM_FUNCTION_KEYS_UI;
			var keyFunctionTypeRaw = keyIndexes[recordNumber].DSDBM_KEY_ID;
			var keyNumber = keyIndexes[recordNumber].KeyNumber;
			// Whether the key is conventional/P25 or trunked decides how emergency, digital IO
			// conflicts and lone worker are handled below.
			var isConventionalOrP25 = IsConventionalOrP25FunctionKey(provider, recordNumber);

			// The key's ID is turned into its enum display name for use in the digital IO message.
			var keyFunctionTypeStr = keyIndexes.DSDBM_KEY_ID.GetEnumString((int)keyFunctionTypeRaw);
			var retVal = true;

			// The generic UIID validator runs for every action on conventional/P25 keys. On other
			// keys it runs for every action except EMERGENCY_MODE, which is decided later by
			// FleetParameters.
			if (isConventionalOrP25)
			{
				blnValidate = true;
			}
			else
			{
				switch (value)
				{
					case pcapps_functionKey_t.EMERGENCY_MODE:
						blnValidate = false; // This only applies for trunked and will always be valid for conv/p25
						break;
					default:
						blnValidate = true;
						break;
				}
			}
			
			if (blnValidate)
			{
				// The value is boxed because the validator takes it by reference as an object. The
				// boxed copy is only checked here and is not read back afterwards.
				var methodVal = (object)value;
				// A failure from the delegate tier's validator rejects at once, before any of the
				// tier-specific checks below.
				if (!delegateTier.Validator.ValidatingByUIID(uiid, ref methodVal, recordNumber))
				{
					return false;
				}
			}

			// These are tier-specific checks for the new action. Cases that return skip the voice
			// annunciation check at the end. Cases that break fall through to it.
			switch (value)
			{
				case pcapps_functionKey_t.none:
					// When a key is set to none, it is refused if a digital IO line still uses
					// this key in a mode that applies to the key. Without IO definitions, the
					// check is skipped.
					if (tier.ProgIODefinitions != null)
					{
						var digitalIOTable = provider.Items[1108];
						// For example, key number 3 gives "FN3_KEY". This is mapped to a digital
						// IO action name, which is compared with each IO record's Action field.
						var actionString = "FN" + keyNumber + "_KEY";
						for (var digRecNo = 1; digRecNo <= digitalIOTable.RecordCount; digRecNo++)
						{
							// The comparison is binary, so the case must match exactly.
							if (Strings.StrComp(digitalIOTable.Fields["Action"].ValueString[digRecNo], tier.ProgIODefinitions.GetDigitalIOActionNameByKey(actionString, true), CompareMethod.Binary) == 0)
							{
								bool blnMode;
								if (!isConventionalOrP25)
								{
									// For a trunked key, a line only blocks unassignment when its
									// mode is TRUNCAPS or available in all modes. The two
									// comparisons are joined with a non-short-circuit OR, which
									// gives the same result.
									blnMode = (digitalIOTable.Fields["DSDBM_DIGIO_OP_MODE"].ValueLong[digRecNo] == (long)rdclcm_uiOpMode_t.TRUNCAPS) | (digitalIOTable.Fields["DSDBM_DIGIO_OP_MODE"].ValueLong[digRecNo] == (long)rdclcm_uiOpMode_t.AVAILABLE_IN_ALL_MODES);
								}
								else
								{
									// For a conventional/P25 key, the blocking modes are CONMCAPS
									// and available in all modes.
									blnMode = (digitalIOTable.Fields["DSDBM_DIGIO_OP_MODE"].ValueLong[digRecNo] == (long)rdclcm_uiOpMode_t.CONMCAPS) | (digitalIOTable.Fields["DSDBM_DIGIO_OP_MODE"].ValueLong[digRecNo] == (long)rdclcm_uiOpMode_t.AVAILABLE_IN_ALL_MODES);
								}

								if (blnMode)
								{

									var messageStr = Resources.CannotUnassignFunction_Tk0_AsDigitalIoLine_Tk1_IsSetTo_Tk2_;

									tier.Messenger.MsgBox(messageStr, MsgBoxStyle.Exclamation, keyFunctionTypeStr, digitalIOTable.Fields["Pin"].ValueString[digRecNo], digitalIOTable.Fields["Action"].ValueString[digRecNo]);
									// The message names the key, the pin and the action. Then
									// break leaves only the record loop, so just one message is
									// shown. retVal stays false through the voice annunciation
									// check at the end.
									retVal = false;
									break;
								}
							}
						}
					}
					break;
				case pcapps_functionKey_t.GROUP_SCANNING_ACTIVITY:
					// The scan group availability check runs first, and its failure rejects at
					// once.
					var scanValidateResult = ValidateScanGroupAvailabilityForFunctionKey(tier, keyNumber.ToString(), true);
					if (!scanValidateResult.Success)
					{
						return false;
					}

					// The 3-way selector check only runs when item 220 exists in this provider.
					// Its single setting is read from record 1.
					if (provider.Items.Exists(220))
					{
						if (provider.Items[220].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].ValueLong[1] == (long)rdclcm_c3wSelector_t.SCAN_ENABLE_DISABLE)
						{
							var errorA = Resources.CannotAssignFunctionKeyToScanningAsThe3WaySelectorHasAlreadyBeenAssigned;
							tier.Messenger.MsgBox(errorA, MsgBoxStyle.Exclamation);
							return false;
						}
					}
					break;

				case pcapps_functionKey_t.GLOBAL_PRESET:
					var presetItem = provider.Items[80];
					var numRecords = presetItem.RecordCount;
					// An empty global preset table leaves the action with no parameter value to
					// pick, so the assignment is refused.
					if (numRecords == 0)
					{
						var errorB = Resources.ThereAreNoAddressBookEntriesDefinedAddAnEntryInTheAddressBookFormToSelectThisOptionForAFunctionKey;
						tier.Messenger.MsgBox(errorB, MsgBoxStyle.Exclamation);
						return false;
					}
					break;

				case pcapps_functionKey_t.ZONE_CHANNEL_PRESET:
					var lngZoneId = 0;
					var lngChannelNumber = 0;
					// Only the boolean result is used here. The zone and channel that
					// FirstVisibleChannel writes back are picked up again in
					// FunctionKeysValidated.
					bool noVisibleChannel = ! TierSupport.gobjLocalTier.ZoneChannels.FirstVisibleChannel(tier.CurrentProvider, ref lngZoneId, ref lngChannelNumber);

					if (noVisibleChannel)
					{
						tier.Messenger.MsgBox(Resources.PresetChannelCannotBeAssignedToAFunctionKeyIfThereAreNoVisibleChannelsPleaseCreateAtLeastOneVisibleC, MsgBoxStyle.Exclamation);
						return false;
					}
					break;

				case pcapps_functionKey_t.EMERGENCY_MODE:
					// A conventional/P25 emergency key is accepted here without the voice
					// annunciation check, because it has already passed the delegate validator
					// above.
					if (isConventionalOrP25)
					{
						return true;
					}

					// For trunked keys, the decision goes entirely to FleetParameters. Its result
					// is returned directly, so the voice annunciation check is skipped.
					return TierSupport.gobjLocalTier.FleetParameters.OnAssignEmergencyModeFunctionKey(tier.CurrentProvider, tier.Messenger);

				case pcapps_functionKey_t.ENABLE_PA_SPEAKER:
				case pcapps_functionKey_t.TOGGLE_PA_SPEAKER:
					// The PA speaker result is kept in retVal rather than returned, so the voice
					// annunciation check below can still reject the action.
					retVal = TierSupport.gobjLocalTier.PASpeaker.ValidateEnablePASpeakerFunctionKey(tier, recordNumber);
					break;

				case pcapps_functionKey_t.ENABLE_KEYPRESS_TONES:
				case pcapps_functionKey_t.DISABLE_KEYPRESS_TONES:
					// The tones component decides and its answer is returned directly. This
					// instance is passed along so that component can inspect other keys.
					return TierSupport.gobjLocalTier.Tones.OnAssignKeypressToneFunctions(tier.CurrentProvider, value, this, tier.Messenger);

				case pcapps_functionKey_t.LONE_WORKER:
					var lonWorker = TierSupport.gobjLocalTier.LoneWorker;
					var recordNo = 0;
					// The lone worker record checked depends on whether this key is trunked or
					// conventional/P25.
					if (!isConventionalOrP25)
					{
						recordNo = lonWorker.GetTrunkedRecordNumber(tier.CurrentProvider);
					}
					else
					{
						recordNo = lonWorker.GetConventionalOrP25RecordNumber(tier.CurrentProvider);
					}
					return lonWorker.ValidateLoneWorkerIsSelectable(tier, recordNo);

				case pcapps_functionKey_t.ZONE_UP:
				case pcapps_functionKey_t.ZONE_DOWN:
				case pcapps_functionKey_t.WORKGROUP_UP:
				case pcapps_functionKey_t.WORKGROUP_DOWN:

					var ModeItem = tier.CurrentProvider.Items[148];
					// A value of 0 in record 1 of item 148 means the zone/workgroup UI is not in
					// use, and these up/down actions need it.
					if (ModeItem.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].ValueLong[1] == 0)
					{
						tier.Messenger.MsgBox(Resources.UseWorkgroupUIRequiredForFunctionKey, MsgBoxStyle.Exclamation);
						return false;
					}
					return true;
			}

			// This runs for none, group scanning, global preset, zone channel preset, the PA
			// speaker actions and every action without a case above. It rejects voice annunciation
			// actions while annunciations are disabled.
			if (!TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationEnabled(tier.CurrentProvider) && TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationFunctionKeyAction(value))
			{
				tier.Messenger.MsgBox(Resources.OptionCannotBeSelectedEnableVoiceAnnunciationsTryAgain, MsgBoxStyle.Exclamation);
				return false;
			}

			// This is true unless the digital IO loop or the PA speaker check set it to false.
			return retVal;
		}

		//======================================================================

		public virtual void FunctionKeysValidated(Iprovider provider, ITransMessage messenger, string uiid, pcapps_functionKey_t oldAction, int recordNumber)
		{
			// Runs after a new action has been stored in the field named by uiid. It seeds that
			// action's parameters, applies side effects for the new and old actions, and may reset
			// the long press.
			var funcKeys = provider.Torso().DSDBM_FUNCTION_KEYS_UI;
			var db = funcKeys.DbItem;
			// The action object belongs to the edited field, so a long-press field updates the
			// long-press parameters.
			var functionKeyAction = GetFunctionKeyActionForField(provider, uiid, recordNumber);
			// The parameters are cleared first, so an action without a case below ends with
			// Parameter1 "0" and Parameter2 0 instead of values left by the previous action.
			functionKeyAction.Parameter1 = "0";
			functionKeyAction.Parameter2 = 0;

			// The new action is read back from the stored field, so this method has to run after
			// the value is written.
			var newAction = (pcapps_functionKey_t)db[uiid].ValueLong[recordNumber];
			switch (newAction)
			{
				case pcapps_functionKey_t.ZONE_CHANNEL_PRESET:
					var zoneId = 0;
					var channelNum = 0;
					// The default is the first visible channel's zone and number, and the zone is
					// stored as text in Parameter1.
					TierSupport.gobjLocalTier.ZoneChannels.FirstVisibleChannel(provider, ref zoneId, ref channelNum);
					functionKeyAction.Parameter1 = zoneId.ToString();
					functionKeyAction.Parameter2 = channelNum;

					break;
				case pcapps_functionKey_t.GROUP_SCANNING_ACTIVITY:
					// The default is the first group returned by ScanGroups, with its zone in
					// Parameter1 and its group number in Parameter2.
					var firstGroup = TierSupport.gobjLocalTier.ScanGroups.GetFirstGroup(provider, true);
					functionKeyAction.Parameter1 = firstGroup.ZoneId;
					functionKeyAction.Parameter2 = firstGroup.GroupNumber;

					break;

				case pcapps_functionKey_t.EMERGENCY_MODE:
					// This is the same single value that ModifyParametersCombos offers for
					// emergency mode.
					functionKeyAction.Parameter1 = Resources.NonStealth;
					break;

				case pcapps_functionKey_t.PRESET_CHANNEL:
				case pcapps_functionKey_t.MPT_PRESET_CHANNEL:
				case pcapps_functionKey_t.TRUNKED_PRESET_CALL:
					functionKeyAction.Parameter1 = Resources.Preset1;
					break;

				case pcapps_functionKey_t.TRANSMIT_SEQUENCE:
				case pcapps_functionKey_t.DTMF_SEQUENCE:
					functionKeyAction.Parameter1 = Resources.Sequence1;
					break;
				case pcapps_functionKey_t.GLOBAL_PRESET:
					// The first global preset's name is used. ValidateFunctionKeys has already
					// refused this action when the table is empty.
					functionKeyAction.Parameter1 = provider.Torso().DSDBM_GLOBAL_PRESETS[1].DSDBM_GLOBAL_PRESET_NAME;
					break;
				case pcapps_functionKey_t.ENABLE_PA_SPEAKER:
				case pcapps_functionKey_t.TOGGLE_PA_SPEAKER:
					// The PA speaker component is told which key record now holds a PA speaker
					// action.
					TierSupport.gobjLocalTier.PASpeaker.OnPASpeakerFunctionKeyEnabled(provider, recordNumber);
					break;
				case pcapps_functionKey_t.ACTIVATE_DEACTIVATE_CLOCK:
					// The clock component may show a message through the messenger it is given.
					TierSupport.gobjLocalTier.Clock.OnFunctionKeyOrMenuItemEnabled(provider, messenger);
					break;
			}

			// Cleanup here depends on the action being replaced, not on the new one.
			switch (oldAction)
			{
				case pcapps_functionKey_t.EMERGENCY_MODE:
					// The enable field may be missing from this schema, and the cleanup is skipped
					// when it is null.
					var lsk = funcKeys.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION;
					if (lsk != null)
					{
						// If no key's long press still holds emergency mode, the custom keypress
						// duration is turned off and reset. That setting lives in record 1 of the
						// function key table.
						var conventionalKids = IsFunctionAssignedToKeyLongPress(provider, pcapps_functionKey_t.EMERGENCY_MODE);
						if (!conventionalKids)
						{
							funcKeys[1].DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION = dsdbm_enable_t.DISABLED;
							funcKeys.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.ResetToDefault(1);
						}
					}
					break;

				case pcapps_functionKey_t.ENABLE_PA_SPEAKER:
				case pcapps_functionKey_t.TOGGLE_PA_SPEAKER:
					// The PA speaker component is told the action left this key. It also gets the
					// field UIID, so it knows which press changed.
					TierSupport.gobjLocalTier.PASpeaker.OnPASpeakerFunctionKeyDisabled(provider, recordNumber, uiid);
					break;
			}

			// Tiers 6.1.0 If long press is unsupported for the new function then action = none. Prevents old Tiers config from having invalid ones.
			if (!IsLongPressField(uiid))
			{
				// Only a change to the primary action triggers this. When ResetLongPressIfInvalid
				// calls back with the long-press UIID, this step is skipped, so the recursion
				// stops after one level.
				ResetLongPressIfInvalid(provider, messenger, recordNumber, newAction);
			}
		}

		//======================================================================

		public virtual void ResetLongPressIfInvalid(Iprovider provider, ITransMessage messenger, int recordNumber, pcapps_functionKey_t newAction)
		{
			// Clears a key's long-press action when it cannot be paired with the new primary
			// action, then runs the normal post-change handling for the long-press field.
			var funcKeys = provider.Torso().DSDBM_FUNCTION_KEYS_UI;
			// The long-press action is read before any reset, so it can be passed on as the old
			// action below.
			var currentLongAction = funcKeys[recordNumber].DSDBM_LONGPRESS_ACTION;

			if (currentLongAction == pcapps_functionKey_t.none)
			{
				// Nothing to reset.
				return;
			}

			// Up and down don't support short and long press.
			if (CommonTier.FunctionKeys.IsUpDownAction(newAction) 
				// Tiers 8200 only has a subset of Tiers 7.0 actions. We don't need most of the rest of them anyway.
				|| (CommonGlobals.Is8200ProgTier(provider.TierName) && !CommonTier.FunctionKeys.OldValidCombinations.Any(c => c.Item1 == newAction && c.Item2 == currentLongAction)))
			{
				// The long press is reset to its default, and FunctionKeysValidated runs for the
				// long-press field with the removed action as oldAction. For example, if emergency
				// mode was on the long press, the custom keypress duration cleanup runs.
				funcKeys.DSDBM_LONGPRESS_ACTION.ResetToDefault(recordNumber);
				FunctionKeysValidated(provider, messenger, funcKeys.DSDBM_LONGPRESS_ACTION.UIID, currentLongAction, recordNumber);
			}
		}

		//======================================================================

		public bool IsParameter1InZone(FunctionKeyAction functionKeyAction)
		{
			// InZone is a localized resource string, so the match is exact text equality against
			// the stored Parameter1.
			return functionKeyAction.Parameter1 == Resources.InZone;
		}

		//======================================================================

		public virtual bool FunctionKeyParameterIsEnabled(Iprovider provider, string uiid, int recordNumber)
		{
			// Decides whether a parameter control for a key can be edited. The press's action must
			// be editable, InZone blocks parameter 2, and each action enables only the parameters
			// it uses.
			var functionKeyRow = provider.Torso().DSDBM_FUNCTION_KEYS_UI[recordNumber];
			var paramNumber = GetParameterNumber(uiid);
			var functionKeyAction = GetFunctionKeyActionForField(provider, uiid, recordNumber);

			var isLongPress = functionKeyAction.IsLongPress;

			// A long-press parameter is disabled when the long press itself is disabled, which
			// happens when the primary is an up/down action. A primary parameter is disabled when
			// PrimaryActionIsEnabled says no.
			if ((isLongPress && !LongPressActionIsEnabled(functionKeyRow))
				|| (!isLongPress && !PrimaryActionIsEnabled(provider, recordNumber)))
			{
				return false;
			}

			// When a Zone Channel Preset is selected, There are two possible parameters.
			// The first is the zone to callup, and the second is the channel.
			// There needs to be some way to represent 'the zone which supports the group containing
			// the control item'. That special value is "InZone", and if it's set as the first control
			// item, the second control item is disabled.
			if ((paramNumber == 2) && IsParameter1InZone(functionKeyAction))
			{
				// This rule applies whatever the action is, ahead of the per-action switch below.
				return false;
			}

			switch (functionKeyAction.Action)
			{
				case pcapps_functionKey_t.ZONE_CHANNEL_PRESET:
				case pcapps_functionKey_t.GROUP_SCANNING_ACTIVITY:
					// These two actions use both parameters, zone plus channel or zone plus group,
					// so parameters 1 and 2 are enabled. Parameter 2 still needs a concrete zone,
					// because of the InZone rule above.
					return true;

				case pcapps_functionKey_t.PRESET_CHANNEL:
				case pcapps_functionKey_t.MPT_PRESET_CHANNEL:
				case pcapps_functionKey_t.TRANSMIT_SEQUENCE:
				case pcapps_functionKey_t.DTMF_SEQUENCE:
				case pcapps_functionKey_t.GLOBAL_PRESET:
				case pcapps_functionKey_t.TRUNKED_PRESET_CALL:
					// These actions take a single parameter, which matches the single fixed or
					// looked-up list built by ModifyParametersCombos.
					return paramNumber == 1;

				case pcapps_functionKey_t.EMERGENCY_MODE:
					// The emergency parameter is editable only on conventional/P25 keys, and only
					// parameter 1.
					return (paramNumber == 1) && functionKeyRow.IsConventionalOrP25;

				default:
					return false;
			}
		}

		//======================================================================

		public virtual bool PrimaryActionIsEnabled(Iprovider provider, int recordNumber)
		{
			// If the active provider supports mixed mode, the user can not freely assign emergency to a function key.
			return recordNumber != 4 || CommonGlobals.IsMobileTier(provider.TierName) || !CommonGlobals.IsApcoPhase1Tier(provider.TierName);
		}

		//======================================================================

		public virtual bool LongPressActionIsEnabled(Iprovider provider, int recordNumber)
		{
			// Convenience overload that looks up the key row by record number before applying the
			// row-based check.
			var record = provider.Torso().DSDBM_FUNCTION_KEYS_UI[recordNumber];
			return LongPressActionIsEnabled(record);
		}

		//======================================================================

		public virtual bool LongPressActionIsEnabled(DSDBM_FUNCTION_KEYS_UIRow functionKey)
		{
			// A long press is unavailable when the key's primary action is one of the up/down
			// actions.
			return !CommonTier.FunctionKeys.UpDownActionFunctionKeys.Contains(functionKey.DSDBM_PRIMARY_ACTION);
		}

		//======================================================================

		public virtual bool CustomLongPressDurationFieldsAvailable(Iprovider provider, string uiid, string currentUserControl)
		{
			// Shows the custom long-press duration fields only where emergency mode is on a long
			// press of the relevant key type. The duration value also needs its enable flag to be
			// set.
			var funcKeyUi = provider.Torso().DSDBM_FUNCTION_KEYS_UI;

			// The duration value field is hidden while the enable flag in record 1 is off. The
			// enable flag itself is not gated by this step.
			if (uiid == funcKeyUi.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.UIID
				&& !funcKeyUi[1].DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.ToBool())
			{
				return false;
			}

			// The user control name is compared case-insensitively. On the two trunked key
			// screens, MPT/DMR trunked long presses are checked. Every other screen checks
			// conventional/P25 long presses.
			if (CommonGlobals.EqualsIgnoreCaseInvariant(currentUserControl, "usrctlKeySettingsTrunkedDmr")
				|| CommonGlobals.EqualsIgnoreCaseInvariant(currentUserControl, "usrctlKeySettingsTriModeTrunked"))
			{
				return IsFunctionAssignedToMptOrDmrTrunkedKeyLongPress(provider, pcapps_functionKey_t.EMERGENCY_MODE);
			}

			return IsFunctionAssignedToConventionalOrP25KeyLongPress(provider, pcapps_functionKey_t.EMERGENCY_MODE);
		}

		//======================================================================

		public bool FinalValidateFunctionKeys(Itier tier)
		{
			// Checks the whole configuration, typically before saving. Each key action is
			// inspected, and the first failure shows a message and returns false.
			var provider = tier.CurrentProvider;
			var torso = provider.Torso();
			var keys = torso.DSDBM_FUNCTION_KEYS_UI;

			foreach (FunctionKeyAction action in keys.AllActions)
			{
				if (action.Action == pcapps_functionKey_t.ZONE_CHANNEL_PRESET)
				{
					var blnAllHidden = true;
					var channelDb = torso.DSDBM_CHANNEL;
					// A single channel with hidden set to DISABLED counts as a visible channel.
					// This check is repeated for each zone channel preset action and gives the
					// same answer every time.
					if (channelDb.Any(channel => channel.DSDBM_CHANNEL_HIDDEN == dsdbm_enable_t.DISABLED))
					{
						blnAllHidden = false;
					}

					if (blnAllHidden)
					{
						var messageText = Resources.PresetChannelCannotBeAssignedToAFunctionKeyIfThereAreNoVisibleChannelsPleaseReconfigureTheFunctionKe;
						tier.Messenger.MsgBox(messageText, MsgBoxStyle.Exclamation);
						return false;
					}
				}

				if (action.Action == pcapps_functionKey_t.LONE_WORKER)
				{
					// The message label depends on whether the key is conventional/P25 or trunked.
					var functionName = action.Row.IsConventionalOrP25 ? Resources.ConventionalLoneWorker : Resources.TrunkedLoneWorker;

					// A record number of -1 means no lone worker record applies, and then the
					// check is skipped.
					var recordNumber = GetLoneWorkerRecordNumber(tier, action.Row.IsMptOrDmrTrunked);

					if (recordNumber > -1 && !TierSupport.gobjLocalTier.LoneWorker.FinalValidateLoneWorkerFunctionKey(tier, recordNumber, functionName))
					{
						return false;
					}
				}
			}

			return true;
		}

		//======================================================================

		public void FunctionKeyParameter1Validated(Iprovider provider, string uiid, int recordNumber)
		{
			// Runs after parameter 1 changes. It sets parameter 2 to a valid default for the newly
			// chosen zone.
			var functionKeyAction = GetFunctionKeyActionForField(provider, uiid, recordNumber);
			var zoneIdText = functionKeyAction.Parameter1;
			// Non-numeric text is not a zone id. InZone clears parameter 2 to 0, and any other
			// text leaves parameter 2 unchanged.
			if (!CommonGlobals.IsNumeric(zoneIdText))
			{
				if (zoneIdText == Resources.InZone)
				{
					functionKeyAction.Parameter2 = 0;
				}
				return;
			}

			// Parameter1 has been confirmed numeric above, so this conversion is expected to
			// succeed.
			var zoneId = Convert.ToInt32(zoneIdText);
			switch (functionKeyAction.Action)
			{
				case pcapps_functionKey_t.ZONE_CHANNEL_PRESET:
					var channelItem = provider.Items[1123];
					int[] recordNumbers = null;
					// The first channel in item 1123 whose ZoneID matches supplies the channel
					// number. If no channel matches, parameter 2 keeps its old value.
					if (channelItem.FindMatchesLong("ZoneID", zoneId, ref recordNumbers))
					{
						functionKeyAction.Parameter2 = channelItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].ValueLong[recordNumbers[0]];
					}
					break;
				case pcapps_functionKey_t.GROUP_SCANNING_ACTIVITY:
					var scanGroupItem = provider.Items[1016];
					// Parameter 2 becomes the group number of the first non-deft scan group in the
					// zone. First throws InvalidOperationException when none exists, which matches
					// the rule GetParametersRelationship uses to offer zones.
					functionKeyAction.Parameter2 = scanGroupItem.RecordNumbers
						.Where(groupRecordNumber => scanGroupItem.Fields["ZoneId"].ValueLong[groupRecordNumber] == zoneId
							&& scanGroupItem.Fields["ScanType"].ValueLong[groupRecordNumber] != (long)rdclcm_scanMode_op_mode_t.deft)
						.Select(groupRecordNumber => scanGroupItem.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].ValueLong[groupRecordNumber])
						.First();
					break;
			}
		}

		//======================================================================

		public virtual void RemoveInvalidMptEmergencyKeys(Itier tier)
		{
			// Resets emergency mode on MPT/DMR trunked keys when no network supports emergency. A
			// message is shown once, and then every such press is set to none.
			var provider = tier.CurrentProvider;

			// SelectMany covers both the primary and long-press actions of each trunked key.
			// ToArray takes a snapshot before any action is changed.
			var invalidMptEmergencyKeys = provider.Torso().DSDBM_FUNCTION_KEYS_UI
				.Where(k => k.IsMptOrDmrTrunked)
				.SelectMany(k => k.Actions).Where(k => k.Action == pcapps_functionKey_t.EMERGENCY_MODE).ToArray();

			if (invalidMptEmergencyKeys.Any())
			{
				var enabledMptEmergencyNetworks = TierSupport.gobjLocalTier.Emergency.MptDmrEmergencyEnabledNetworks(provider);

				// If even one network has a valid emergency setup, every emergency key is kept
				// unchanged.
				if (!enabledMptEmergencyNetworks.Any())
				{
					var message = Resources.AllEmergencyFunctionKeysWillBeResetToNoneAsNoMptNetworksHaveValidEmergencyConfiguration;
					tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);

					foreach (var key in invalidMptEmergencyKeys)
					{
						key.Action = pcapps_functionKey_t.none;
					}
				}
			}
		}

		//======================================================================

		public bool OnDeleteChannel(Itier objTier, int lngChannelId)
		{
			// Clears zone channel preset keys that point at the deleted channel. It asks for
			// confirmation at the first match and returns false if the user declines.
			string strWarning = Resources.ThisChannelIsReferencedByAFunctionKeyIfYouProceedTheActionOfTheFunctionKeyWillBeSetToNoneDoYouWishTo;
			// The result starts at 0, which is not Yes, so the first matching key triggers the
			// prompt. After a Yes, later matches are cleared without asking again.
			MsgBoxResult msgResult = 0;
			var funcKeys = objTier.CurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI;
			var actions = funcKeys.AllActions;
			foreach (var action in actions)
			{
				if (action.Action == pcapps_functionKey_t.ZONE_CHANNEL_PRESET)
				{
					// For this action, Parameter1 holds the zone id as text and Parameter2 holds
					// the channel number. Together they are turned into a channel id for
					// comparison.
					var zoneId = Convert.ToInt32(action.Parameter1);
					var channelNumber = action.Parameter2;
					var zoneChannelId = TierSupport.gobjLocalTier.ZoneUtilities.GetChannelID(objTier, zoneId, channelNumber);

					if (zoneChannelId == lngChannelId)
					{

						if (msgResult != MsgBoxResult.Yes)
						{
							// The prompt comes before any key is cleared, so answering No returns
							// false with nothing changed.
							msgResult = objTier.Messenger.MsgBox(strWarning, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
							if (msgResult != MsgBoxResult.Yes)
							{
								return false;
							}
						}

						// The cleared action gets the same neutral values that
						// FunctionKeysValidated uses for actions without parameters.
						action.Action = pcapps_functionKey_t.none;
						action.Parameter1 = "0";
						action.Parameter2 = 0;
					}
				}
			}
			return true;
		}

		//======================================================================

		public bool OnDeleteZone(Itier objTier, int lngZoneId)
		{
			// Clears zone channel preset and group scanning keys whose zone is the deleted zone.
			// It never prompts and always returns true.
			var provider = objTier.CurrentProvider;
			var keyActions = provider.Torso().DSDBM_FUNCTION_KEYS_UI;
			foreach(var action in keyActions.AllActions)
			{
				switch(action.Action)
				{
					case pcapps_functionKey_t.ZONE_CHANNEL_PRESET:
					case pcapps_functionKey_t.GROUP_SCANNING_ACTIVITY:
						var param1 = action.Parameter1;
						var delete = false;
						// An InZone key names no specific zone, so deleting a zone never clears
						// it.
						if (param1 == Resources.InZone) 
						{
							delete = false;
						}
						else 
						{
							// Any Parameter1 other than InZone is treated as a numeric zone id.
							var zoneId = Convert.ToInt32(param1);
							if(zoneId == lngZoneId)
							{
								delete = true;
							}
						}
						
						if (delete)
						{
							action.Action = pcapps_functionKey_t.none;
							action.Parameter1 = "0";
							action.Parameter2 = 0;
						}
						break;
				}
			}

			return true;
		}

		//======================================================================

		public void CopyTorsoKeyConfigToHead(Itier objTier)
		{
			// Items 14, 15 and 24 are copied from the torso partition to the head partition. Each
			// head item is emptied first, so no stale records remain after the copy.
			int[] keys = { 14, 15, 24 };
			var headProvider = objTier.CurrentProvider.HeadPartition;
			var torsoProvider = objTier.CurrentProvider.TorsoPartition;
			foreach (var key in keys)
			{
				var headItem = headProvider.Items[key];
				headItem.EmptyItem(true);
				torsoProvider.Items[key].CopyToItem(headItem);
			}
		}

		//======================================================================

		public void Db25ToDb26(Iprovider objSrcProvider, Iprovider objDestProvider)
		{
			// Copies elements from G25 db to G26 / G27 (converts!)
			int lngIdx;

			// Rebuilds the destination's Db26 function key data from the source's Db25 head
			// tables, one source function key record at a time.
			var srcHead = objSrcProvider.HeadPartition;
			var destHead = objDestProvider.HeadPartition;
			var destTorso = objDestProvider.TorsoPartition;

			// The source's function key rows and programmable action rows both come from the head
			// partition.
			var srcTblFnKey = srcHead.Items[15];
			var srcTblPro = srcHead.Items[24];

			var tblDestFN = destHead.Items;
			var tblDestFK = tblDestFN[15];
			var tblDestProgActions = tblDestFN[14];
			var tblUserProgActions = tblDestFN[24];

			// First, I'm going to blank out the destination tables, and just add 1 row to each

			tblDestProgActions.EmptyItem(true);
			// The two action tables are emptied and given one starting record each. SetActionsToDb
			// then appends to them and advances lngProgActionId, which is passed by reference
			// through the loop.
			tblDestProgActions.AddRecord();

			tblUserProgActions.EmptyItem(true);
			tblUserProgActions.AddRecord();

			var tblDestAction = destTorso.Items[12];

			// -------------------------------
			int lngProgActionId = 0;

			//'Restore GUI Operations table
			var arrDefaultIDs = CommonGlobals.SplitString(tblDestFK.Fields["DSDBM_FN_KEY_ID"].RecordDefaults, "|", -1, CompareMethod.Binary);

			// Source records are 1-based, and each one is converted and written at the same index
			// in the destination key table.
			for (lngIdx = 1; lngIdx <= srcTblFnKey.RecordCount; lngIdx++)
			{
				var lngMode = (rdclcm_uiOpMode_t)srcTblFnKey.Fields["DSDBM_FN_KEY_OP_MODE"].ValueLong[lngIdx];
				// Each source key becomes a four-slot array: down, up, short and long.
				var actions = ConvertToDb26(srcTblFnKey, srcTblPro, lngIdx, lngMode);

				// Parse the data from Db25 into the Db26
				SetActionsToDb(ref actions, tblDestFK, tblDestProgActions, tblUserProgActions, tblDestAction, ref lngProgActionId, lngMode, lngIdx);
				// The key ID comes from the field's pipe-separated defaults, where record 1 takes
				// element 0. A source with more records than defaults makes this indexing throw.
				tblDestFK.Fields["DSDBM_FN_KEY_ID"].ValueLong[lngIdx] = Convert.ToInt32(arrDefaultIDs[lngIdx - 1]);
			}
		}

		//======================================================================

		private FunctionKeyRawData[] ConvertToDb26(IdbItem tblFnKey, IdbItem tblProgAction, int lngRec, rdclcm_uiOpMode_t lngMode)
		{
			//'Read the 4 action pointers for this FN Key
			var arrActions = new FunctionKeyRawData[4];
			int lngIdx;

			// Every slot starts as the null raw action, so any slot not filled below stays empty.
			for (lngIdx = 0; lngIdx <= 3; lngIdx++)
			{
				arrActions[lngIdx] = nullRawAction();
			}

			// These hold record numbers into the programmable action table, and 0 means the press
			// has no action. The short-press pointer picks the case below, while the long-press
			// and up pointers refine it.
			var lngAh = tblFnKey.Fields["FnKeyUpActionID"].get_ValueLong(lngRec);
			var lngAs = tblFnKey.Fields["FnKeyShortPressActionID"].get_ValueLong(lngRec);
			var lngAl = tblFnKey.Fields["FnKeyLongPressActionID"].get_ValueLong(lngRec);

			// Now for each pointer, read out the data from the programmable actions table, and compile them into an array

			var tblActType = tblProgAction.Fields["ProgrammableActionType"];
			var tblParam1 = tblProgAction.Fields["Parameter1"];
			var tblParam2 = tblProgAction.Fields["Parameter2"];

			int lngProgActId = 0;

			// And now for some data conversions. Argh!!!

			if (lngAs != 0)
			{
				// Action types are stored zero-based, and +1 aligns them with
				// Db25FunctionKeyMapping. For example, a stored 8 becomes 9, eFKMonitor. With no
				// short-press pointer, the value stays 0, eFKNone.
				lngProgActId = tblActType.get_ValueLong(lngAs) + 1;
			}

			// The short press goes into slot 2 and a paired long press into slot 3. Only the
			// eFKNone case with a digital output line on the up pointer fills slots 0 and 1.
			switch (lngProgActId)
			{
				case (int)Db25FunctionKeyMapping.eFKAudibleIndicatorsVolume:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.HEAD_ACTION;
						arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_OpenAudibleIndicatorsVolumeMenuAction;
						arrActions[2].Label = "Audible Indicators Volume";
                        break;
					}

				case (int)Db25FunctionKeyMapping.eFKBacklightOnOff:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.HEAD_ACTION;
						arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_ToggleBacklightingAction;
						arrActions[2].Label = "Backlighting Toggle";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKBacklightTimer:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.HEAD_ACTION;
						arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_OpenBacklightTimerMenuAction;
						arrActions[2].Label = "Backlighting Timer";
						// A backlight timer short press combined with a backlight toggle long
						// press keeps the timer in slot 2 and puts the toggle in slot 3. Any other
						// long press is dropped.
						if (lngAl != 0 && tblActType.get_ValueLong(lngAl) + 1 == (int)Db25FunctionKeyMapping.eFKBacklightOnOff)
						{
							arrActions[2].actionType = rdclcm_proxyActionType_t.HEAD_ACTION;
							arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_OpenBacklightTimerMenuAction;
							arrActions[2].Label = "Backlighting Timer";
							arrActions[3].actionType = rdclcm_proxyActionType_t.HEAD_ACTION;
							arrActions[3].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_ToggleBacklightingAction;
							arrActions[3].Label = "Backlighting Toggle";
						}
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKCallCleardown:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_CallCleardown;
						// Call cleardown carries only Parameter2.
						arrActions[2].param2 = tblParam2.get_ValueLong(lngAs);
						arrActions[2].Label = "Call Cleardown";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKCallQueuing:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_CallQueuing;
						arrActions[2].Label = "Call Queuing";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKChannelPresetCall:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_PresetChannelUseChannelMemory;
						arrActions[2].param1 = tblParam1.get_ValueLong(lngAs);
						arrActions[2].param2 = tblParam2.get_ValueLong(lngAs);
						arrActions[2].Label = "Channel Preset Call";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKDoNotDisturb:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_DoNotDisturbToggle;
						arrActions[2].Label = "Do Not Disturb";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKDTMFPatchCallRequest:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_PatchCallRequestRelease;
						arrActions[2].param1 = tblParam1.get_ValueLong(lngAs);
						arrActions[2].param2 = tblParam2.get_ValueLong(lngAs);
						arrActions[2].Label = "Patch Call Request/Release";
						arrActions[3].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[3].torsoAction = uicmpa_radioProgrammableActionType_t.RT_PatchCallRelease;
						// The patch call always fills slot 3 from the long-press record, because
						// the Db26 form splits request and release across the two presses.
						arrActions[3].param1 = tblParam1.get_ValueLong(lngAl);
						arrActions[3].param2 = tblParam2.get_ValueLong(lngAl);
						arrActions[3].Label = "Patch Call Request/Release";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKEmergencyCall:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_EmergencyCallModeToggle;
						arrActions[2].Label = "Emergency Mode";
                        arrActions[2].param1 = tblParam1.get_ValueLong(lngAs);
						arrActions[2].param2 = tblParam2.get_ValueLong(lngAs);
							
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKEncryption:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_EncryptionToggleFnAction;
						arrActions[2].Label = "Encryption";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKExternalAlert:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_ExternalAlertToggle;
						arrActions[2].Label = "External Alert";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKGlobalPreset:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_PresetCallGlobal;
						arrActions[2].Label = "Address Book Call";
						arrActions[2].param1 = tblParam1.get_ValueLong(lngAs);
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKGroupActivity:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_ScanActivity;
						arrActions[2].Label = "Group Scanning Activity";
						arrActions[2].param1 = tblParam1.get_ValueLong(lngAs);
						arrActions[2].param2 = tblParam2.get_ValueLong(lngAs);
						// A nuisance delete long press is kept only after group activity. Both
						// slots then get the combined label.
						if (lngAl != 0 && (tblActType.get_ValueLong(lngAl) + 1 == (int)Db25FunctionKeyMapping.eFKNuisanceDelete))
						{
							arrActions[2].Label = "Scanning / Nuisance Delete";
							arrActions[3].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
							arrActions[3].torsoAction = uicmpa_radioProgrammableActionType_t.RT_NuisanceDeleteFn;
							arrActions[3].Label = "Scanning / Nuisance Delete";
						}
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKKeypressTonesOnOff:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.HEAD_ACTION;
						arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_ToggleKeypressTonesAction;
						arrActions[2].Label = "Keypress Tones Toggle";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKKeypressTonesVolume:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.HEAD_ACTION;
						arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_OpenKeypressTonesVolumeMenuAction;
						arrActions[2].Label = "Keypress Tones Volume";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKLowPowerTransmit:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_LowPowerTransmitFnAction;
						arrActions[2].Label = "Low Power Transmit";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKMonitor:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_MonitorFnAction;
						// A squelch override long press is kept only after monitor. Without it,
						// slot 2 gets no label.
						if (lngAl != 0 && tblActType.get_ValueLong(lngAl) + 1 == (int)Db25FunctionKeyMapping.eFKSquelchOverride)
						{
							arrActions[2].Label = "Monitor / Squelch Override";
							arrActions[3].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
							arrActions[3].torsoAction = uicmpa_radioProgrammableActionType_t.RT_SquelchOverrideToggle;
							arrActions[3].Label = "Monitor / Squelch Override";
						}
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKMptPresetCall:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_PresetCallMpt;
						arrActions[2].param1 = tblParam1.get_ValueLong(lngAs);
						arrActions[2].Label = "Preset Call";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKNetworkFreeFormPresetCalls:
					{

						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_PresetCallUsingNetwork;
						arrActions[2].param1 = tblParam1.get_ValueLong(lngAs);
						arrActions[2].param2 = tblParam2.get_ValueLong(lngAs);
						arrActions[2].Label = "Network Preset Calls";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKNone:
					// WILL ITEM WAS IN THE EXPORT HEAD, BUT NOT IN THE TORSO
						if (lngAh != 0)
						{
							// With no short-press action, the up pointer is checked. A digital
							// output line fills both slots 0 and 1 with the programmable action,
							// and no parameters are copied.
							var lngAH = tblActType.get_ValueLong(lngAh) + 1;
							switch (lngAH)
							{
								case (int)Db25FunctionKeyMapping.eFKActionDigitalOutputLine:
									arrActions[0].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
									arrActions[0].torsoAction = uicmpa_radioProgrammableActionType_t.RT_PerformProgrammableAction;
									arrActions[0].Label = "Action Digital Output Line";
									arrActions[1].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
									arrActions[1].torsoAction = uicmpa_radioProgrammableActionType_t.RT_PerformProgrammableAction;
									arrActions[1].Label = "Action Digital Output Line";
									break;
							}
						}
					break;
				case (int)Db25FunctionKeyMapping.eFKNuisanceDelete:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_NuisanceDeleteFn;
						arrActions[2].Label = "Nuisance Delete";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKPinEntry:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.HEAD_ACTION;
						arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_OpenPinEntryMenuAction;
						arrActions[2].Label = "Lock Radio";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKPresetChannel:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_PresetChannelUseBank;
						arrActions[2].Label = "Preset Channel";
						arrActions[2].param1 = tblParam1.get_ValueLong(lngAs);
						arrActions[2].param2 = tblParam2.get_ValueLong(lngAs);
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKPublicAddress:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_PublicAddressFnAction;
						arrActions[2].Label = "Public Address";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKQuietOperation:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.HEAD_ACTION;
						arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_ToggleQuietOperationOnOff;
						arrActions[2].Label = "Quiet Operation";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKRepeaterAccessToneTx:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_RepeaterAccessToneTxFnAction;
						arrActions[2].param2 = tblParam2.get_ValueLong(lngAs);
						arrActions[2].Label = "Repeater Access Tone Tx";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKRepeaterTalkAround:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_RepeaterTalkAroundFn;
						arrActions[2].Label = "Repeater Talkaround";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKResetMonitor:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_ResetMonitorFn;
						arrActions[2].Label = "Reset Monitor";
						// A call cleardown long press is kept only after reset monitor.
						if (lngAl != 0 && tblActType.get_ValueLong(lngAl) + 1 == (int)Db25FunctionKeyMapping.eFKCallCleardown)
						{
							arrActions[2].Label = "Reset Monitor/Call Cleardown";
							arrActions[3].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
							arrActions[3].torsoAction = uicmpa_radioProgrammableActionType_t.RT_CallCleardown;
							arrActions[3].Label = "Reset Monitor/Call Cleardown";
						}
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKSendGPSPos:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_SendGpsPosition;
						arrActions[2].Label = "Send GPS Position";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKSIBT:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_SingleInbandToneFn;
						arrActions[2].param2 = tblParam2.get_ValueLong(lngAs);
						arrActions[2].Label = "Single In-Band Tone";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKSilentOperation:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.HEAD_ACTION;
						arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_ToggleSilentOperationOnOff;
						arrActions[2].Label = "Silent Operation";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKSquelchOverride:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_SquelchOverrideToggle;
						arrActions[2].Label = "Squelch Override";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKToggleConvMptMode:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_ChangeRadioModeFn;
						arrActions[2].Label = "Switch Mode";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKType99Decoding:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_IgnoreTwoTone;
						arrActions[2].Label = "Ignore Two-Tone";
						break;
					}

				case (int)Db25FunctionKeyMapping.eFKVOXActivation:
					{
						arrActions[2].actionType = rdclcm_proxyActionType_t.TORSO_ACTION;
						arrActions[2].torsoAction = uicmpa_radioProgrammableActionType_t.RT_VoxActivationToggle;
						arrActions[2].Label = "VOX Activation";
						break;
					}
			}

			// Slots not set by a matching case keep the null raw action.
			return arrActions;
		}

		//======================================================================

		public void Db26ToDb25(Iprovider objSrcProvider, Iprovider objDestProvider)
		{
			// Copies elements from G26 / G27 db to G25 (converts!)
			var arrActions = new FunctionKeyRawData[4];

			// Converts each Db26 function key in the source head back to Db25 rows in the
			// destination. Each key record is read into four slots and written out by
			// SetFunctionKeyToDb25.
			var srcTorso = objSrcProvider.TorsoPartition;
			var srcHead = objSrcProvider.HeadPartition;
			var destHead = objDestProvider.HeadPartition;
			var destTorso = objDestProvider.TorsoPartition;

			var srcTblFnKey = srcHead.Items[15];
			var srcTblAction = srcHead.Items[24];
			var srcTblKeyAction = srcHead.Items[14];
			var destTblFK = destHead.Items[15];
			var destTblProg = destHead.Items[24];

			var srcTblTorsoAction = srcTorso.Items[12];

			// Only the programmable action table is emptied. Key rows are overwritten per index,
			// and all four of their pointer fields are reset by the writers.
			destTblProg.EmptyItem(true);

			for (int idx = 1; idx <= srcTblFnKey.RecordCount; idx++)
			{
				var lngOpMode = (rdclcm_uiOpMode_t)srcTblFnKey.Fields["DSDBM_FN_KEY_OP_MODE"].ValueLong[idx];

				for (int lngActEnum = 0; lngActEnum <= 3; lngActEnum++)
				{
					var lngActionEnum = (FnKeyActions)lngActEnum;
					var lngPointer = 0;

					switch (lngActionEnum)
					{
						case FnKeyActions.Short:
							// The stored proxy refs are zero-based, and +1 turns them into 1-based
							// record numbers. For example, ref 0 points to record 1.
							lngPointer = srcTblFnKey.Fields["DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF"].ValueLong[idx] + 1;
							break;
						case FnKeyActions.Long:
							lngPointer = srcTblFnKey.Fields["DSDBM_FN_KEY_LONG_PRESS_PROXY_REF"].ValueLong[idx] + 1;
							break;
						case FnKeyActions.Down:
							lngPointer = srcTblFnKey.Fields["DSDBM_FN_KEY_DOWN_PROXY_REF"].ValueLong[idx] + 1;
							break;
						case FnKeyActions.Up:
							lngPointer = srcTblFnKey.Fields["DSDBM_FN_KEY_UP_PROXY_REF"].ValueLong[idx] + 1;
							break;
					}

					// The head action lookup is tried first. The torso lookup is used only when
					// the head result has action type NONE.
					arrActions[lngActEnum] = GetHeadActionFromPointer(srcTblKeyAction, srcTblAction, lngPointer, lngOpMode, lngActionEnum);
					if (arrActions[lngActEnum].actionType == rdclcm_proxyActionType_t.NONE)
					{
						arrActions[lngActEnum] = GetTorsoActionFromPointer(srcTblKeyAction, srcTblTorsoAction, lngPointer, lngOpMode, lngActionEnum);
					}
				}

				// arrActions is reused for every key, and all four slots are reassigned in each
				// iteration before this call.
				SetFunctionKeyToDb25(ref arrActions, destTblFK, destTblProg, idx);
			}

			// The converted head tables are also copied into the torso's items 15 and 24, so both
			// partitions hold the same Db25 key data.
			destTblFK.CopyToItem(destTorso.Items[15]);
			destTblProg.CopyToItem(destTorso.Items[24]);
		}

		//======================================================================

		private void SetFunctionKeyToDb25(ref FunctionKeyRawData[] arrActions, IdbItem tblDestFK, IdbItem tblDestProgActions, int lngIdx)
		{
			// The short-press slot decides which writer runs. When it is empty, slot 0 (the down
			// action) decides. When both are empty, all four Db25 pointers are zeroed.
			switch (arrActions[2].actionType)
			{
				case rdclcm_proxyActionType_t.NONE:
					if (arrActions[0].actionType == rdclcm_proxyActionType_t.NONE)
					{
						tblDestFK.Fields["FnKeyDownActionID"].ValueLong[lngIdx] = 0;
						tblDestFK.Fields["FnKeyUpActionID"].ValueLong[lngIdx] = 0;
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = 0;
						tblDestFK.Fields["FnKeyLongPressActionID"].ValueLong[lngIdx] = 0;
						return;
					}
					else if (arrActions[0].actionType == rdclcm_proxyActionType_t.TORSO_ACTION)
					{
						// With no short press, the torso writer relies on its RT_None case to
						// write the down and up digital output actions.
						SetTorsoActionToDB25(ref arrActions, tblDestFK, tblDestProgActions, lngIdx);
					}
					else if (arrActions[0].actionType == rdclcm_proxyActionType_t.HEAD_ACTION)
					{
						SetHeadActionToDB25(ref arrActions, tblDestFK, tblDestProgActions, lngIdx);
					}
					break;

				case rdclcm_proxyActionType_t.TORSO_ACTION:
					SetTorsoActionToDB25(ref arrActions, tblDestFK, tblDestProgActions, lngIdx);
					return;

				case rdclcm_proxyActionType_t.HEAD_ACTION:
					SetHeadActionToDB25(ref arrActions, tblDestFK, tblDestProgActions, lngIdx);
					return;
			}
		}

		//======================================================================

		private void SetTorsoActionToDB25(ref FunctionKeyRawData[] arrActions, IdbItem tblDestFK, IdbItem tblDestProgActions, int lngIdx)
		{
			// We use the high-action 
			var actionId = 0;

			// All four pointers are cleared first. Actions not listed below, and pairings that
			// don't match, leave them at 0.
			tblDestFK.Fields["FnKeyDownActionID"].ValueLong[lngIdx] = 0;
			tblDestFK.Fields["FnKeyUpActionID"].ValueLong[lngIdx] = 0;
			tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = 0;
			tblDestFK.Fields["FnKeyLongPressActionID"].ValueLong[lngIdx] = 0;

			uicmpa_radioProgrammableActionType_t torsoAction = arrActions[2].torsoAction;
			switch (torsoAction)
			{
				case uicmpa_radioProgrammableActionType_t.RT_EmergencyCallModeToggle:
					{
						// AddRecord returns the new record's number, which becomes the key's
						// pointer. The type is stored as the enum value minus one, reversing the
						// +1 used when reading. For example, eFKEmergencyCall 18 is stored as 17.
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKEmergencyCall - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_PresetChannelUseBank:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKPresetChannel - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_PresetChannelUseChannelMemory:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKChannelPresetCall - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_PresetCallGlobal:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKGlobalPreset - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_PresetCallMpt:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKMptPresetCall - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_PresetCallUsingNetwork:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKNetworkFreeFormPresetCalls - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_None:
					{
						// With no short press, the only torso case written is a digital output
						// line, which goes to both the down and up pointers.
						switch (arrActions[0].torsoAction)
						{
							case uicmpa_radioProgrammableActionType_t.RT_PerformProgrammableAction:
								{
									actionId = tblDestProgActions.AddRecord();
									tblDestFK.Fields["FnKeyDownActionID"].ValueLong[lngIdx] = actionId;
									tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKActionDigitalOutputLine - 1;
									tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[0].param1;
									tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[0].param2;

									actionId = tblDestProgActions.AddRecord();
									tblDestFK.Fields["FnKeyUpActionID"].ValueLong[lngIdx] = actionId;
									tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKActionDigitalOutputLine - 1;
									tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[1].param1;
									tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[1].param2;
									return;
								}

							default:
								break;
						}
					}
					break;

				case uicmpa_radioProgrammableActionType_t.RT_RepeaterTalkAroundFn:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKRepeaterTalkAround - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_PublicAddressFnAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKPublicAddress - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_NuisanceDeleteFn:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKNuisanceDelete - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_ResetMonitorFn:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKResetMonitor - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						// The long-press pointer is written only for the pairing that
						// ConvertToDb26 recognises: reset monitor with call cleardown.
						if (arrActions[3].torsoAction == uicmpa_radioProgrammableActionType_t.RT_CallCleardown)
						{
							actionId = tblDestProgActions.AddRecord();
							tblDestFK.Fields["FnKeyLongPressActionID"].ValueLong[lngIdx] = actionId;
							tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKCallCleardown - 1;
							tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[3].param1;
							tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[3].param2;
						}
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_ScanActivity:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKGroupActivity - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						// This is the Db25 long-press pairing of group activity with nuisance
						// delete.
						if (arrActions[3].torsoAction == uicmpa_radioProgrammableActionType_t.RT_NuisanceDeleteFn)
						{
							actionId = tblDestProgActions.AddRecord();
							tblDestFK.Fields["FnKeyLongPressActionID"].ValueLong[lngIdx] = actionId;
							tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKNuisanceDelete - 1;
							tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[3].param1;
							tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[3].param2;
						}
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_MonitorFnAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKMonitor - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						// This is the Db25 long-press pairing of monitor with squelch override.
						if (arrActions[3].torsoAction == uicmpa_radioProgrammableActionType_t.RT_SquelchOverrideToggle)
						{
							actionId = tblDestProgActions.AddRecord();
							tblDestFK.Fields["FnKeyLongPressActionID"].ValueLong[lngIdx] = actionId;
							tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKSquelchOverride - 1;
							tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[3].param1;
							tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[3].param2;
						}
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_SingleInbandToneFn:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKSIBT - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_PatchCallRequestRelease:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKDTMFPatchCallRequest - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;

						// Patch call request always writes a release record for the long press,
						// matching how ConvertToDb26 reads this action.
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyLongPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKDTMFPatchCallRelease - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[3].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[3].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_ExternalAlertToggle:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKExternalAlert - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_RepeaterAccessToneTxFnAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKRepeaterAccessToneTx - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_EncryptionToggleFnAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKEncryption - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_LowPowerTransmitFnAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKLowPowerTransmit - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_SquelchOverrideToggle:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKSquelchOverride - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_IgnoreTwoTone:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKType99Decoding - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_VoxActivationToggle:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKVOXActivation - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_ChangeRadioModeFn:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKToggleConvMptMode - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_CallCleardown:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKCallCleardown - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_CallQueuing:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKCallQueuing - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_DoNotDisturbToggle:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKDoNotDisturb - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_radioProgrammableActionType_t.RT_XpressChannelCall:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKSIBT - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}
				// Any torso action not listed leaves the key with all four pointers at 0.
				default:
					break;
			}
		}

		//======================================================================

		private void SetHeadActionToDB25(ref FunctionKeyRawData[] arrActions, IdbItem tblDestFK, IdbItem tblDestProgActions, int lngIdx)
		{
			// Writes a head (UI) action to the Db25 tables in the same way as the torso writer.
			// Only the backlight timer case can also write a long-press record.
			var actionId = 0;

			// All four pointers are cleared first, so a head action not listed below leaves the
			// key empty.
			tblDestFK.Fields["FnKeyDownActionID"].ValueLong[lngIdx] = 0;
			tblDestFK.Fields["FnKeyUpActionID"].ValueLong[lngIdx] = 0;
			tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = 0;
			tblDestFK.Fields["FnKeyLongPressActionID"].ValueLong[lngIdx] = 0;

			uicmpa_uiProgrammableActionType_t headAction = arrActions[2].headAction;
			switch (headAction)
			{
				case uicmpa_uiProgrammableActionType_t.uicmpa_ToggleQuietOperationOnOff:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKQuietOperation - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_uiProgrammableActionType_t.uicmpa_OpenAudibleIndicatorsVolumeMenuAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKAudibleIndicatorsVolume - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_uiProgrammableActionType_t.uicmpa_ToggleSilentOperationOnOff:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKSilentOperation - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_uiProgrammableActionType_t.uicmpa_ToggleKeypressTonesAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKKeypressTonesOnOff - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_uiProgrammableActionType_t.uicmpa_OpenKeypressTonesVolumeMenuAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKKeypressTonesVolume - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_uiProgrammableActionType_t.uicmpa_ToggleBacklightingAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKBacklightOnOff - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				case uicmpa_uiProgrammableActionType_t.uicmpa_OpenBacklightTimerMenuAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKBacklightTimer - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						// A backlight toggle in slot 3 becomes the long press, which is the
						// reverse of the pairing made in ConvertToDb26.
						if (arrActions[3].headAction == uicmpa_uiProgrammableActionType_t.uicmpa_ToggleBacklightingAction)
						{
							actionId = tblDestProgActions.AddRecord();
							tblDestFK.Fields["FnKeyLongPressActionID"].ValueLong[lngIdx] = actionId;
							tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKBacklightOnOff - 1;
							tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[3].param1;
							tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[3].param2;
						}
						break;
					}

				case uicmpa_uiProgrammableActionType_t.uicmpa_OpenPinEntryMenuAction:
					{
						actionId = tblDestProgActions.AddRecord();
						tblDestFK.Fields["FnKeyShortPressActionID"].ValueLong[lngIdx] = actionId;
						tblDestProgActions.Fields["ProgrammableActionType"].ValueLong[actionId] = (int)Db25FunctionKeyMapping.eFKPinEntry - 1;
						tblDestProgActions.Fields["Parameter1"].ValueLong[actionId] = arrActions[2].param1;
						tblDestProgActions.Fields["Parameter2"].ValueLong[actionId] = arrActions[2].param2;
						break;
					}

				default:
					break;
			}
		}

		//======================================================================

		protected override bool ValidateTierSpecificLeftSelectionKey(Itier tier, uichwm_convLskAccessMenu_t newValue)
		{
			// This tier accepts every left selection key value.
			return true;
		}

		//======================================================================

		private enum Db25FunctionKeyMapping
		{
			/// <summary>
			/// Each member's value is the Db25 ProgrammableActionType plus one. The readers add 1
			/// and the writers subtract 1. Values 36 through 39 are not used.
			/// </summary>
			eFKNone = 0,
			eFKSilentOperation = 1,
			eFKQuietOperation = 2,
			eFKAudibleIndicatorsVolume = 3,
			eFKBacklightOnOff = 4,
			eFKEncryption = 5,
			eFKKeypressTonesOnOff = 6,
			eFKKeypressTonesVolume = 7,
			eFKLowPowerTransmit = 8,
			eFKMonitor = 9,
			eFKPresetChannel = 10,
			eFKPublicAddress = 11,
			eFKRepeaterTalkAround = 12,
			eFKGroupActivity = 13,
			eFKNuisanceDelete = 14,
			eFKNetworkFreeFormPresetCalls = 15,
			eFKChannelPresetCall = 16,
			eFKSquelchOverride = 17,
			eFKEmergencyCall = 18,
			eFKBacklightTimer = 19,
			eFKResetMonitor = 20,
			eFKActionDigitalOutputLine = 21,
			eFKExternalAlert = 22,
			eFKPinEntry = 23,
			eFKRepeaterAccessToneTx = 24,
			eFKCallCleardown = 25,
			eFKActionDigitalOutputCode = 26,
			eFKType99Decoding = 27,
			eFKDTMFPatchCallRequest = 28,
			eFKDTMFPatchCallRelease = 29,
			eFKSIBT = 30,
			eFKVOXActivation = 31,
			eFKGlobalPreset = 32,
			eFKToggleConvMptMode = 33,
			eFKCallQueuing = 34,
			eFKDoNotDisturb = 35,
			eFKRouteAudioBothRadios = 40,
			eFKMptPresetCall = 41,
			eFKSendGPSPos = 42

		}
	}
}
