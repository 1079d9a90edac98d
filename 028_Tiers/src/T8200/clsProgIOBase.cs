/*
 * Reads and rewrites the programmable IO, BCD event and audio tables of a provider, and checks
 * them with user prompts shown through the tier's messenger. Every pin-name and grid-row lookup
 * goes through ProgIODefs, which must be set before any pin method runs. BCD events make a round
 * trip: GenerateBCDEvents turns stored record numbers into zone, channel or status text,
 * FormValidateBcdEvents checks that text, and SetBCDEvents turns it back into record numbers. The
 * PA speaker features reserve IO1 and IO7 (PA speaker) and IO3 to IO5 (adjustable PA). The enable
 * and disable hooks write those pin rows, and the validation methods refuse edits to them.
 */
using ComVectorLib1;
using System.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Text;
using Garteno.DataSchema;
using Types;
using XpaCore;
using TerminalSupportSoftwareResources;

namespace Tiers.T8200
{
	using TerminalSupportSoftwareResources = TerminalSupportSoftwareResources.Properties.Resources;

	/// <summary>
	/// Base object for Prog IO objects
	/// </summary>
	public abstract class clsProgIOBase
	{
		#region Properties

		/// <summary>
		/// Maps pin IDs to names and pin names to grid rows; it is null until assigned, and every
		/// pin lookup below dereferences it.
		/// </summary>
		internal clsProgIODefs ProgIODefs { get; set; }

		#endregion

		/// <summary>
		/// Convert.ToByte throws OverflowException for an enum value outside 0 to 255, so only
		/// byte-sized line IDs reach the lookup.
		/// </summary>
		public virtual string GetDigitalIOPinName(iogpio_sysLineId_t pinId)
		{
			return ProgIODefs.GetDigitalIOPinName(Convert.ToByte(pinId));
		}


		public virtual int GetDigitalIOGridRow(string pinName)
		{
			return ProgIODefs.GetDigitalIOGridRow(pinName);
		}

		/// <summary>
		/// Gets the display text for a mode by passing its integer value to the op-mode field's
		/// enum string lookup.
		/// </summary>
		public string ModeString(Iprovider provider, rdclcm_uiOpMode_t mode)
		{
			return provider.Torso().DSDBM_DIGITAL_IO_ENTRIES.DSDBM_DIGIO_OP_MODE.GetEnumString((int)mode);
		}


		public void RemoveSendChannelPresetCall(Iprovider destProvider)
		{
			// Records are read through the field collection of this one table, addressed by record
			// number.
			var progIO = destProvider.Items[(int)Tables.prio_gpio_entries];

			// Entries in op mode 1 are excluded, so they keep their preset-call actions. Only the
			// listed fields, including the action fields, are defaulted.
			var recordsToReset = from recordNumber in progIO.RecordNumbers
								 where ((progIO.Fields["DigitalIOInputActivationAction"].get_ValueLong(recordNumber) == (int)uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_SEND_CHANNEL_PRESET_CALL) ||
								 (progIO.Fields["DigitalIOInputDeactivationAction"].get_ValueLong(recordNumber) == (int)uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_SEND_CHANNEL_PRESET_CALL))
								 where progIO.Fields["DSDBM_MPT_GPIO_OP_MODE"].get_ValueLong(recordNumber) != 1
								 select recordNumber;


			// The query is lazy, so each record is tested just before its own fields are reset,
			// and each test reads only that record's values.
			foreach (int recordNumber in recordsToReset)
			{
				//Default the IO entry
				progIO.Fields["DigitalIOInputDirection"].set_ValueLong(recordNumber, Convert.ToInt32(progIO.Fields["DigitalIOInputDirection"].get_DefaultRecordValue(recordNumber)));
				progIO.Fields["DigitalIOInputActivationAction"].set_ValueLong(recordNumber, Convert.ToInt32(progIO.Fields["DigitalIOInputActivationAction"].get_DefaultRecordValue(recordNumber)));
				progIO.Fields["DigitalIOInputDeactivationAction"].set_ValueLong(recordNumber, Convert.ToInt32(progIO.Fields["DigitalIOInputDeactivationAction"].get_DefaultRecordValue(recordNumber)));
				progIO.Fields["DigitalIOInputActiveState"].set_ValueLong(recordNumber, Convert.ToInt32(progIO.Fields["DigitalIOInputActiveState"].get_DefaultRecordValue(recordNumber)));
				progIO.Fields["DigitalIOInputDebounceTime"].set_ValueLong(recordNumber, Convert.ToInt32(progIO.Fields["DigitalIOInputDebounceTime"].get_DefaultRecordValue(recordNumber)));
				progIO.Fields["DSDBM_MPT_GPIO_OP_MODE"].set_ValueLong(recordNumber, Convert.ToInt32(progIO.Fields["DSDBM_MPT_GPIO_OP_MODE"].get_DefaultRecordValue(recordNumber)));
				progIO.Fields["DigitalIOInputLabel"].set_ValueString(recordNumber, progIO.Fields["DigitalIOInputLabel"].get_DefaultRecordValue(recordNumber));
			}
		}

