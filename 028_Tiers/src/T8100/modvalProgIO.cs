/*
 * Validates programmable I/O edits: digital I/O pin direction, action, active state and mirroring,
 * RTS/CTS flow-control pin assignment, and audio tap points. Every method reads and writes named
 * fields of the tier's current provider through IPartitionReader, using 1-based record numbers.
 * Problems are reported through tier.Messenger, and the method returns false to reject the change.
 * Several methods also write dependent fields, and for record 1 some of them write the edited
 * value itself into the field named by strUIID. The IOPRTS and IOPCTS values at record 1 hold a
 * pin ID. ValidateCTSRTS reads them, and the direction and action validators clear or set them.
 */
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic;
using System.Linq;

namespace Tiers.T8100
{
	internal static class modvalProgIO
	{
		/// <summary>
		/// Scans records 1..RecordCount of field strField and compares each with strAction by
		/// ordinal string equality. It stops at the first match and returns true. A field with zero
		/// records returns false without any comparison.
		/// </summary>
		public static bool IsProgIOActionInList(string strField, string strAction, Types.Itier objTier)
		{
			bool functionReturnValue = false;
			int lngRecCnt = 0;
			int X = 0;
			functionReturnValue = false;
			Types.Iprovider objProvider = objTier.CurrentProvider;
			// The record count is read once, but the field is looked up again on every pass of the
			// loop.
			lngRecCnt = ((Types.IPartitionReader)objProvider).get_Field(strField).RecordCount;
			for (X = 1; X <= lngRecCnt; X++)
			{
				functionReturnValue = ((Types.IPartitionReader)objProvider).get_Field(strField).get_ValueString(X) == strAction;
				if (functionReturnValue)
				{
					break;
				}
			}

			return functionReturnValue;
		}