		public void GetActionParameters(Iprovider Provider, string DerivedFieldID, int RecordNr)
		{
			// The switch assigns a value in every branch, so this starting value is always
			// replaced.
			uiprio_inputTriggeredActions_t ActiveAction = (uiprio_inputTriggeredActions_t)0;
			string ZoneVariableID = string.Empty;
			string ChannelVariableID = string.Empty;
			int ActiveGPIORow;
			int ChannelZone;
			int ChannelID;
			int ChannelBlock;
			int i;
			string derivedField = DerivedFieldID;
			switch (derivedField)
			{
				case "0.DSDBM_PRESET_CHANNEL_NR":
					ActiveAction = uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_SWITCH_TO_PRESET_CHANNEL;
					ZoneVariableID = "DSDBM_PRESET_ZONE_ID";
					ChannelVariableID = "ActionParamPresetChannel";
					break;

				case "0.DSDBM_HOME_CHANNEL_NR":
					ActiveAction = uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_SWITCH_TO_HOME_CHANNEL;
					ZoneVariableID = "DSDBM_HOME_ZONE_ID";
					ChannelVariableID = "ActionParamHomeChannel";
					break;

				case "0.EmergencyMode":
					ActiveAction = uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_INITIATE_EMERGENCY_MODE;
					break;

				case "0.UnMuteAudioOutput":
					ActiveAction = uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_UNMUTE_INT_AND_EXT_AUDIO;
					break;

				case "0.MuteAudioOutput":
					ActiveAction = uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_MUTE_INT_AND_EXT_AUDIO;
					break;

				case "0.ToggleMuteExternalAudio":
					ActiveAction = uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_TOGGLE_MUTE_EXT_AUDIO;
					break;

				case "0.DSDBM_CHANNEL_PRESET_CALL_NR":
					ActiveAction = uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_SEND_CHANNEL_PRESET_CALL;
					break;

				case "0.DSDBM_NETWORK_PRESET_CALL_NR":
					ActiveAction = uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_INITIATE_INFRASTRUCTURE_BASED_CALL;
					break;

				// An unknown derived field ID gets -1, which fails the check below, so nothing is
				// looked up or written.
				default:
					ActiveAction = (uiprio_inputTriggeredActions_t)(-1);
					break;
			}
			if (ActiveAction > (uiprio_inputTriggeredActions_t)(-1))
			{
				// Records are 1-based; only the activation action is compared, and the first
				// matching record decides the result through the return below.
				for (i = 1; i <= Provider.Items[(int)Tables.prio_gpio_entries].RecordCount; i++)
				{
					if (Provider.get_Field("55.DigitalIOInputActivationAction").get_ValueLong(i) == Convert.ToInt64(ActiveAction))
					{
						ActiveGPIORow = Provider.get_Field("55.GPIOActivation1").get_ValueLong(i);
						// For preset and home channel actions, the stored GPIO value is a 0-based
						// CIB row. For example, 4 reads CIB record 5.
						if (ActiveAction == uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_SWITCH_TO_PRESET_CHANNEL || ActiveAction == uiPRIORITY_DEF.RECEIVER_ACTIVATION_ACTION_SWITCH_TO_HOME_CHANNEL)
						{
							ChannelID = Provider.Items[(int)Tables.cib_table].Fields["CibChannelID"].get_ValueLong(ActiveGPIORow + 1);
							ChannelZone = Provider.Items[(int)Tables.cib_table].Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(ActiveGPIORow + 1);
							ChannelBlock = Provider.Items[(int)Tables.cib_table].Fields["CibChannelBlockRec"].get_ValueLong(ActiveGPIORow + 1);
							// The derived field receives the CIB channel number, the zone variable
							// gets the channel block and the channel variable gets the channel ID.
							ActiveGPIORow = ChannelZone;

							Provider.get_Field(DerivedFieldID).set_ValueLong(1, ActiveGPIORow);
							Provider.get_Field(ZoneVariableID).set_ValueLong(1, ChannelBlock);
							Provider.get_Field(ChannelVariableID).set_ValueLong(1, ChannelID);
						}
						else
							Provider.get_Field(DerivedFieldID).set_ValueLong(1, ActiveGPIORow);
						// Stops at the first match; if no record matches, no field is written.
						return;
					}

				}

			}
		}

		public bool GenerateBCDEvents(Itier tier)
		{

			var objFields = tier.CurrentProvider.Items[(int)Tables.cib_table];
			var objBCDEvents = tier.CurrentProvider.Items[(int)Tables.bcd_events];
			// Numbers each record with its current position, so SetBCDEvents can sort by this
			// index later.
			for (int i = 1; i <= objBCDEvents.RecordCount; i++)
			{
				objBCDEvents.Fields["DSDBM_BCD_INDEX"].set_ValueLong(i, i);

				int bcdRecordNumber = objBCDEvents.Fields["DSDBM_BCD_RECORD_NUMBER"].get_ValueLong(i);
				switch ((uiprio_bcdIndexType_t)(objBCDEvents.Fields["DSDBM_BCD_INDEX_TYPE"].get_ValueLong(i)))
				{
					case uiprio_bcdIndexType_t.UIPRIO_BCD_INDEX_TYPE_CIB_RECORD:
						// Stored CIB record numbers are 0-based here. For example, a stored 2
						// reads CIB record 3 for the zone and channel text.
						bcdRecordNumber += 1;
						objBCDEvents.Fields["DSDBM_BCD_ZONE"].set_ValueString(i, System.Convert.ToString(objFields.Fields["CibChannelBlockRec"].get_ValueLong(bcdRecordNumber)));
						objBCDEvents.Fields["DSDBM_BCD_CHANNEL"].set_ValueString(i, Convert.ToString(objFields.Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(bcdRecordNumber)));
						break;

					case uiprio_bcdIndexType_t.UIPRIO_BCD_INDEX_TYPE_STATUS:
						// For status events, the stored number itself becomes the status text;
						// other index types get only the index.
						objBCDEvents.Fields["DSDBM_BCD_STATUS"].set_ValueString(i, Convert.ToString(bcdRecordNumber));
						break;
				}
			}
			return true;

		}

		public bool SetBCDEvents(Itier tier)
		{

			var objBCDEvents = tier.CurrentProvider.Items[(int)Tables.bcd_events];
			// Sorting by the index written in GenerateBCDEvents puts records back in that numbered
			// order before record numbers are recomputed.
			objBCDEvents.SortValuesByField(new string[] { "DSDBM_BCD_INDEX" });
			for (int i = 1; i <= objBCDEvents.RecordCount; i++)
			{
				switch ((uiprio_bcdIndexType_t)(objBCDEvents.Fields["DSDBM_BCD_INDEX_TYPE"].get_ValueLong(i)))
				{
					case uiprio_bcdIndexType_t.UIPRIO_BCD_INDEX_TYPE_CIB_RECORD:
						// Convert.ToInt32 throws on empty or non-numeric text;
						// FormValidateBcdEvents rejects empty zone, channel and status values
						// first.
						objBCDEvents.Fields["DSDBM_BCD_RECORD_NUMBER"].set_ValueLong(i, TierSupport.gobjLocalTier.CibTable.FindCibRec(tier, Convert.ToInt32(objBCDEvents.Fields["DSDBM_BCD_ZONE"].get_ValueString(i)), Convert.ToInt32(objBCDEvents.Fields["DSDBM_BCD_CHANNEL"].get_ValueString(i)), CVOptBase.optBaseOne));
						break;

					case uiprio_bcdIndexType_t.UIPRIO_BCD_INDEX_TYPE_STATUS:
						// The status text is parsed back into the record-number field, reversing
						// GenerateBCDEvents.
						objBCDEvents.Fields["DSDBM_BCD_RECORD_NUMBER"].set_ValueLong(i, Convert.ToInt32(objBCDEvents.Fields["DSDBM_BCD_STATUS"].get_ValueString(i)));
						break;
				}
			}
			return true;

		}