		/// <summary>
		/// Handles a direction change for one pin record. It decides which dependent fields
		/// (action, active state, debounce, mirror, signal type) the change affects and counts in
		/// lngChangeCnt those that currently hold a value. If nothing would be lost, defaults are
		/// written silently. Otherwise the user is asked only when an action is assigned, and the
		/// affected fields are cleared. A confirmed change then resets the action-parameter fields
		/// that belong to the old action.
		/// </summary>
		public static bool ValidateDigitalIODirection(Types.Itier objTier, string strUIID, string Value, int lngRecordNr)
		{
			bool ValidateDigitalIODirectionRet = false;
			string Prompt = string.Empty;
			bool blnChangeAction = false;
			bool blnChangeActiveState = false;
			bool blnChangeDebounceTime = false;
			bool blnChangeMirroredPin = false;

			bool blnUpdateMutedAudioPaths = false;

			bool blnChangeSignalType = false;
			// Set when a direction is being given to a pin that has no active state. It is applied
			// only in the silent branch, where it writes Low.
			bool blnLowDirection = false;


			// Number of populated fields the change would overwrite. Any value of 1 or more
			// selects the reset branch instead of the silent default branch.
			int lngChangeCnt = 0;
			int X = 0;
			string ErrMsg = string.Empty;

			Types.ITransMessage objError = null;

			//Used to reset fields for preset channel and enter emergeny modes
			string ActionKey = string.Empty;

			Microsoft.VisualBasic.MsgBoxResult iResult = default(Microsoft.VisualBasic.MsgBoxResult);

			// Stays true unless the user answers No. A mirror conflict returns false directly.
			ValidateDigitalIODirectionRet = true;

			Types.Iprovider dbProv = objTier.CurrentProvider;
			objError = objTier.Messenger;

			// When the stored direction already equals Value, the whole block is skipped, the
			// label is left alone and the method returns true.
			if (((Types.IPartitionReader)dbProv).get_Field("DigitalIODirection").get_ValueString(lngRecordNr) != Value)
			{
				//save old action value
				string actionValue = ((Types.IPartitionReader)dbProv).get_Field("1108.Action").get_ValueString(lngRecordNr);

				// Applies only when the pin is leaving Output. Every record's DigitalIOMirroredTo,
				// including this record's own, is compared with this pin's name. The message shows
				// the pin name of the record that mirrors to it.
				if (((Types.IPartitionReader)dbProv).get_Field("DigitalIODirection").get_ValueString(lngRecordNr) == Resources.Info_Output)
				{
					//Check that no out pins are mirrored to this pin
					for (X = 1; X <= ((Types.IPartitionReader)dbProv).get_Field("DigitalIOPin").RecordCount; X++)
					{
						if (((Types.IPartitionReader)dbProv).get_Field("DigitalIOPin").get_ValueString(lngRecordNr) == ((Types.IPartitionReader)dbProv).get_Field("DigitalIOMirroredTo").get_ValueString(X))
						{
							ErrMsg = Resources.AnotherPinIsCurrentlyMirroredToThisOutputPinToChangeThisPinsDirectionSetTheMirroredToPropertyOf_Tk1_;
							objError.MsgBox(ErrMsg, MsgBoxStyle.Exclamation, ((Types.IPartitionReader)dbProv).get_Field("DigitalIOPin").get_ValueString(X));
							return false;
						}
					}
				}

				// The prompt text is prepared here but is shown only when blnChangeAction is true.
				Prompt = Resources.ChangingTheDirectionWillCauseOneOrMoreFieldsToBeSetBackToTheirDefaultValuesDoYouWishToContinue;

				// Any assigned action other than no action will be reset, so it counts as a
				// change.
				if (((Types.IPartitionReader)dbProv).get_Field("1108.Action").get_ValueString(lngRecordNr) != Resources.Info_NoAction)
				{
					blnChangeAction = true;
					lngChangeCnt += 1;
				}
				// Clearing the direction (empty Value) while an active state is set marks the
				// active state for clearing. The non-short-circuit & reads both sides, and the
				// result is the same as with &&.
				if (string.IsNullOrEmpty(Value) & !string.IsNullOrEmpty(((Types.IPartitionReader)dbProv).get_Field("DigitalIOActiveState").get_ValueString(lngRecordNr)))
				{
					blnChangeActiveState = true;
					lngChangeCnt += 1;
				}
				if (!string.IsNullOrEmpty(Value) & string.IsNullOrEmpty(((Types.IPartitionReader)dbProv).get_Field("DigitalIOActiveState").get_ValueString(lngRecordNr)))
				{
					blnLowDirection = true;
				}

				// Debounce is handled when either the old or the new direction is Input. The flag
				// is always set, but it only counts when debounce holds a value. Example: Input to
				// Output with debounce "10" adds 1 and later clears it. Output to Input with empty
				// debounce adds nothing, so the silent branch writes "10".
				if (((Types.IPartitionReader)dbProv).get_Field("DigitalIODirection").get_ValueString(lngRecordNr) == Resources.Info_Input | Value == Resources.Info_Input)
				{
					if (!string.IsNullOrEmpty(((Types.IPartitionReader)dbProv).get_Field("DigitalIODebounceTime").get_ValueString(lngRecordNr)))
					{
						lngChangeCnt += 1;
					}
					blnChangeDebounceTime = true;
				}

				// Any mirror setting on this record is cleared on a direction change.
				if (!string.IsNullOrEmpty(((Types.IPartitionReader)dbProv).get_Field("DigitalIOMirroredTo").get_ValueString(lngRecordNr)))
				{
					blnChangeMirroredPin = true;
					lngChangeCnt += 1;
				}

				// Works like the debounce rule, but for signal type and the Output direction on
				// either side of the change.
				if (((Types.IPartitionReader)dbProv).get_Field("DigitalIODirection").get_ValueString(lngRecordNr) == Resources.Info_Output | Value == Resources.Info_Output)
				{
					if (!string.IsNullOrEmpty(((Types.IPartitionReader)dbProv).get_Field("DigitalIOSignalType").get_ValueString(lngRecordNr)))
					{
						lngChangeCnt += 1;
					}
					blnChangeSignalType = true;
				}

				// Clearing the direction always adds to the count. That forces the reset branch
				// and marks the label to be restored to its default at the end.
				if (string.IsNullOrEmpty(Value))
				{
					lngChangeCnt += 1;
					blnUpdateMutedAudioPaths = true;
				}



				//If the Direction is being set to null then the prompt shoudl always show
				if (lngChangeCnt < 1)
				{
					if (blnChangeDebounceTime)
					{
						if (Value == Resources.Info_Input)
						{
							((Types.IPartitionReader)dbProv).get_Field("DigitalIODebounceTime").set_ValueString(lngRecordNr, "10");
							if (lngRecordNr == 1)
							{
								((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
							}
						}
						else
						{
							((Types.IPartitionReader)dbProv).get_Field("DigitalIODebounceTime").set_ValueString(lngRecordNr, string.Empty);
							if (lngRecordNr == 1)
							{
								((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
							}
						}
					}

					if (blnChangeSignalType)
					{
						if (Value == Resources.Info_Output)
						{
							// The current action decides the Output signal type. An F1 to F4 key
							// status action gets Momentary, and everything else is left empty.
							ActionKey = ((Types.IPartitionReader)dbProv).get_Field("1108.Action").get_ValueString(lngRecordNr);
							if (new[] { 
							Resources.F1KeyStatus, Resources.F2KeyStatus, Resources.F3KeyStatus, Resources.F4KeyStatus
						}.Contains(ActionKey))
							{
								((Types.IPartitionReader)dbProv).get_Field("DigitalIOSignalType").set_ValueString(lngRecordNr, Resources.Momentary);
							}
							else
							{
								((Types.IPartitionReader)dbProv).get_Field("DigitalIOSignalType").set_ValueString(lngRecordNr, string.Empty);
							}
							if (lngRecordNr == 1)
							{
								((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
							}
						}
						else
						{
							((Types.IPartitionReader)dbProv).get_Field("DigitalIOSignalType").set_ValueString(lngRecordNr, string.Empty);
							if (lngRecordNr == 1)
							{
								((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
							}
						}
					}
					// The Low active state default is written only on this silent path. When the
					// reset branch runs instead, an empty active state stays empty.
					if (blnLowDirection)
					{
                        ((Types.IPartitionReader)dbProv).get_Field("DigitalIOActiveState").set_ValueString(lngRecordNr, Resources.Low);

                        if (lngRecordNr == 1)
						{
							((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
						}
					}
				}

				//If this is true then field values have been changed so
				//the user should be warned with a prompt
				if (lngChangeCnt >= 1)
				{
					// The confirmation is shown only when an action is assigned. Debounce, mirror,
					// signal type and direction-clearing resets are applied as if Yes was chosen.
					if (blnChangeAction)
					{
						iResult = objError.MsgBox(Prompt, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
					}
					else
					{
						iResult = MsgBoxResult.Yes;
					}

					// Nothing has been written in this call before this point on this path, so a
					// No leaves the record untouched apart from the label reset at the end.
					if (iResult == MsgBoxResult.Yes)
					{
						if (blnChangeAction)
						{
							// RTS and CTS cleanup uses the stored, old direction. An Input pin
							// whose action key is RTS_CONTROL zeroes IOPRTS at record 1, and an
							// Output pin whose key is CTS_CONTROL zeroes IOPCTS. The lookup flag
							// is true on the Input side and false on the Output side.
							if (((Types.IPartitionReader)dbProv).get_Field("DigitalIODirection").get_ValueString(lngRecordNr) == Resources.Info_Input)
							{
								ActionKey = objTier.ProgIODefinitions.GetDigitalIOActionKey(((Types.IPartitionReader)dbProv).get_Field("1108.Action").get_ValueString(lngRecordNr), true);
								if (Microsoft.VisualBasic.Strings.StrComp(ActionKey, "RTS_CONTROL", CompareMethod.Binary) == 0)
								{
									((Types.IPartitionReader)dbProv).get_Field("IOPRTS").set_ValueLong(1, 0);
								}
							}
							else if (((Types.IPartitionReader)dbProv).get_Field("DigitalIODirection").get_ValueString(lngRecordNr) == Resources.Info_Output)
							{
								ActionKey = objTier.ProgIODefinitions.GetDigitalIOActionKey(((Types.IPartitionReader)dbProv).get_Field("1108.Action").get_ValueString(lngRecordNr), false);
								if (Microsoft.VisualBasic.Strings.StrComp(ActionKey, "CTS_CONTROL", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
								{
									((Types.IPartitionReader)dbProv).get_Field("IOPCTS").set_ValueLong(1, 0);
								}
							}
							((Types.IPartitionReader)dbProv).get_Field("1108.Action").set_ValueString(lngRecordNr, Resources.Info_NoAction);
						}
						// The active state is cleared only when the direction itself is being
						// cleared.
						if (blnChangeActiveState)
						{
							((Types.IPartitionReader)dbProv).get_Field("DigitalIOActiveState").set_ValueString(lngRecordNr, string.Empty);
						}
						// Uses the same debounce defaults as the silent branch: "10" for Input and
						// empty otherwise.
						if (blnChangeDebounceTime)
						{
							if (Value == Resources.Info_Input)
							{
								((Types.IPartitionReader)dbProv).get_Field("DigitalIODebounceTime").set_ValueString(lngRecordNr, "10");
								if (lngRecordNr == 1)
								{
									((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
								}
							}
							else
							{
								((Types.IPartitionReader)dbProv).get_Field("DigitalIODebounceTime").set_ValueString(lngRecordNr, string.Empty);
								if (lngRecordNr == 1)
								{
									((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
								}
							}
						}
						// Any mirror target is cleared once the user has accepted the change.
						if (blnChangeMirroredPin)
						{
							((Types.IPartitionReader)dbProv).get_Field("DigitalIOMirroredTo").set_ValueString(lngRecordNr, string.Empty);
							if (lngRecordNr == 1)
							{
								((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
							}
						}

						// Both arms write an empty signal type, so no Momentary default is applied
						// on this path.
						if (blnChangeSignalType)
						{
							if (Value == Resources.Info_Output)
							{
								((Types.IPartitionReader)dbProv).get_Field("DigitalIOSignalType").set_ValueString(lngRecordNr, string.Empty);
								if (lngRecordNr == 1)
								{
									((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
								}
							}
							else
							{
								((Types.IPartitionReader)dbProv).get_Field("DigitalIOSignalType").set_ValueString(lngRecordNr, string.Empty);
								if (lngRecordNr == 1)
								{
									((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
								}
							}
						}
					}
					else
					{
						// The user declined. The result is false and the action-parameter reset
						// below is skipped.
						ValidateDigitalIODirectionRet = false;
					}
				}

				// Resets the parameter field tied to the old action. It runs on both the silent
				// and the confirmed path. Every write here targets record 1, not lngRecordNr. Home
				// and preset channel copy ChannelID_T9k from record 1.
				if (ValidateDigitalIODirectionRet)
				{
					ActionKey = objTier.ProgIODefinitions.GetDigitalIOActionKey(actionValue, true);
					switch (ActionKey)
					{
						case "SEND_EMERGENCY_CALL":
							((Types.IPartitionReader)dbProv).get_Field("ActionParamEmergencyMode").ResetToDefault(1);
							break;

						case "TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT":
							((Types.IPartitionReader)dbProv).get_Field("ActionParamToggleMuteExternalAudio").ResetToDefault(1);
							break;

						case "MUTE_AUDIO_OUTPUT_PATH":
							((Types.IPartitionReader)dbProv).get_Field("ActionParamMuteAudioOutput").ResetToDefault(1);
							break;

						case "UNMUTE_AUDIO_OUTPUT_PATH":
							((Types.IPartitionReader)dbProv).get_Field("ActionParamUnMuteAudioOutput").ResetToDefault(1);
							break;

						case "GOTO_HOME_CHANNEL":
							((Types.IPartitionReader)dbProv).get_Field("ActionParamHomeChannel").set_ValueLong(1, ((Types.IPartitionReader)dbProv).get_Field("ChannelID_T9k").get_ValueLong(1));
							break;

						case "PRESET_CHANNEL":
							((Types.IPartitionReader)dbProv).get_Field("ActionParamPresetChannel").set_ValueLong(1, ((Types.IPartitionReader)dbProv).get_Field("ChannelID_T9k").get_ValueLong(1));
							break;
					}
				}
			}

			// This runs outside the direction-changed block and regardless of the user's answer.
			// Whenever Value was empty on a real change, the label is restored to its default
			// record value.
			if (blnUpdateMutedAudioPaths)
			{
				((Types.IPartitionReader)dbProv).get_Field("DigitalIOLabel").set_ValueString(lngRecordNr, ((Types.IPartitionReader)dbProv).get_Field("DigitalIOLabel").get_DefaultRecordValue(lngRecordNr));
			}

			return ValidateDigitalIODirectionRet;
		}

		/// <summary>
		/// Checks a new active state against the record's action and pin and writes nothing. Power
		/// sense ignition rejects Low. Enter emergency mode requires High on IOP_GPIO7 and Low on
		/// AUX_GPI2, and allows any value on other pins. Example: emergency mode on AUX_GPI2 with
		/// High is rejected.
		/// </summary>
		public static bool ValidateDigitalIOActiveState(Types.Itier tier, string value, int recordNumber)
		{
			string message = null;
			string ioAction = ((Types.IPartitionReader)tier.CurrentProvider).Items[1108].Fields["Action"].get_ValueString(recordNumber);
			string ioPin = ((Types.IPartitionReader)tier.CurrentProvider).Items[1108].Fields["Pin"].get_ValueString(recordNumber);

			if (ioAction == Resources.PowerSenseIgnition)
			{
				if (value == Resources.Low)
				{
					message = Resources.TheActiveStateOfThePowerSenseIgnitionIoPinCannotBeLow;
				}
			}
			else if (ioAction == Resources.EnterEmergencyMode)
			{
				if (ioPin == "IOP_GPIO7" && value != Resources.High)
				{
					message = Resources.TheActiveStateOfTheEnterEmergencyModeActionWhenAssignedToIoPinIop_Gpio7MustBeHigh;
				}
				if (ioPin == "AUX_GPI2" && value != Resources.Low)
				{
					message = Resources.TheActiveStateOfTheEnterEmergencyModeActionWhenAssignedToIoPinAux_Gpi2MustBeLow;
				}
			}

			// An empty message means no rule matched, so the value is accepted.
			if (!string.IsNullOrEmpty(message))
			{
				tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}

		//Validates Digital IO Action. Return False if the value was not assigned due
		//to prompt 
		public static bool ValidateDigitalIOAction(Types.Itier objTier, string strUIID, string Value, int lngRecordNr)
		{
			bool ValidateDigitalIOActionRet = false;
			string sChangingActionTo = string.Empty;
			bool blnBCDAction = false;
			bool blnSetDebounce = false;
			bool blnPinIsOutput = false;
			string promptMessage = string.Empty;
			string infoMessage = string.Empty;
			var list = new System.Collections.Generic.List<string>();

			Types.Iprovider dbProv = objTier.CurrentProvider;

			Types.ITransMessage objError = objTier.Messenger;
			var actionField = ((Types.IPartitionReader)dbProv).get_Field("1108.Action");
			string oldAction;

			int matches = 0;
			bool existingFound = false;
			string newPinAction = string.Empty;
			int nextPinsMode = 0;
			int newMode = 0;

			ValidateDigitalIOActionRet = true;

			// When the op mode field does not exist, newMode and nextPinsMode both stay 0, so
			// every pin counts as the same mode.
			bool usesOpModeField = ((Types.IPartitionReader)dbProv).Items[1108].Fields.Exists("DSDBM_DIGIO_OP_MODE");

			// Pin definitions are indexed from zero, so the index is the record number minus 1.
			string csPinName = objTier.ProgIODefinitions.GetPinName(lngRecordNr - 1);

			if (usesOpModeField)
			{
				newMode = ((Types.IPartitionReader)dbProv).Items[1108].Fields["DSDBM_DIGIO_OP_MODE"].get_ValueLong(lngRecordNr);
			}
			else
			{
				newMode = 0;
			}

			//Handle Specific Settings that prompt the user
			if (Value == Resources.EnterEmergencyMode)
			{
				// Enter emergency mode is allowed only on AUX_GPI2, which forces Low, and on
				// IOP_GPIO7, which forces High. Other pins are rejected before any write.
				if (csPinName == "AUX_GPI2")
				{
					((Types.IPartitionReader)dbProv).get_Field("DigitalIOActiveState").set_ValueString(lngRecordNr, Resources.Low);
				}
				else if (csPinName == "IOP_GPIO7")
				{
					((Types.IPartitionReader)dbProv).get_Field("DigitalIOActiveState").set_ValueString(lngRecordNr, Resources.High);
				}
				else
				{
					objError.MsgBox(Resources.EnterEmergencyModeCanOnlyBeSetToSomePins, MsgBoxStyle.Exclamation);
					return false;
				}
			}
			else if (Value == Resources.PowerSenseIgnition)
			{
				// Power sense ignition is allowed on AUX_GPI3 or IOP_GPIO7 and forces a High
				// active state there.
				if (csPinName == "AUX_GPI3" |
					csPinName == "IOP_GPIO7")
				{
					((Types.IPartitionReader)dbProv).get_Field("DigitalIOActiveState").set_ValueString(lngRecordNr, Resources.High);
				}
				else
				{
					objError.MsgBox(Resources.PowerSenseIgnitionCanOnlyBeSetToSomePins, MsgBoxStyle.Exclamation);
					return false;
				}
			}  

			//setup references
			actionField = ((Types.IPartitionReader)dbProv).get_Field("1108.Action");
			// The old action is read before the new value is stored. The BCD debounce rule and the
			// RTS/CTS update below depend on it.
			oldAction = actionField.get_ValueString(lngRecordNr);
			blnBCDAction = false;
			blnSetDebounce = false;
			blnPinIsOutput = false;
			matches = 0;
			existingFound = false;
			// newPinAction is reused as a scratch variable for several key lookups. Here it holds
			// the key of the new value.
			newPinAction = objTier.ProgIODefinitions.GetDigitalIOActionKey(System.Convert.ToString(Value), true);

			//Never more than one TX_INHIBIT per interface
			if (Microsoft.VisualBasic.Strings.StrComp(newPinAction, "TOGGLE_TX_INHIBIT", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
			{
				// Counts the other records on the same interface that already have
				// TOGGLE_TX_INHIBIT in a compatible mode. Modes are compatible when they are equal
				// or either one is 0. Example: modes 2 and 0 match, and modes 1 and 2 do not.
				for (int i = 1; i <= ((Types.IPartitionReader)dbProv).get_Field("DigitalIOPin").RecordCount; i++)
				{
					if (lngRecordNr != i)
					{
						newPinAction = objTier.ProgIODefinitions.GetDigitalIOActionKey(actionField.get_ValueString(i), true);
						if (usesOpModeField)
						{
							nextPinsMode = ((Types.IPartitionReader)dbProv).Items[1108].Fields["DSDBM_DIGIO_OP_MODE"].get_ValueLong(i);
						}

                        // The | operators evaluate both sides, and the mode test is grouped in its
                        // own parentheses before the && conditions.
                        if ((newMode == nextPinsMode |
							newMode == 0 | nextPinsMode == 0) &&
							Microsoft.VisualBasic.Strings.StrComp(newPinAction,
							"TOGGLE_TX_INHIBIT", Microsoft.VisualBasic.CompareMethod.Binary) == 0 &&
							objTier.ProgIODefinitions.GetPinInterface(lngRecordNr - 1) ==
							objTier.ProgIODefinitions.GetPinInterface(i - 1))
						{
							matches++;
						}
					}
				}
			}

			// Checks for duplicates by comparing each other record's stored action string exactly
			// with Value. No action is exempt and may repeat.
			if (Value != Resources.Info_NoAction)
			{
				for (int i = 1; i <= ((Types.IPartitionReader)dbProv).get_Field("DigitalIOPin").RecordCount; i++)
				{
					if (actionField.get_ValueString(i) == Value & !(lngRecordNr == i))
					{
						if (usesOpModeField)
						{
							nextPinsMode = ((Types.IPartitionReader)dbProv).Items[1108].Fields["DSDBM_DIGIO_OP_MODE"].get_ValueLong(i);
						}
						// Uses the same mode compatibility rule as the TX_INHIBIT count, with 0
						// acting as a match for any mode.
						if (newMode == nextPinsMode | (newMode == 0 | nextPinsMode == 0))
						{
							existingFound = true;
							newPinAction = objTier.ProgIODefinitions.GetDigitalIOActionKey(actionField.get_ValueString(i), true);
							// TOGGLE_TX_INHIBIT is rejected only when a same-interface match was
							// counted on AUX or IOP. Otherwise existingFound is reset and the scan
							// continues. Example: another AUX pin with it gives matches 1, and the
							// change is rejected.
							if (Microsoft.VisualBasic.Strings.StrComp(newPinAction, "TOGGLE_TX_INHIBIT", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
							{
								if (objTier.ProgIODefinitions.GetPinInterface(lngRecordNr - 1) == "AUX" & matches > 0)
								{
									promptMessage = Resources.Tk0_IsAlreadySetTo_Tk1_OnlyOne_Tk2_PinCanBeSetToThisActionForAux;
								}
								else if (objTier.ProgIODefinitions.GetPinInterface(lngRecordNr - 1) == "IOP" & matches > 0)
								{
									promptMessage = Resources.Tk0_IsAlreadySetTo_Tk1_OnlyOne_Tk2_PinCanBeSetToThisActionForIop;
								}
								else
								{
									existingFound = false;
								}
							}
							else
							{
								promptMessage = Resources.Tk0_IsAlreadySetTo_Tk1_OnlyOne_Tk2_PinCanBeSetToThisAction;
							}

						}
						// The message is given the other pin's name, the requested action and that
						// pin's direction. The method returns before the action is written.
						if (existingFound)
						{
							objError.MsgBox(promptMessage, MsgBoxStyle.Exclamation, ((Types.IPartitionReader)dbProv).get_Field("DigitalIOPin").get_ValueString(i), Value, ((Types.IPartitionReader)dbProv).get_Field("DigitalIODirection").get_ValueString(i));
							return false;
						}
					}
					// This runs for every record i, including this record. Once blnPinIsOutput
					// becomes true, later records are no longer examined. Choosing BCD_INPUT_0
					// looks for any pin with BCD_INPUT_0 to BCD_INPUT_4, and choosing inputs 1 to
					// 4 looks for BCD_INPUT_0.
					if (!blnPinIsOutput & Value != Resources.Info_NoAction)
					{
						newPinAction = objTier.ProgIODefinitions.GetDigitalIOActionKey(System.Convert.ToString(Value), true);
						if (Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_0", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
							Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_1", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
							Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_2", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
							Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_3", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
							Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_4", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
						{
							if (Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_0", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
							{
								//This means the BCD_INPUT_0 was seleceted 
								//Check if any of the rows already has a bcd
								newPinAction = objTier.ProgIODefinitions.GetDigitalIOActionKey(actionField.get_ValueString(i), true);
								if (Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_0", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
									Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_1", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
									Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_2", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
									Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_3", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
									Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_4", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
								{
									blnPinIsOutput = true;
								}

							}
							else
							{
								newPinAction = objTier.ProgIODefinitions.GetDigitalIOActionKey(actionField.get_ValueString(i), true);
								if (Microsoft.VisualBasic.Strings.StrComp(newPinAction, "BCD_INPUT_0", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
								{
									blnPinIsOutput = true;
								}
							}

							// A BCD partner on a different interface only triggers a warning. The
							// change still goes ahead.
							if (blnPinIsOutput && objTier.ProgIODefinitions.GetPinInterface(lngRecordNr - 1) != objTier.ProgIODefinitions.GetPinInterface(i - 1))
							{
								promptMessage = Resources.Tk0_IsOnThe_Tk1_Interface_Tk2_WillBeOnThe_Tk3_Interface;
								objError.MsgBox(promptMessage, MsgBoxStyle.Exclamation, actionField.get_ValueString(i), objTier.ProgIODefinitions.GetPinInterface(i - 1), Value, objTier.ProgIODefinitions.GetPinInterface(lngRecordNr - 1));
							}
						}
					}
				}
			}

			// On AUX_GPI3, every action change shows a hardware-link notice. Which text appears
			// depends on whether the new key is IGNITION_STATE.
			if (objTier.ProgIODefinitions.GetPinName(lngRecordNr - 1) == "AUX_GPI3")
			{
				newPinAction = objTier.ProgIODefinitions.GetDigitalIOActionKey(System.Convert.ToString(Value), true);
				if (Microsoft.VisualBasic.Strings.StrComp(newPinAction, "IGNITION_STATE", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
				{
					infoMessage = Resources.ToSelectPowerSenseIgnitionForAux_Gpi3TheHardwareLinkLk2MustBeFittedDefaultFactoryConfiguration;
				}
				else
				{
					infoMessage = Resources.ToSelectAnActionOtherThanPowerSenseIgnitionForAux_Gpi3TheHardwareLinkLk2MustBeRemoved;
				}
				objError.MsgBox(infoMessage, MsgBoxStyle.Information);

			}

			// IOP_GPIO7 gets the same notice logic as AUX_GPI3, keyed on IGNITION_STATE.
			if (objTier.ProgIODefinitions.GetPinName(lngRecordNr - 1) == "IOP_GPIO7")
			{
				newPinAction = objTier.ProgIODefinitions.GetDigitalIOActionKey(System.Convert.ToString(Value), true);
				if (Microsoft.VisualBasic.Strings.StrComp(newPinAction, "IGNITION_STATE", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
				{
					infoMessage = Resources.ToSelectPowerSenseIgnitionForIop_Gpi07TheHardwareLinkLk4MustBeFitted;
				}
				else
				{
					infoMessage = Resources.ToSelectAnActionOtherThanPowerSenseIgnitionForIop_Gpi07TheHardwareLinkLk4MustBeRemovedDefaultFactory;
				}
				objError.MsgBox(infoMessage, MsgBoxStyle.Information);
			}

			// On AUX_GPI2 the notice depends on whether the new key is SEND_EMERGENCY_CALL.
			if (objTier.ProgIODefinitions.GetPinName(lngRecordNr - 1) == "AUX_GPI2")
			{
				newPinAction = objTier.ProgIODefinitions.GetDigitalIOActionKey(System.Convert.ToString(Value), true);

                if (Microsoft.VisualBasic.Strings.StrComp(newPinAction, "SEND_EMERGENCY_CALL", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
				{
                    infoMessage = Resources.ToSetTheRadioToEnterEmergencyModeFromAPoweredOffStateTheHardwareLinkLk3MustBeFittedDefaultFactoryCon;
				}
				else
				{
					infoMessage = Resources.ToSelectAnActionOtherThanEmergencyModeForAux_Gpi2TheHardwareLinkLk3MustBeRemoved;
				}
				objError.MsgBox(infoMessage, MsgBoxStyle.Information);
			}

			// On CH_GPIO1, TOGGLE_SLEEP_MODE forces a Low active state. Other actions leave the
			// active state alone.
			if (objTier.ProgIODefinitions.GetPinName(lngRecordNr - 1) == "CH_GPIO1")
			{
				newPinAction = objTier.ProgIODefinitions.GetDigitalIOActionKey(System.Convert.ToString(Value), true);
				if (Microsoft.VisualBasic.Strings.StrComp(newPinAction, "TOGGLE_SLEEP_MODE", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
				{
					((Types.IPartitionReader)objTier.CurrentProvider).get_Field("DigitalIOActiveState").set_ValueString(lngRecordNr, Resources.Low);
				}
			}

			//Check BCD
			sChangingActionTo = objTier.ProgIODefinitions.GetDigitalIOActionKey(oldAction, true);
			// True when the old action is any of BCD_INPUT_0 to BCD_INPUT_4.
			if (Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "BCD_INPUT_0", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
				Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "BCD_INPUT_1", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
				Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "BCD_INPUT_2", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
				Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "BCD_INPUT_3", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
				Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "BCD_INPUT_4", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
			{
				blnBCDAction = true;
			}

			//Check Debounce
			sChangingActionTo = objTier.ProgIODefinitions.GetDigitalIOActionKey(System.Convert.ToString(Value), true);
			// True when the new action is any of BCD_INPUT_0 to BCD_INPUT_4.
			if (Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "BCD_INPUT_0", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
				Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "BCD_INPUT_1", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
				Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "BCD_INPUT_2", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
				Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "BCD_INPUT_3", Microsoft.VisualBasic.CompareMethod.Binary) == 0 |
				Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "BCD_INPUT_4", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
			{
				blnSetDebounce = true;
			}

			//Check if debounce needs to be changed
			if (!blnBCDAction & blnSetDebounce)
			{
				((Types.IPartitionReader)dbProv).get_Field("DigitalIODebounceTime").set_ValueString(lngRecordNr, "10");
				// Debounce is reset to "10" only when the action crosses into or out of the BCD
				// group. Example: old BCD_INPUT_2 with new no action sets "10". Moving from
				// BCD_INPUT_1 to BCD_INPUT_3 leaves debounce unchanged.
				if (lngRecordNr == 1)
				{
					((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
				}
			}
			else if (blnBCDAction & !blnSetDebounce)
			{
				((Types.IPartitionReader)dbProv).get_Field("DigitalIODebounceTime").set_ValueString(lngRecordNr, "10");
				if (lngRecordNr == 1)
				{
					((Types.IPartitionReader)dbProv).get_Field(strUIID).set_ValueString(lngRecordNr, Value);
				}
			}
			// The action is stored only after every rejecting check has passed. From here on the
			// method always returns true.
			actionField.set_ValueString(lngRecordNr, Value);

			// Hide and show the output signal type
			objTier.ProviderOwner.GetComboItemsByUIID(dbProv, "DigitalIOSignalType", lngRecordNr, list);
			((Types.IPartitionReader)dbProv).get_Field("DigitalIOSignalType").set_ValueString(lngRecordNr, list[0]);

			// The current direction picks RTS for Input and CTS for Output. Leaving an RTS or CTS
			// action zeroes the reference, and selecting one stores this pin's ID. Re-selecting
			// the same RTS action fails the first test, so the second test rewrites the same ID.
			if (ValidateDigitalIOActionRet)
			{
				if (((Types.IPartitionReader)dbProv).get_Field("DigitalIODirection").get_ValueString(lngRecordNr) == Resources.Info_Input)
				{
					sChangingActionTo = objTier.ProgIODefinitions.GetDigitalIOActionKey(oldAction, true);
					// The old action decides whether the RTS reference is cleared. Selecting RTS
					// control records this pin's ID.
					if (Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "RTS_CONTROL", Microsoft.VisualBasic.CompareMethod.Binary) == 0 & !(Microsoft.VisualBasic.Strings.StrComp(Value, oldAction, Microsoft.VisualBasic.CompareMethod.Binary) == 0))
					{
						((Types.IPartitionReader)dbProv).get_Field("IOPRTS").set_ValueLong(1, 0);
					}
					else if (Microsoft.VisualBasic.Strings.StrComp(objTier.ProgIODefinitions.GetDigitalIOActionKey(Value, true), "RTS_CONTROL", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
					{
						((Types.IPartitionReader)dbProv).get_Field("IOPRTS").set_ValueLong(1, objTier.ProgIODefinitions.GetDigitalIOPinID(((Types.IPartitionReader)dbProv).get_Field("DigitalIOPin").get_ValueString(lngRecordNr)));
					}
				}
				else if (((Types.IPartitionReader)dbProv).get_Field("DigitalIODirection").get_ValueString(lngRecordNr) == Resources.Info_Output)
				{
					// The Output side uses the false lookup flag and the IOPCTS field, and
					// otherwise mirrors the Input logic.
					sChangingActionTo = objTier.ProgIODefinitions.GetDigitalIOActionKey(oldAction, false);
					if (Microsoft.VisualBasic.Strings.StrComp(sChangingActionTo, "CTS_CONTROL", Microsoft.VisualBasic.CompareMethod.Binary) == 0 & !(Microsoft.VisualBasic.Strings.StrComp(Value, oldAction, Microsoft.VisualBasic.CompareMethod.Binary) == 0))
					{
						((Types.IPartitionReader)dbProv).get_Field("IOPCTS").set_ValueLong(1, 0);
					}
					else if (Microsoft.VisualBasic.Strings.StrComp(objTier.ProgIODefinitions.GetDigitalIOActionKey(Value, false), "CTS_CONTROL", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
					{
						((Types.IPartitionReader)dbProv).get_Field("IOPCTS").set_ValueLong(1, objTier.ProgIODefinitions.GetDigitalIOPinID(((Types.IPartitionReader)dbProv).get_Field("DigitalIOPin").get_ValueString(lngRecordNr)));
					}
				}
			}

			return ValidateDigitalIOActionRet;
		}

		/// <summary>
		/// Applies only to records whose direction is Input and when Value is not empty. It rejects
		/// a target that another record already mirrors to and writes nothing. Output or empty
		/// directions always return true.
		/// </summary>
		public static bool ValidateDigitalIOMirroredTo(Types.Itier objTier, string strUIID, string Value, int lngRecordNr)
		{
			bool ValidateDigitalIOMirroredToRet = false;

			int X = 0;

			string ErrMsg = string.Empty;

			ValidateDigitalIOMirroredToRet = true;

			Types.Iprovider dbProv = objTier.CurrentProvider;

			//Do not allow to mirror to a pin that is if the direction is set as input
			if (((Types.IPartitionReader)dbProv).get_Field("DigitalIODirection").get_ValueString(lngRecordNr) == Resources.Info_Input & !string.IsNullOrEmpty(Value))
			{
				for (X = 1; X <= ((Types.IPartitionReader)dbProv).get_Field("DigitalIOPin").RecordCount; X++)
				{
					if (((Types.IPartitionReader)dbProv).get_Field("DigitalIOMirroredTo").get_ValueString(X) == Value & !(lngRecordNr == X))
					{
						ErrMsg = Resources.ThePin_Tk0_IsAlreadySetToMirrorThePin_Tk1_OnlyOneInputPinCanMirrorToAnOutputPin;
						objTier.Messenger.MsgBox(ErrMsg, MsgBoxStyle.Exclamation, ((Types.IPartitionReader)dbProv).get_Field("DigitalIOPin").get_ValueString(X), Value);
						return false;
					}
				}
			}

			return ValidateDigitalIOMirroredToRet;
		}

		/// <summary>
		/// Value is a pin ID, where 0 means no pin. strUIID is IOPRTS or IOPCTS. The method rejects
		/// a pin that is already the current choice or already has an action. It then resets the
		/// previous pin's row and sets up the new pin's row. The IOPRTS or IOPCTS value itself is
		/// not written here.
		/// </summary>
		public static bool ValidateCTSRTS(Types.Itier objTier, string strUIID, byte Value, int lngRecordNr)
		{
			bool ValidateCTSRTSRet = false;
			string strPinName = string.Empty;
			int lngRow = 0;
			string ErrMsg = string.Empty;

			Types.Iprovider dbProv = objTier.CurrentProvider;

			string strAction = string.Empty;
			byte bCurVal = 0;
			ValidateCTSRTSRet = true;

			strPinName = objTier.ProgIODefinitions.GetDigitalIOPinName(Value);

			if (Value != 0)
			{
				//make sure that the user is not assigning the same RTS to as is currently set
				if (strUIID == "IOPRTS")
				{
					// This compares against the record lngRecordNr, while later reads of the same
					// field use record 1.
					if (Value == ((Types.IPartitionReader)dbProv).get_Field("IOPRTS").get_ValueLong(lngRecordNr))
					{
						ErrMsg = Resources.RtsFlowControlIsAlreadySetTo_Tk0_PleaseSelectAnotherPin;
						objTier.Messenger.MsgBox(ErrMsg, MsgBoxStyle.Exclamation, strPinName);
						return false;
					}
				}
				else if (strUIID == "IOPCTS")
				{
					if (Value == ((Types.IPartitionReader)dbProv).get_Field("IOPCTS").get_ValueLong(lngRecordNr))
					{
						ErrMsg = Resources.CtsFlowControlIsAlreadySetTo_Tk0_PleaseSelectAnotherPin;
						objTier.Messenger.MsgBox(ErrMsg, MsgBoxStyle.Exclamation, strPinName);
						return false;
					}
				}
			}

			//Get the grid row that this pin is actually on
			lngRow = objTier.ProgIODefinitions.GetDigitalIOGridRow(strPinName);

			// A grid row of 0 means the pin name was not found. The currently stored pin's row is
			// used instead for the action check.
			if (lngRow == 0)
			{
				//the pin passed was actually invalid, so blank out the control
				strPinName = objTier.ProgIODefinitions.GetDigitalIOPinName(System.Convert.ToByte(((Types.IPartitionReader)dbProv).get_Field(strUIID).get_ValueLong(1)));
				lngRow = objTier.ProgIODefinitions.GetDigitalIOGridRow(strPinName);
			}

			//See if the pin the user wants to use is currently selected
			strAction = ((Types.IPartitionReader)dbProv).get_Field("1108.Action").get_ValueString(lngRow);
			// Rejects a nonzero pin whose row already holds any action other than no action.
			if (strAction != Resources.Info_NoAction & !(Value == 0))
			{
				ErrMsg = Resources.ThePin_Tk0_IsAlreadyAssignedToTheAction_Tk1_;
				objTier.Messenger.MsgBox(ErrMsg, MsgBoxStyle.Exclamation, strPinName, strAction);
				return false;
			}

			//Get the pin that was currently selected and restore it's settings (if appropriate)
			bCurVal = System.Convert.ToByte(((Types.IPartitionReader)dbProv).get_Field(strUIID).get_ValueLong(1));
			// The previous pin's row is restored to an empty direction, the default label and no
			// action, with active state, debounce and signal type cleared. The mirror field is not
			// cleared here.
			if (bCurVal != 0)
			{
				lngRow = objTier.ProgIODefinitions.GetDigitalIOGridRow(objTier.ProgIODefinitions.GetDigitalIOPinName(bCurVal));
				var dbItem = ((Types.IPartitionReader)dbProv).Items[1108];

				dbItem.Fields["Direction"].set_ValueString(lngRow, "");
				dbItem.Fields["Label"].set_ValueString(lngRow, dbItem.Fields["Label"].get_DefaultRecordValue(lngRow));
				dbItem.Fields["Action"].set_ValueString(lngRow, Resources.Info_NoAction);
				dbItem.Fields["ActiveState"].set_ValueString(lngRow, "");
				dbItem.Fields["DebounceTime"].set_ValueString(lngRow, "");
				dbItem.Fields["SignalType"].set_ValueString(lngRow, "");
			}

			lngRow = objTier.ProgIODefinitions.GetDigitalIOGridRow(objTier.ProgIODefinitions.GetDigitalIOPinName(Value));
			// A row of 0 means there is no grid row for the new pin, so nothing is set up.
			if (lngRow != 0)
			{
				//default the fields for RTS and CTS
				if (strUIID == "IOPRTS")
				{
					var dbItem = ((Types.IPartitionReader)dbProv).Items[1108];

					// An RTS pin becomes an Input labelled RTS with the RTS_CONTROL action name,
					// debounce "0" and an empty signal type.
					dbItem.Fields["Direction"].set_ValueString(lngRow, Resources.Info_Input);
					dbItem.Fields["Label"].set_ValueString(lngRow, "RTS");
					dbItem.Fields["Action"].set_ValueString(lngRow, objTier.ProgIODefinitions.GetDigitalIOActionNameByKey("RTS_CONTROL", true));
					dbItem.Fields["DebounceTime"].set_ValueString(lngRow, "0");
					dbItem.Fields["SignalType"].set_ValueString(lngRow, "");
				}

				else if (strUIID == "IOPCTS")
				{
					var dbItem = ((Types.IPartitionReader)dbProv).Items[1108];

					// A CTS pin becomes an Output labelled CTS with the CTS_CONTROL action name,
					// an empty debounce and a Momentary signal type. Both cases also clear the
					// active state and mirror fields.
					dbItem.Fields["Direction"].set_ValueString(lngRow, Resources.Info_Output);
					dbItem.Fields["Label"].set_ValueString(lngRow, "CTS");
					dbItem.Fields["Action"].set_ValueString(lngRow, objTier.ProgIODefinitions.GetDigitalIOActionNameByKey("CTS_CONTROL", false));
					dbItem.Fields["DebounceTime"].set_ValueString(lngRow, "");
					dbItem.Fields["SignalType"].set_ValueString(lngRow, Resources.Momentary);
				}

				((Types.IPartitionReader)dbProv).get_Field("DigitalIOActiveState").set_ValueString(lngRow, "");
				((Types.IPartitionReader)dbProv).get_Field("DigitalIOMirroredTo").set_ValueString(lngRow, "");
			}
			return ValidateCTSRTSRet;
		}

		/// <summary>
		/// Branches on strUIID. A tap in or tap out value is checked by row, stored, and then its
		/// dependent type and unmute fields are reset to combo entries. A changed type resets only
		/// its matching unmute condition. The list holds one empty string from the start, so
		/// list[0] can be read even if a lookup leaves the list unchanged.
		/// </summary>
		public static bool ValidateAudioTap(Types.Itier objTier, string strUIID, object Value, int lngRecordNr)
		{
			bool ValidateAudioTapRet = false;
			var list = new System.Collections.Generic.List<string>();

			string errMessage = string.Empty;

			Types.Iprovider dbProv = null;
			list.Add(string.Empty);
			//assign references
			dbProv = objTier.CurrentProvider;

			ValidateAudioTapRet = true;

			switch (strUIID)
			{
				case "AudioIOTapIn":

					// Convert.ToInt32 returns 0 for null and throws for a value that cannot be
					// converted.
					int localValue = System.Convert.ToInt32(Value);

					switch (lngRecordNr)
					{
                        //Tap in this row
						case 1:
							// Row 1 accepts only 0, 1, 2, 4, 5, 7 and 10. Example: 3 is rejected
							// with a message and nothing is written.
							switch (localValue)
							{
								case 0:
								case 1:
								case 2:
								case 4:
								case 5:
								case 7:
								case 10:
									break;
								default:
									errMessage = Resources.YouMayOnlyChooseTapInPointsR7AndR10Here;
									objTier.Messenger.MsgBox(errMessage, MsgBoxStyle.Exclamation);
									return false;
							}
							break;

                        //Tap in other rows
						case 2:
						case 3:
						case 4:
							// Rows 2 to 4 reject 1, 2, 4, 5 and 7 and accept anything else, such
							// as 0, 3 or 10. Rows above 4 are not checked.
							switch (localValue)
							{
								case 1:
								case 2:
								case 4:
								case 5:
								case 7:
									errMessage = Resources.YouMayNotChooseTapInPointR7Here;
									objTier.Messenger.MsgBox(errMessage, MsgBoxStyle.Exclamation);
									return false;
							}
							break;
					}

					// The conditional write and the unconditional write below store the same
					// value, so every row ends up holding localValue.
					if (lngRecordNr > 1 & !(localValue == 0))
					{
                        ((Types.IPartitionReader)dbProv).get_Field("AudioIOTapIn").set_ValueLong(lngRecordNr, localValue);
                    }
                    ((Types.IPartitionReader)dbProv).get_Field("AudioIOTapIn").set_ValueLong(lngRecordNr, localValue);

					// The tap-in type is written before the unmute-condition lookup runs, and each
					// field takes the first entry from its lookup.
					objTier.ProviderOwner.GetComboItemsByUIID(dbProv, "TapInType", lngRecordNr, list);

					((Types.IPartitionReader)dbProv).get_Field("TapInType").set_ValueString(lngRecordNr, list[0]);

					objTier.ProviderOwner.GetComboItemsByUIID(dbProv, "TapInUnmuteCondition", lngRecordNr, list);
					((Types.IPartitionReader)dbProv).get_Field("TapInUnmuteCondition").set_ValueString(lngRecordNr, list[0]);
					break;

				case "AudioIOTapOut":

					int iTapOut = System.Convert.ToInt32(Value);
					// Row 1 uses the same allowed set as tap in. Rows 2 to 4 reject the same five
					// values.
					switch (lngRecordNr)
					{
						case 1:
							switch (iTapOut)
							{
								case 0:
								case 1:
								case 2:
								case 4:
								case 5:
								case 7:
								case 10:
									break;
								default:
									errMessage = Resources.YouMayNotChooseTapInPointsT3AndT4Here;
									objTier.Messenger.MsgBox(errMessage, MsgBoxStyle.Exclamation);
									return false;
							}
							break;

						case 2:
						case 3:
						case 4:
							switch (iTapOut)
							{
								case 1:
								case 2:
								case 4:
								case 5:
								case 7:
									errMessage = Resources.YouMayOnlyChooseTapInPointsT3T4AndR10Here;
									objTier.Messenger.MsgBox(errMessage, MsgBoxStyle.Exclamation);
									return false;
							}
							break;
					}

					((Types.IPartitionReader)dbProv).get_Field("AudioIOTapOut").set_ValueLong(lngRecordNr, iTapOut);
					// The value is stored, then the tap-out type is chosen from the combo list.
					objTier.ProviderOwner.GetComboItemsByUIID(dbProv, "TapOutType", lngRecordNr, list);

					// 0 and unlisted values take list[0], and the listed values take list[1].
					// Example: 3 on row 2 passes validation and gets list[1], while 6 gets
					// list[0]. list[1] requires the lookup to supply at least two entries.
					switch (iTapOut)
					{
						case 0:
							((Types.IPartitionReader)dbProv).get_Field("TapOutType").set_ValueString(lngRecordNr, list[0]);
							break;

						case 1:
						case 2:
						case 3:
						case 4:
						case 5:
						case 7:
						case 10:
							((Types.IPartitionReader)dbProv).get_Field("TapOutType").set_ValueString(lngRecordNr, list[1]);
							break;

						default:
							((Types.IPartitionReader)dbProv).get_Field("TapOutType").set_ValueString(lngRecordNr, list[0]);
							break;
					}

					// The unmute condition is reset after the type is written, taking the first
					// entry.
					objTier.ProviderOwner.GetComboItemsByUIID(dbProv, "TapOutUnmuteCondition", lngRecordNr, list);
					((Types.IPartitionReader)dbProv).get_Field("TapOutUnmuteCondition").set_ValueString(lngRecordNr, list[0]);


					break;

				// Changing a type resets only the matching unmute condition to its first combo
				// entry.
				case "TapInType":
					objTier.ProviderOwner.GetComboItemsByUIID(dbProv, "TapInUnmuteCondition", lngRecordNr, list);
					((Types.IPartitionReader)dbProv).get_Field("TapInUnmuteCondition").set_ValueString(lngRecordNr, list[0]);

					break;
				case "TapOutType":
					objTier.ProviderOwner.GetComboItemsByUIID(dbProv, "TapOutUnmuteCondition", lngRecordNr, list);
					((Types.IPartitionReader)dbProv).get_Field("TapOutUnmuteCondition").set_ValueString(lngRecordNr, list[0]);
					break;

			}
			
			return ValidateAudioTapRet;
		}

		/// <summary>
		/// Checks rows 1 to 4 of item 59. If the tap in or tap out type equals the name from
		/// GetAudioIOTapTypeName(4), the other type must equal it too and both tap values must
		/// match. In that case the two unmute conditions must also match. One message is shown at
		/// the end if any row fails.
		/// </summary>
		public static bool ValidateProgIOForm(Types.Itier objTier)
		{
			bool ValidateProgIOFormRet = false;
			int X = 0;
			string ErrMessage = string.Empty;

			ValidateProgIOFormRet = true;

			var dbItem = ((Types.IPartitionReader)objTier.CurrentProvider).Items[59];

			for (X = 1; X <= 4; X++)
			{
				// After the first failure the pairing test is skipped for later rows. The unmute
				// test still runs, but the result is already false.
				if (ValidateProgIOFormRet)
				{
					if (dbItem.Fields["TapInType"].get_ValueString(X) == modProgrammableIODefinitions.GetAudioIOTapTypeName(4))
					{
						// Example: TapIn 5 and TapOut 7 fail even when both types match.
						if (dbItem.Fields["TapOutType"].get_ValueString(X) != modProgrammableIODefinitions.GetAudioIOTapTypeName(4) | !(dbItem.Fields["AudioIOTapIn"].get_ValueLong(X) == dbItem.Fields["AudioIOTapOut"].get_ValueLong(X)))
						{
							ValidateProgIOFormRet = false;
						}
					}
					else if (dbItem.Fields["TapOutType"].get_ValueString(X) == modProgrammableIODefinitions.GetAudioIOTapTypeName(4) && dbItem.Fields["TapInType"].get_ValueString(X) != modProgrammableIODefinitions.GetAudioIOTapTypeName(4) | !(dbItem.Fields["AudioIOTapIn"].get_ValueLong(X) == dbItem.Fields["AudioIOTapOut"].get_ValueLong(X)))
					{
						ValidateProgIOFormRet = false;
					}
				}

				// The unmute conditions are compared only when the in type is the named type.
				if (dbItem.Fields["TapInType"].get_ValueString(X) == modProgrammableIODefinitions.GetAudioIOTapTypeName(4))
				{
					if (dbItem.Fields["TapInUnmuteCondition"].get_ValueString(X) != dbItem.Fields["TapOutUnmuteCondition"].get_ValueString(X))
					{
						ValidateProgIOFormRet = false;
					}
				}
			}

			// A single exclamation message covers every failing row and rule.
			if (!ValidateProgIOFormRet)
			{
                ErrMessage = Resources.IfATapTypeIsSetToSpliceThenTheCorrespondingInOrOutTapTypeMustBeSpliceBothTapPointsMustAlsoBeIdentica;
				objTier.Messenger.MsgBox(ErrMessage, MsgBoxStyle.Exclamation);
			}
			return ValidateProgIOFormRet;
		}
	}
}