		public bool FormValidateBcdEvents(Itier tier)
		{
			string strErrorMsg = string.Empty;
			bool blnMultiSelected = false;
			// Seen keys are kept so that repeats are flagged; a repeat does not stop the scan.
			VString KnownZoneChannelCombinations = new VString();
			VLong KnownStatuses = new VLong();
			KnownZoneChannelCombinations.Capacity = 31;
			KnownStatuses.Capacity = 31;


			IdbItem objFields = tier.CurrentProvider.Items[(int)Tables.bcd_events];
			for (int i = 1; i <= objFields.RecordCount; i++)
			{


				// Index types other than CIB record and status are not checked.
				switch ((uiprio_bcdIndexType_t)(objFields.Fields["DSDBM_BCD_INDEX_TYPE"].get_ValueLong(i)))
				{
					case uiprio_bcdIndexType_t.UIPRIO_BCD_INDEX_TYPE_CIB_RECORD:
						{
							string Zone = objFields.Fields["DSDBM_BCD_ZONE"].get_ValueString(i);
							string Channel = objFields.Fields["DSDBM_BCD_CHANNEL"].get_ValueString(i);
							//validate
							if (StringType.StrCmp(Zone, "", false) == 0 | StringType.StrCmp(Channel, "", false) == 0)
							{
								// The message is shown with the 1-based record number as its
								// argument, and validation stops at the first empty field.
								strErrorMsg = TerminalSupportSoftwareResources.PleaseSelectAZoneAndChannelForBcdEvent_Tk0_;
								tier.Messenger.MsgBox(strErrorMsg, MsgBoxStyle.Exclamation, Convert.ToString(i));
								return false;
							}

							//check if we have already used it.  If we have, ask the user that it is what they really want to do.
							string zoneAndBlock = Zone + ":" + Channel;
							int actIndex = KnownZoneChannelCombinations.Find(zoneAndBlock, CVSearchDirection.searchForward);
							if (actIndex != -1)
							{
								blnMultiSelected = true;
							}
							else
							{
								// Find returns -1 when the key is not present, so only first
								// occurrences are stored.
								KnownZoneChannelCombinations.Add(zoneAndBlock);
							}
							break;
						}

					case uiprio_bcdIndexType_t.UIPRIO_BCD_INDEX_TYPE_STATUS:
						{
							string bcdEvtStatus = objFields.Fields["DSDBM_BCD_STATUS"].get_ValueString(i);

							//validate
							if (StringType.StrCmp(bcdEvtStatus, "", false) == 0)
							{
								strErrorMsg = TerminalSupportSoftwareResources.PleaseSelectAStatusForBcdEvent_Tk0_;
								tier.Messenger.MsgBox(strErrorMsg, MsgBoxStyle.Exclamation, Convert.ToString(i));
								return false;
							}

							//check if we have already used it.  If we have, ask the user that it is what they really want to do.
							int bcdEvtStatusAsInt = Convert.ToInt32(bcdEvtStatus);
							int bcdActIndex = KnownStatuses.Find(bcdEvtStatusAsInt, CVSearchDirection.searchForward);
							if (bcdActIndex != -1)
							{
								blnMultiSelected = true;
							}
							else
							{
								KnownStatuses.Add(bcdEvtStatusAsInt);
							}
							break;
						}

				}


			}
			// A single Yes/No prompt covers all duplicates; No fails validation, and Yes lets it
			// pass.
			if (blnMultiSelected)
			{
				strErrorMsg = TerminalSupportSoftwareResources.MultipleBcdEventsAreSetToSelectTheSameStatusOrZoneAndChannelDoYouWishToContinue;
				if (tier.Messenger.MsgBox(strErrorMsg, MsgBoxStyle.Information | MsgBoxStyle.YesNo) == MsgBoxResult.No)
				{
					return false;
				}
			}

			return true;

		}


		/// <summary>
		/// Index 1 to 3 selects the PTT name pair used in the audio error messages; any other index
		/// yields empty strings.
		/// </summary>
		void GetPttErrorStrings(Itier tier, int index, out string strPtt, out string strPttOnAudio)
		{
			// Get mic audio to the Prog IO Error strings
			switch (index)
			{
				case 1:
					strPtt = TerminalSupportSoftwareResources.Ptt;
					strPttOnAudio = TerminalSupportSoftwareResources.MicPtt;
					break;
				case 2:
					strPtt = TerminalSupportSoftwareResources.ExternalPtt1;
					strPttOnAudio = TerminalSupportSoftwareResources.Eptt1;
					break;
				case 3:
					strPtt = TerminalSupportSoftwareResources.ExternalPtt2;
					strPttOnAudio = TerminalSupportSoftwareResources.Eptt2;
					// On portable tiers, both names for the third entry are replaced by the
					// programmable PTT text.
					if (CommonGlobals.IsPortable(tier))
					{
						strPtt = TerminalSupportSoftwareResources.ProgrammablePtt;
						strPttOnAudio = TerminalSupportSoftwareResources.ProgrammablePtt;
					}
					break;
				default:
					strPtt = String.Empty;
					strPttOnAudio = String.Empty;
					break;
			}
		}

		public bool FinalValidateAudio(Itier tier)
		{
			string strPtt = string.Empty;
			string strPttOnAudio = string.Empty;			
			
			// Checking if EPTT 2 is tap audio and if IO 2 is not defined as TAP INPUT
			Iprovider objProvider = tier.CurrentProvider;
			if (objProvider.Items[(int)Tables.adio_config_entries].RecordCount > 0)
			{
				//The ptt transmission type only exists for the records before the last one,
				//so the last record is not accessed.
				int Count = objProvider.Items[(int)Tables.adio_config_entries].RecordCount-1;

				// The fvi field names carry the loop number as a suffix, while AudioIOTapIn is
				// read from record iCount + 1. With RecordCount 4, PTTTransmissionType1 to 3 and
				// tap-in records 2 to 4 are checked.
				for (int iCount = 1; iCount <= Count; iCount++)
				{
					// A transmission type of 0 skips both checks for that entry.
					if (objProvider.Items[(int)Tables.fvi].Fields["PTTTransmissionType" + iCount].get_ValueLong(1) != 0)
					{
						// The first rule: a set transmission type with MicSelect 0 needs a nonzero
						// tap-in on the matching audio IO record.
						if (objProvider.Items[(int)Tables.fvi].Fields["MicSelect" + iCount].get_ValueLong(1) == 0)
						{
							if (objProvider.Items[(int)Tables.adio_config_entries].Fields["AudioIOTapIn"].get_ValueLong(iCount + 1) == 0)
							{
								GetPttErrorStrings(tier, iCount, out strPtt, out strPttOnAudio);
								string strErrorMsg = TerminalSupportSoftwareResources.The_Tk0_AudioSourceIsSetToAudioTapInButTheProgrammableIo_Tk1_TapInIsSetToNoneYouMustChangeTheSetting;
								tier.Messenger.MsgBox(strErrorMsg, MsgBoxStyle.Exclamation, strPtt, strPttOnAudio);
								return false;
							}
						}
						else
						{
							// The second rule: a tap-audio transmission type with MicSelect set is
							// rejected when the tap-in is nonzero.
							if (objProvider.Items[(int)Tables.fvi].Fields["PTTTransmissionType" + iCount].get_ValueLong(1) == (long)gdlob_pttType_t.PTT_TYPE_TAP_AUDIO)
							{
								if (objProvider.Items[(int)Tables.fvi].Fields["MicSelect" + iCount].get_ValueLong(1) != 0)
								{
									if (objProvider.Items[(int)Tables.adio_config_entries].Fields["AudioIOTapIn"].get_ValueLong(iCount + 1) != 0)
									{
										GetPttErrorStrings(tier, iCount, out strPtt, out strPttOnAudio);
										// Here the audio-name string fills the first message
										// argument and the PTT name fills the second.
										tier.Messenger.MsgBox(TerminalSupportSoftwareResources.TapInAudioSourceMismatch, MsgBoxStyle.Exclamation, strPttOnAudio, strPtt);
										return false;
									}
								}
							}
						}
					}
				}

			}
			return true;
		}



		/// <summary>
		/// Clears programmable IO pin
		/// </summary>
		/// <param name="provider"></param>
		/// <param name="pinName"></param>
		protected void ClearPin(Iprovider provider, string pinName)
		{
			// The row comes from GetDigitalIOGridRow, so a derived class that overrides the lookup
			// also changes which row is cleared.
			var gridRow = GetDigitalIOGridRow(pinName);

			var row = provider.Torso().DSDBM_DIGITAL_IO_ENTRIES[gridRow];
			row.ResetToDefault();
			// The pin name is written back after the reset, so the row keeps its pin whatever the
			// default holds.
			row.DSDBM_PIN = pinName;
		}

		public virtual bool GetEnabledStateByUIID(Itier tier, string uiid, int recordNumber)
		{
			// If PA Speaker is enabled, prevent users from editing programmable IO 1 and programmable IO 7 
			// (which are used internally to control PA Speaker).

			switch (uiid.ToUpperInvariant())
			{
				case "DIGITALIOACTION":
				case "DIGITALIOACTIVESTATE":
				case "DIGITALIODEBOUNCETIME":
				case "DIGITALIOSIGNALTYPE":
				case "DIGITALIOMIRROREDTO":
				case "DSDBM_DIGIO_OP_MODE":
				case "DIGITALIOLABEL":
					{
						// The pin is read from the given record before both feature checks, and
						// each check compares names obtained through ProgIODefs.
						string pinName = tier.CurrentProvider.Items[(int)Tables.digital_io_entries].Fields["Pin"].get_ValueString(recordNumber);
						if (TierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(tier.CurrentProvider))
						{
							if (pinName == GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO1) ||
								 pinName == GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO7))
							{
								return false;
							}
						}

						// Adjustable PA locks IO3, IO4 and IO5 independently of the PA speaker
						// lock on IO1 and IO7.
						if (TierSupport.gobjLocalTier.PASpeaker.IsAdjustablePAEnabled(tier.CurrentProvider))
						{
							if (pinName == GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO3) ||
								pinName == GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO4) ||
								pinName == GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO5))
							{
								return false;
							}
						}
					}
					break;
			}

			return true;
		}

		public virtual bool ValidateEnablePASpeaker(Itier tier)
		{
			var progIoTable = tier.CurrentProvider.Items[(int)Tables.digital_io_entries];
			var ctsPinName = GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO1);
			var rtsPinName = GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO7);

			// The non-short-circuit | runs both pin checks; if either pin has an action, anything
			// other than Yes cancels the enable.
			if (PinHasAction(progIoTable, ctsPinName) | PinHasAction(progIoTable, rtsPinName))
			{
				var message = TerminalSupportSoftwareResources.TheProgrammableIoPinsIop_Gpio1Iop_Gpio7RequiredToEnableThePaSpeakerAreNotFreeDoYouWishToOverrideTheC;
				if (tier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | MsgBoxStyle.Information) != MsgBoxResult.Yes)
				{
					return false;
				}
			}

			var message2 = new StringBuilder();
			// The resource text is formatted with a newline as its argument.
			message2.AppendFormat(TerminalSupportSoftwareResources.PaSpeakerRequiresAnOptionsBoardToBeInstalledInTheRadio, Environment.NewLine); 

			var optionsBoardTable = tier.CurrentProvider.Items[(int)Tables.fop];
			// On APCO phase 1 mobile tiers, turning on PA speaker also sets the forced options
			// audio flag when it is 0, and the message says so.
			if (CommonGlobals.IsApcoPhase1Tier(tier.CurrentTierInfo.TierName) && CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName)
				&& optionsBoardTable.Fields["DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL"].get_ValueLong(1) == 0)
			{
				message2.AppendLine().Append(TerminalSupportSoftwareResources.InternalOptionsAudioForcedOn);
				optionsBoardTable.Fields["DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL"].set_ValueLong(1, 1);
			}

			// The information message is always shown, and enabling then proceeds with true.
			tier.Messenger.MsgBox(message2.ToString(), MsgBoxStyle.Information);
			return true;
		}


		public virtual void OnPASpeakerEnabled(Iprovider provider)
		{
			// CTS/RTS assignments are cleared before the pins are reprogrammed, so neither setting
			// still points at IO1 or IO7.
			ClearCTSRTSConfig(provider);
			SetPinParameters(provider, iogpio_sysLineId_t.aipui_iopGPIO_IO1, rdclcm_uiOpMode_t.DSDBM_OP_MODE_GPIO, TerminalSupportSoftwareResources.Output, NotTranslated.Speaker, TerminalSupportSoftwareResources.Low, TerminalSupportSoftwareResources.Latching);
			SetPinParameters(provider, iogpio_sysLineId_t.aipui_iopGPIO_IO7, rdclcm_uiOpMode_t.DSDBM_OP_MODE_GPIO, TerminalSupportSoftwareResources.Output, NotTranslated.Speaker, TerminalSupportSoftwareResources.High, "");

			// Listen-in is turned off when PA speaker is enabled; OnPASpeakerDisabled resets it to
			// its default.
			provider.Head().DSDBM_SPECS[1].DSDBM_LISTEN_IN_ENABLED = dsdbm_enable_t.DSDBM_FEATURE_DISABLED;
		}

		public virtual void SetPinParameters(Iprovider provider, iogpio_sysLineId_t pin, rdclcm_uiOpMode_t mode, string direction, string label, string activeState, string signalType)
		{
			var pinName = GetDigitalIOPinName(pin);
			var gridRow = GetDigitalIOGridRow(pinName);
			// Clearing first returns every field not set below to its default before the five
			// values are written.
			ClearPin(provider, pinName);

			var row = provider.Torso().DSDBM_DIGITAL_IO_ENTRIES[gridRow];
			row.DSDBM_DIRECTION = direction;
			row.DSDBM_LABEL = label;
			row.DSDBM_ACTIVE_STATE = activeState;
			row.DSDBM_SIGNAL_TYPE = signalType;
			row.DSDBM_DIGIO_OP_MODE = mode;
		}

		/// <summary>
		/// Both reserved pins go back to default rows, keeping only their pin names.
		/// </summary>
		public virtual void OnPASpeakerDisabled(Iprovider provider)
		{
			var ctsPinName = GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO1);
			var rtsPinName = GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO7);

			ClearPin(provider, ctsPinName);
			ClearPin(provider, rtsPinName);

			//Reset the listen in enable as well.
			provider.get_Field("34.DSDBM_LISTEN_IN_ENABLED").ResetToDefault(1);


		}

		/// <summary>
		/// Sets the CTS and RTS fields to 'None' if the pin is being used by the PA Speaker
		/// </summary>
		/// <param name="provider"></param>
		private void ClearCTSRTSConfig(Iprovider provider)
		{
			var featuresTable = provider.Items[(int)Tables.prio_uik_settings];
			var cts = (pcapps_iopcts_t)featuresTable.Fields["IOPCTS"].get_ValueLong(1);
			var rts = (pcapps_ioprts_t)featuresTable.Fields["IOPRTS"].get_ValueLong(1);

			// Only CTS or RTS values pointing at IO1 or IO7 are changed; any other assignment is
			// left as it is.
			if (cts == pcapps_iopcts_t.ipiopcts_GPIO_IO1 || cts == pcapps_iopcts_t.ipiopcts_GPIO_IO7)
				featuresTable.Fields["IOPCTS"].set_ValueLong(1, Convert.ToInt32(pcapps_iopcts_t.ipiopcts_No_CTS_IO));

			if (rts == pcapps_ioprts_t.ipioprts_GPIO_IO1 || rts == pcapps_ioprts_t.ipioprts_GPIO_IO7)
				featuresTable.Fields["IOPRTS"].set_ValueLong(1, Convert.ToInt32(pcapps_ioprts_t.ipioprts_No_RTS_IO));
		}

		public virtual void ClearPASpeakerAction(Iprovider provider)
		{
			var pin1Name = GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO1);
			var pin1GridRow = GetDigitalIOGridRow(pin1Name);
			// The grid row from ProgIODefs is used directly as the record number in the digital IO
			// table.
			provider.Items[(int)Tables.digital_io_entries].Fields["Action"].set_ValueString(pin1GridRow, TerminalSupportSoftwareResources.NoAction);
		}

		/// <summary>
		/// Determines if the digital IO pin may be enabled for use.
		/// </summary>
		/// <param name="tier"></param>
		/// <param name="recordNumber"></param>
		/// <returns>false if the IO pin may not be enabled.  true if it may be enabled.</returns>
		public virtual bool ValidateDigitalIODirectionForPASpeaker(Itier tier, int recordNumber)
		{
			var progIO = tier.CurrentProvider.Items[(int)Tables.digital_io_entries];
			string pinName = progIO.Fields["Pin"].get_ValueString(recordNumber);

			// The same pin groups as in GetEnabledStateByUIID are refused here, but with a message
			// telling the user why.
			if (TierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(tier.CurrentProvider))
			{
				if (pinName == GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO1) ||
					 pinName == GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO7))
				{
					var message = TerminalSupportSoftwareResources.ThisIoPinIsRequiredByThePaSpeakerFeatureDisableThatFeatureFunctionKeyActionAndMenuItemToClearThisIoP;
					tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);

					return false;
				}
			}

			if (TierSupport.gobjLocalTier.PASpeaker.IsAdjustablePAEnabled(tier.CurrentProvider))
			{
				if (pinName == GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO3) ||
					pinName == GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO4) ||
					pinName == GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO5))
				{
					// On tri-mode tiers, the message names the audio services form that holds the
					// adjustable PA setting.
					var message = XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) 
						? string.Format(TerminalSupportSoftwareResources.ThisPinIsRequiredByAdjustablePaSpeakerDisableTheFeatureToClearThisPin, 
						TerminalSupportSoftwareResources.FormName_usrctlAudioServicesTriModeMobile) 
						: TerminalSupportSoftwareResources.ThisIoPinIsRequiredByThePaSpeakerFeatureDisableThatFeatureFunctionKeyActionAndMenuItemToClearThisIoP;

					tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);

					return false;
				}
			}

			return true;
		}

		/// <summary>
		/// Determines if the CTS/RTS pin may be assigned.
		/// </summary>
		/// <param name="tier"></param>
		/// <param name="sysLineValue"></param>
		/// <param name="pinName"></param>
		/// <returns>false if CTS/RTS may not be assinged to this pin.  
		/// true if it may be assigned.</returns>
		public virtual bool ValidateCtsRtsForPASpeaker(Itier tier, iogpio_sysLineId_t sysLineValue, string pinName)
		{
			if (TierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(tier.CurrentProvider))
			{
				// The check uses the line ID, not the pin name; pinName only fills the message.
				// Adjustable PA pins are not checked here.
				if (sysLineValue == iogpio_sysLineId_t.aipui_iopGPIO_IO1 || sysLineValue == iogpio_sysLineId_t.aipui_iopGPIO_IO7)
				{
					var message = TerminalSupportSoftwareResources.ThisPinIsInUseByThePaSpeakerFeaturePleaseSelectAnotherPinOrDisableThatFeatureAndRetry;
					tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, pinName);
					return false;
				}
			}
			return true;
		}

		public virtual void OnAdjustablePADisabled(Iprovider provider)
		{
			ClearPin(provider, GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO3));
			ClearPin(provider, GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO4));
			ClearPin(provider, GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO5));
		}

		public virtual void OnAdjustablePAEnabled(Iprovider provider)
		{
			// IO3 is driven low and IO4 and IO5 high, all as outputs labelled for the speaker with
			// no signal type.
			SetPinParameters(provider, iogpio_sysLineId_t.aipui_iopGPIO_IO3, rdclcm_uiOpMode_t.DSDBM_OP_MODE_GPIO, TerminalSupportSoftwareResources.Output, NotTranslated.Speaker, TerminalSupportSoftwareResources.Low, TerminalSupportSoftwareResources.None);
			SetPinParameters(provider, iogpio_sysLineId_t.aipui_iopGPIO_IO4, rdclcm_uiOpMode_t.DSDBM_OP_MODE_GPIO, TerminalSupportSoftwareResources.Output, NotTranslated.Speaker, TerminalSupportSoftwareResources.High, TerminalSupportSoftwareResources.None);
			SetPinParameters(provider, iogpio_sysLineId_t.aipui_iopGPIO_IO5, rdclcm_uiOpMode_t.DSDBM_OP_MODE_GPIO, TerminalSupportSoftwareResources.Output, NotTranslated.Speaker, TerminalSupportSoftwareResources.High, TerminalSupportSoftwareResources.None);
		}

		public virtual void ConfigurePASpeakerAction(Iprovider provider, rdclcm_uiRequestSource_t functionKeyId)
		{
			var pin1Name = GetDigitalIOPinName(iogpio_sysLineId_t.aipui_iopGPIO_IO1);
			var pin1GridRow = GetDigitalIOGridRow(pin1Name);

			string action = null;
			// Only F1 to F6 map to a status action; any other key throws before anything is
			// written.
			switch (functionKeyId)
			{
				case rdclcm_uiRequestSource_t.CFK_FKEY_F1:
					action = TerminalSupportSoftwareResources.F1KeyStatus;
					break;
				case rdclcm_uiRequestSource_t.CFK_FKEY_F2:
					action = TerminalSupportSoftwareResources.F2KeyStatus;
					break;
				case rdclcm_uiRequestSource_t.CFK_FKEY_F3:
					action = TerminalSupportSoftwareResources.F3KeyStatus;
					break;
				case rdclcm_uiRequestSource_t.CFK_FKEY_F4:
					action = TerminalSupportSoftwareResources.F4KeyStatus;
					break;
				case rdclcm_uiRequestSource_t.CFK_FKEY_F5:
					action = TerminalSupportSoftwareResources.F5KeyStatus;
					break;
				case rdclcm_uiRequestSource_t.CFK_FKEY_F6:
					action = TerminalSupportSoftwareResources.F6KeyStatus;
					break;
				default:
					throw new ArgumentOutOfRangeException("functionKeyId");
			}

			provider.Items[(int)Tables.digital_io_entries].Fields["Action"].set_ValueString(pin1GridRow, action);
		}

		/// <summary>
		/// Determines if the input pin has an action programmed.
		/// </summary>
		/// <param name="digitaIoEntries"></param>
		/// <param name="pinName"></param>
		/// <returns></returns>
		public bool PinHasAction(IdbItem digitaIoEntries, string pinName)
		{
			int[] recordNumbers = null;

			// The && means recordNumbers[0] is read only when a match exists; only the first
			// matching row's action counts, and no match gives false.
			return digitaIoEntries.FindMatchesString("Pin", pinName, ref recordNumbers)
				&& digitaIoEntries.Fields["Action"].get_ValueString(recordNumbers[0]) != TerminalSupportSoftwareResources.NoAction;
		}

		public bool FinalValidateVOXAndEPTT2(Itier objTier)
		{
			bool voxAssigned = false;
			bool eptt2Assigned = false;
			Iprovider provider = objTier.CurrentProvider;

			//check if VOX is assigned.
			voxAssigned = TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(provider, pcapps_functionKey_t.ipfkey_Vox_Toggle);


			// The action text is compared with the External PTT 2 resource string, and the scan
			// stops at the first match.
			for (int i = 1; i <= provider.Items[(int)Tables.prio_gpio_entries].RecordCount; i++)
			{
				if (provider.get_Field("1108.Action").get_ValueString(i) == TerminalSupportSoftwareResources.ExternalPtt2)
				{
					eptt2Assigned = true;
					break;
				}
			}

			// Either setting alone passes; only the combination is rejected.
			if (voxAssigned && eptt2Assigned)
			{
				//user has selected both VOX, and ExternalPTT2 for the programmable IOs.  Prompt the user that this is not allowed.

				string MESSAGE_PTT2_ACTIVATION_ERROR = TerminalSupportSoftwareResources.YouCannotSelectBothVoxActivationOnFunctionKeyAndExternalPtt2OnProgIoAction;
				objTier.Messenger.MsgBox(MESSAGE_PTT2_ACTIVATION_ERROR, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
				return false;
			}

			return true;
		}


	}
}
