/*
 * Validates and applies edits to the radio network records held by objTier.CurrentProvider. Fields
 * are read and written by name through Field(...).get_ValueLong/set_ValueLong with 1-based record
 * numbers, and single global selections such as CurrentNetworkNr are read at record 1. A bool
 * handler returning false rejects the edit, usually after a warning or a Yes/No prompt through
 * objTier.Messenger with text from modGlobals.resMan. Accepted edits often cascade: timing changes
 * recheck emergency repeat intervals through modvalEmergency.ValidateRepeatInterval1, and
 * signalling type or ID changes clear or reset many dependent fields on the network and on the
 * channels that reference it.
 */
using System;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Types;

namespace Tiers.T8100
{
	static class modvalNetworks
	{
		internal static bool ValidateAutoAckType(Itier objTier, string strUIID, object vntValue, int lngRecordNr)
		{
			// The value is cast to the auto-ack enum. The none, standard and selcall members
			// return true and any other value returns false, so an out-of-range value is rejected
			// without a message.
			switch ((cpcvsl_autoAckType_t)vntValue)
			{
				case cpcvsl_autoAckType_t.cpcvsl_autoAckType_none:
					//no autoack
					Iprovider objChProvider = objTier.CurrentProvider;
					// For none, the priority and both selcall individual auto-ack fields on the
					// same record are cleared before the edit is accepted. The AutoAckType field
					// itself is not written here and is left to the caller.
					objChProvider.Field("PriorityAutoAck_t9k").set_ValueLong(lngRecordNr, (int)cpcvsl_autoAckPriority_t.cpcvsl_autoAckPriority_none);
					objChProvider.Field("SelcallIndAutoAckOne").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
					objChProvider.Field("SelcallIndAutoAckTwo").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
					return true;
				// Standard and selcall are accepted as they are, and their dependent fields are
				// left untouched.
				case cpcvsl_autoAckType_t.cpcvsl_autoAckType_standard:
				case cpcvsl_autoAckType_t.cpcvsl_autoAckType_selcall:
					return true;
			}
			return false;
		}

		/// <summary>
		/// Only the "do signalling" value is checked. Every other release value is accepted without
		/// reading the network.
		/// </summary>
		internal static bool ValidateSignallingOnPTTRelease(Itier objTier, string UIID, object Value, int RecordNr)
		{
			//Signalling on PTT release is not
			//supported in some of the more advanced
			//signalling systems.
			//Approach: stay on this page
			//and explain why they can't
			//set it.

			Iprovider objCHProvider = objTier.CurrentProvider;
			// The network comes from the global CurrentNetworkNr selection at record 1, not from
			// the RecordNr argument, so the check applies to whichever network is currently
			// selected.
			int intCurrentNetwork = (int)objCHProvider.Field("CurrentNetworkNr").get_ValueLong(1);
			if ((pcapps_signallingOnPTTRelease_t)Value == pcapps_signallingOnPTTRelease_t.pcapps_doSignallingOnPTTRelease)
			{
				// Release signalling is refused when the selected network's SignallingType is none
				// or twotone. In that case the user is told why and the method returns false,
				// which leaves the previous value in place.
				cpcvnw_networkType_t eNetworkType = (cpcvnw_networkType_t)objCHProvider.Field("SignallingType").get_ValueLong(intCurrentNetwork);
				//This is the only place I can find signalling type none exists
				//as such I can't set the opcode to None == No signalling for the release
				if (eNetworkType == cpcvnw_networkType_t.cpcvnw_networkType_none
						|| eNetworkType == cpcvnw_networkType_t.cpcvnw_networkType_twotone)
				{
					String sMsg = modGlobals.resMan.GetString("ThisOptionNotAvailableWhenTheNetworkSignallingTypeIsSetToTwotoneOrNone");
					objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.Exclamation);
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// Gap period may not be less than tone period.
		/// </summary>
		/// <param name="objTier"></param>
		/// <param name="UIID"></param>
		/// <param name="Value"></param>
		/// <param name="RecordNr"></param>
		internal static void OnChangeGapPeriod(Itier objTier, string UIID, object Value, int RecordNr)
		{
			// The comparison only raises an information message and does not reject the edit. With
			// TonePeriod at 70 and a new gap of 50, 50 < 70 shows the message and 50 is still
			// stored.
			if (Convert.ToInt32(Value) < objTier.CurrentProvider.Field("TonePeriod").get_ValueLong(RecordNr))
				objTier.Messenger.MsgBox(modGlobals.resMan.GetString("NonDefaultTonePeriodMayCauseProblems"), MsgBoxStyle.Information);

			// The gap is stored before the repeat interval recheck, so that recheck reads the new
			// value from the provider and not the old one.
			objTier.CurrentProvider.Field("GapPeriod").set_ValueLong(RecordNr, Convert.ToInt32(Value));
			UpdateSelcallRepeatInterval(objTier);
		}

		/// <summary>
		/// Tone period may not be greater than gap period.
		/// </summary>
		/// <param name="objTier"></param>
		/// <param name="UIID"></param>
		/// <param name="Value"></param>
		/// <param name="RecordNr"></param>
		internal static void OnChangeTonePeriod(Itier objTier, string UIID, object Value, int RecordNr)
		{
			// This mirrors the gap handler. With GapPeriod at 60 and a new tone period of 80, 80 >
			// 60 shows the same message and 80 is still stored.
			if (Convert.ToInt32(Value) > objTier.CurrentProvider.Field("GapPeriod").get_ValueLong(RecordNr))
				objTier.Messenger.MsgBox(modGlobals.resMan.GetString("NonDefaultTonePeriodMayCauseProblems"), MsgBoxStyle.Information);

			// The tone period is stored first so that UpdateSelcallRepeatInterval sees the new
			// timing.
			objTier.CurrentProvider.Field("TonePeriod").set_ValueLong(RecordNr, Convert.ToInt32(Value));
			UpdateSelcallRepeatInterval(objTier);
		}

		/// <summary>
		/// The DTMF gap has no range check. It is written first and then the DTMF repeat interval
		/// recheck runs, so the emergency callout validation reads the updated gap.
		/// </summary>
		internal static void OnChangeDTMFGapPeriod(Itier objTier, string UIID, object Value, int RecordNr)
		{
			objTier.CurrentProvider.Field("DTMFIntertoneGap").set_ValueLong(RecordNr, Convert.ToInt32(Value));
			UpdateDTMFRepeatInterval(objTier, UIID, Value, RecordNr);
		}

		/// <summary>
		/// This matches the DTMF gap handler: the value is stored first and the DTMF repeat
		/// intervals are then rechecked against it.
		/// </summary>
		internal static void OnChangeDTMFTonePeriod(Itier objTier, string UIID, object Value, int RecordNr)
		{
			objTier.CurrentProvider.Field("DTMFStandardTonePeriod").set_ValueLong(RecordNr, Convert.ToInt32(Value));
			UpdateDTMFRepeatInterval(objTier, UIID, Value, RecordNr);
		}

		/// <summary>
		/// Updates the emergency callout repeat interval 
		/// for the network of the selcall signalling system
		/// on the current record.
		/// 
		/// Because the current record is a selcall signalling system,
		/// we can deduce that the appropriate emergency network(?) will have 
		/// the same signalling type.
		/// </summary>
		/// <param name="objTier"></param>
		private static void UpdateSelcallRepeatInterval(Itier objTier)
		{
			// The selected selcall equipment index is read from record 1 of CURRENTSELCALLNUMBER
			// and used as the record number for that equipment's signalling system ID.
			Iprovider objCHProvider = objTier.CurrentProvider;
			int intSelcallEquip = (int)objCHProvider.Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
			int intSignalSystem = (int)objCHProvider.Field("SignalSystemId_t9k").get_ValueLong(intSelcallEquip);

			// RecordCount of NetworkID bounds the loop, and it is read again on every pass. The
			// range is 1 to count inclusive, so when there are no networks the body never runs.
			for (int intCounter = 1; intCounter <= objCHProvider.Field("NetworkID").RecordCount; intCounter++)
			{
				int intSelcallNetwork = (int)objCHProvider.Field("NetworkSignallingID").get_ValueLong(intCounter);
				// Networks match on NetworkSignallingID alone; SignallingType is not read. A match
				// is rechecked only when its EmCalloutType is nonzero and its EMCalloutNumber is
				// 1. For example, with system ID 3 and networks carrying IDs 3, 5, 3, only
				// networks 1 and 3 are candidates.
				if (intSelcallNetwork == intSignalSystem)
					if ((int)objCHProvider.Field("EmCalloutType").get_ValueLong(intCounter) != 0
						&& (int)objCHProvider.Field("EMCalloutNumber").get_ValueLong(intCounter) == 1)
						modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", intCounter);
			}
		}

		private static void UpdateDTMFRepeatInterval(Itier objTier, string UIID, object Value, int RecordNr)
		{
			Iprovider objCHProvider = objTier.CurrentProvider;
			// This takes the same path as the selcall helper, but the equipment index comes from
			// CURRENTDTMFNR and the system ID from DTMFNetworkSigSystemID at that index.
			int intDTMFEquip = (int)objCHProvider.Field("CURRENTDTMFNR").get_ValueLong(1);
			int intSignalSystem = (int)objCHProvider.Field("DTMFNetworkSigSystemID").get_ValueLong(intDTMFEquip);

			// Every network that uses this DTMF system, has a nonzero callout type and has callout
			// number 1 gets its EmCalloutRepeatInterval revalidated.
			for (int intCounter = 1; intCounter <= objCHProvider.Field("NetworkID").RecordCount; intCounter++)
			{
				int intDTMFNetwork = (int)objCHProvider.Field("NetworkSignallingID").get_ValueLong(intCounter);
				if (intDTMFNetwork == intSignalSystem)
					if ((int)objCHProvider.Field("EmCalloutType").get_ValueLong(intCounter) != 0
						&& (int)objCHProvider.Field("EMCalloutNumber").get_ValueLong(intCounter) == 1)
						modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", intCounter);
			}
		}


		internal static bool DeleteNetwork(Itier objTier, int RecordNr)
		{
			#region Validate None in Use by Channel

			// before deleting we should check that no channel
			// is using this network

			Iprovider objCHProvider = objTier.CurrentProvider;

			// All channel records are scanned, and each one's ChannelNetworkId_t9k is compared
			// with the NetworkID of the record being deleted. The loop has no braces, so its body
			// is the single if statement.
			for (int intCounter = 1; intCounter <= objCHProvider.Field("ChannelID_t9k").RecordCount; intCounter++)
				if ((int)objCHProvider.Field("ChannelNetworkId_t9k").get_ValueLong(intCounter) == (int)objCHProvider.Field("NetworkID").get_ValueLong(RecordNr))
				{
					// The first referencing channel stops the delete with a warning. Nothing has
					// been removed at that point, so returning false leaves every table intact.
					string strMsg = modGlobals.resMan.GetString("ThisNetworkIsBeingUsedByOneOrMoreChannelsAndCanNotBeDeleted");
					objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
					return false;
				}
			#endregion

			#region Delete associated records in the relevant tables
			// The same RecordNr is deleted from five provider items addressed by index. This
			// matches ValidateNetworkID, which writes 53.NetworkID and 75.SIBTNetworkID at the
			// same RecordNr as the network.
			objCHProvider.Items[53].DeleteRecord(RecordNr);
			objCHProvider.Items[36].DeleteRecord(RecordNr);
			objCHProvider.Items[75].DeleteRecord(RecordNr);
			objCHProvider.Items[67].DeleteRecord(RecordNr);
			objCHProvider.Items[72].DeleteRecord(RecordNr);
			#endregion

			// After the deletes, if the NetworkID record count equals CurrentNetworkNr, the
			// selection is moved to count - 1. For example, a count of 3 with current 3 becomes 2,
			// and a count of 1 with current 1 becomes 0.
			if ((int)objCHProvider.Field("NetworkID").RecordCount
				== (int)objCHProvider.Field("CurrentNetworkNr").get_ValueLong(1))
				objCHProvider.Field("CurrentNetworkNr").set_ValueLong(1, (int)objCHProvider.Field("NetworkID").RecordCount - 1);

			return true;
		}

		internal static bool ValidateNetworkID(Itier objTier, string UIID, int Value, int RecordNr)
		{
			//This method validates the network ID field. If the network ID has changed
			//the channels using it and the related network records must be updated.

			string strMessage = modGlobals.resMan.GetString("ChangingThisNetworkIdWillCauseAllReferencesToItToBeUpdatedDoYouWishToProceed");

			int intChannelCounter;
			// No is the starting state, so the first referencing channel triggers the prompt.
			// After a Yes the reply stays Yes, so later channels are rewritten without asking
			// again.
			MsgBoxResult intMessageReply = MsgBoxResult.No;
			Iprovider objCHProvider = objTier.CurrentProvider;

			// NetworkID at RecordNr still holds the old ID here, because the new Value has not
			// been stored yet, so channels are matched against the ID being replaced.
			for (intChannelCounter = 1; intChannelCounter <= objCHProvider.Field("ChannelID_t9k").RecordCount; intChannelCounter++)
				if ((int)objCHProvider.Field("ChannelNetworkId_t9k").get_ValueLong(intChannelCounter) == (int)objCHProvider.Field("NetworkID").get_ValueLong(RecordNr))
				{
					// Declining at the first match returns false before any channel has been
					// changed. If no channel uses the network, the user is never prompted.
					if (intMessageReply != MsgBoxResult.Yes)
					{
						intMessageReply = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
						if (intMessageReply != MsgBoxResult.Yes)
							return false;
					}
					// Example: channels carrying IDs 7, 2, 7, 3, a network whose ID is 7 and a new
					// Value of 9. After one Yes, channels 1 and 3 become 9 and the others stay as
					// they are.
					objCHProvider.Field("ChannelNetworkId_t9k").set_ValueLong(intChannelCounter, Value);
				}

			// temp networks don't appear to save themselves in the correct order
			objCHProvider.Field("53.NetworkID").set_ValueLong(RecordNr, Value);
			// These two fields are written at the network's RecordNr whether or not any channel
			// referenced the network.
			objCHProvider.Field("75.SIBTNetworkID").set_ValueLong(RecordNr, Value);

			return true;
		}


		internal static bool ValidateBasicSettingsForm(Itier objTier)
		{
			//If signalling is enabled, ensure that a signalling ID is defined
			Iprovider objCHProvider = objTier.CurrentProvider;
			// The form check applies to the network picked by CurrentNetworkNr at record 1.
			int intCurrentNetwork = (int)objCHProvider.Field("CurrentNetworkNr").get_ValueLong(1);

			// A signalling type other than none needs a real signalling ID. Type none is accepted
			// whatever ID it has, and a missing ID under any other type rejects the form with a
			// warning.
			if ((int)objCHProvider.Field("SignallingType").get_ValueLong(intCurrentNetwork) != (int)cpcvnw_networkType_t.cpcvnw_networkType_none
						&& (int)objCHProvider.Field("NetworkSignallingID").get_ValueLong(intCurrentNetwork) == (int)dsdbm_netw_sig_sys_id_t.dsdbm_nss_none)
			{
				string strMsg = modGlobals.resMan.GetString("YouMustSelectASignallingIdWhenASignallingTypeOtherThanNoneHasBeenSelected");
				objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
				return false;
			}
			

			return true;
		}

		internal static bool ValidatePTTSignallingForm(Itier objTier)
		{
			//If signalling is enabled, ensure that a signalling ID is defined
			Iprovider objCHProvider = objTier.CurrentProvider;
			// When PTT press or release signalling is configured, at least one of the PTT, EPTT1
			// or EPTT2 include flags must be enabled. If all three are something other than
			// enable, the form is rejected.
			int intCurrentNetwork = (int)objCHProvider.Field("CurrentNetworkNr").get_ValueLong(1);

			// if the user has selected to include the signalling some where

			if (objCHProvider.Field("SignallingOnPTTPress_t9k").get_ValueLong(intCurrentNetwork) != objCHProvider.Field("SignallingOnPTTPress_t9k").DefaultValueLong
				 || objCHProvider.Field("SignallingOnPTTRelease_t9k").get_ValueLong(intCurrentNetwork) != objCHProvider.Field("SignallingOnPTTPress_t9k").DefaultValueLong)
			{
				//then make sure they've specified a button
				if ((int)objCHProvider.Field("IncludePTTSignallingWithPTT_t9k").get_ValueLong(intCurrentNetwork) != (int)dsdbm_enable_t.dsdbm_enable_enable
					&& (int)objCHProvider.Field("IncludePTTSignallingWithEPTT1_t9k").get_ValueLong(intCurrentNetwork) != (int)dsdbm_enable_t.dsdbm_enable_enable
					&& (int)objCHProvider.Field("IncludePTTSignallingWithEPTT2_t9k").get_ValueLong(intCurrentNetwork) != (int)dsdbm_enable_t.dsdbm_enable_enable)
				{
					string strMsg = modGlobals.resMan.GetString("YouHaveDefinedSignallingOnAPttPressOrReleaseButNotSelectedAnyPttToIncludeTheSignallingWithSelectOneO");
					objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
					return false;
				}
			}


			return true;
		}

		internal static void SortNetworks(Itier objTier)
		{
			// A single-element array is reused to hold the sort key for each of the five sorts in
			// turn.
			IdbField[] objInFields = new IdbField[1];
			Iprovider objCHProvider = objTier.CurrentProvider;

			// With no network records the method returns before any sort, so the five items are
			// left exactly as they are.
			if ((int)objCHProvider.Field("NetworkID").RecordCount == 0)
				return;

			int intReturnValue = 0;
			objInFields[0] = objCHProvider.Field("NetworkID");
			// Each item is sorted by its own network ID field. When every table holds the same set
			// of IDs, a network's records therefore end up at the same position in each table.
			objCHProvider.Items.GetItemByUiid("NetworkID").SortValuesByField(objInFields, ref intReturnValue);

			objInFields[0] = objCHProvider.Field("EmNetworkID");
			objCHProvider.Items.GetItemByUiid("EmNetworkID").SortValuesByField(objInFields, ref intReturnValue);

			objInFields[0] = objCHProvider.Field("SIBTNetworkID_t9k");
			objCHProvider.Items.GetItemByUiid("SIBTNetworkID_t9k").SortValuesByField(objInFields, ref intReturnValue);

			objInFields[0] = objCHProvider.Field("DTMFPatchNetworkID_t9k");
			objCHProvider.Items.GetItemByUiid("DTMFPatchNetworkID_t9k").SortValuesByField(objInFields, ref intReturnValue);

			objInFields[0] = objCHProvider.Field("DTMFPatchTonesNetworkID_t9k");
			objCHProvider.Items.GetItemByUiid("DTMFPatchTonesNetworkID_t9k").SortValuesByField(objInFields, ref intReturnValue);
		}
		
		/// <summary>
		/// Validate the selection of the network signalling type
		/// </summary>
		/// <param name="objTier"></param>
		/// <param name="UIID"></param>
		/// <param name="vntValue"></param>
		/// <param name="lngRecordNr"></param>
		internal static bool ValidateSignallingType(Itier objTier, string UIID, int vntValue, int lngRecordNr)
		{
			//This selection may be rejected if the selected type is selcall, dtmf,
			// two tone or mdc1200 and no equipments are defined.

			string strErrorMessage = string.Empty;
			// Signalling type change, in four steps: first confirm that signalling systems exist
			// for the new type; then, depending on the old type, check the emergency ANI and
			// callout settings; then clear the settings that belong to the old type; and finally
			// apply the settings for the new type. Only the first two steps can return false.
			string[] strParameters = null;
			ITransMessage objMessenger = objTier.Messenger;
			bool blnAllow = true;
			Iprovider objCHProvider = objTier.CurrentProvider;

			// Selcall, DTMF, twotone and MDC1200 each need at least one system record of their
			// kind. Every other type leaves blnAllow true and passes this step.
			switch (vntValue)
			{
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_selcall:
					{
						// A count of zero sets blnAllow false. The error text is loaded even when
						// the check passes, but it is only shown when blnAllow is false.
						blnAllow = objCHProvider.Field("SignalSystemId_t9k").RecordCount > 0;
						strErrorMessage = modGlobals.resMan.GetString("NoSelcallSignallingSystemsExistYouCanCreateThemFromTheSelcallIdentityForm");
						break;
					}
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_dtmf:
					{
						blnAllow = objCHProvider.Field("DTMFNetworkSigSystemID").RecordCount > 0;
						strErrorMessage = modGlobals.resMan.GetString("NoDtmfSignallingSystemsExistYouCanCreateThemFromTheDtmfSignallingForm");
						break;
					}
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_twotone:
					{
						blnAllow = objCHProvider.Field("T99NetworkID_t9k").RecordCount > 0;
						strErrorMessage = modGlobals.resMan.GetString("NoTwoToneSignallingSystemsExistYouCanCreateThemFromTheTwoToneSignallingForm");
						break;
					}
                case (int)cpcvnw_networkType_t.cpcvnw_networkType_mdc1200:
                    {
                        blnAllow = objCHProvider.Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").RecordCount > 0;
                        strErrorMessage = modGlobals.resMan.GetString("NoMdc1200SignallingSystemsExistYouCanCreateThemFromTheMdc1200SignallingForm");
                        break;
                    }

				default:
					break;
			}

			if (!(blnAllow))
			{
				objMessenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation);
				return false;
			}

			//Write in other fields - signalling type affects these fields
			switch ((int)objCHProvider.Field("21.SignallingType").get_ValueLong(lngRecordNr))
			{
				// 21.SignallingType at lngRecordNr still holds the old type, because nothing in
				// this method has written the new one yet, so each case here is keyed on the type
				// being left.
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_selcall:
					{
						// Leaving selcall for DTMF: if emergency is enabled with ANI cycling and
						// DTMF system record 1 has an empty ANI sequence, the user is asked
						// whether to continue with ANI turned off.
						if (vntValue == (int)cpcvnw_networkType_t.cpcvnw_networkType_dtmf)
						{
							//dtmf cycling is non-standard
							if ((int)objCHProvider.Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_cal_network_enable_t.dsdbm_cne_enable
							    && (int)objCHProvider.Field("EmCyclingANI").get_ValueLong(lngRecordNr) == (int)dsdbm_ani_cycling_t.dsdbm_ac_enabled
								&& string.IsNullOrEmpty(objCHProvider.Field("DTMFANISequence").get_ValueString(1)))
							{
								strParameters = new string[1];
								// Record 1's DTMF system ID fills the single message parameter, so
								// the prompt names that system.
								strParameters[0] = objCHProvider.Field("DTMFNetworkSigSystemID").get_ValueLong(1).ToString();
								strErrorMessage = modGlobals.resMan.GetString("EmergencyAniIsEnabledButDtmfSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYouCo");
								// No cancels the whole type change. Yes goes on, and ANI cycling
								// is turned off for this network.
								if (objMessenger.MsgBox(strErrorMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo, strParameters) == MsgBoxResult.No)
									return false;
								objCHProvider.Field("EmCyclingANI").set_ValueLong(lngRecordNr, (int)dsdbm_ani_cycling_t.dsdbm_ac_disabled);
							}
						}
						else if (vntValue == (int)cpcvnw_networkType_t.cpcvnw_networkType_mdc1200)
						{
                            //mdc1200 cycling is non-standard
							if ((int)objCHProvider.Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_cal_network_enable_t.dsdbm_cne_enable
								&& (int)objCHProvider.Field("EmCyclingANI").get_ValueLong(lngRecordNr) == (int)dsdbm_ani_cycling_t.dsdbm_ac_enabled
								&& string.IsNullOrEmpty(objCHProvider.Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").get_ValueString(1)))
							{
								// This is the same prompt and parameter pattern as the DTMF
								// branch, but it uses MDC1200 system record 1 and its hex ANI
								// sequence.
								strParameters = new string[1];
								strParameters[0] = objCHProvider.Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").get_ValueLong(1).ToString();
								strErrorMessage = modGlobals.resMan.GetString("EmergencyAniIsEnabledButMdc1200System_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYo");
								if (objMessenger.MsgBox(strErrorMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo, strParameters) == MsgBoxResult.No)
									return false;
								objCHProvider.Field("EmCyclingANI").set_ValueLong(lngRecordNr, (int)dsdbm_ani_cycling_t.dsdbm_ac_disabled);
							}
						}
						else if (vntValue != (int)cpcvnw_networkType_t.cpcvnw_networkType_radioSystem
								&& (int)objCHProvider.Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_cal_network_enable_t.dsdbm_cne_enable
								&& (int)objCHProvider.Field("EMCalloutType").get_ValueLong(lngRecordNr) != (int)dsdbm_en_callout_type_t.dsdbm_ect_none)
						{
							//temp networks don't support this signalling type

							strErrorMessage = modGlobals.resMan.GetString("EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnTheEmergen1");
							// Any new type other than radioSystem is refused while emergency is
							// enabled with a callout type other than none. The user has to disable
							// the callout on the emergency settings first.
							objMessenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation);
							return false;
						}

						break;
					}
				// Leaving DTMF: moving to selcall checks selcall system record 1's
				// FreeFormSequence5 as the ANI sequence, and moving to MDC1200 checks that
				// system's hex ANI sequence.
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_dtmf:
					{
						if (vntValue == (int)cpcvnw_networkType_t.cpcvnw_networkType_selcall)
						{
							//dtmf ani is cycling is non-standard
							if ((int)objCHProvider.Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_cal_network_enable_t.dsdbm_cne_enable
								&& (int)objCHProvider.Field("EmCyclingANI").get_ValueLong(lngRecordNr) == (int)dsdbm_ani_cycling_t.dsdbm_ac_enabled
								&& string.IsNullOrEmpty(objCHProvider.Field("FreeFormSequence5").get_ValueString(1)))
							{
								// Record 1 of SignalSystemId_t9k supplies the system ID shown in
								// the selcall prompt.
								strParameters = new string[1];
								strParameters[0] = objCHProvider.Field("SignalSystemId_t9k").get_ValueLong(1).ToString();
								strErrorMessage = modGlobals.resMan.GetString("EmergencyAniIsEnabledButSelcallSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYo");
								if (objMessenger.MsgBox(strErrorMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo, strParameters) == MsgBoxResult.No)
									return false;
								objCHProvider.Field("EmCyclingANI").set_ValueLong(lngRecordNr, (int)dsdbm_ani_cycling_t.dsdbm_ac_disabled);
							}
						}
                        else if (vntValue == (int)cpcvnw_networkType_t.cpcvnw_networkType_mdc1200)
                        {
                            //mdc1200 cycling is non-standard
                            if ((int)objCHProvider.Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_cal_network_enable_t.dsdbm_cne_enable
                                && (int)objCHProvider.Field("EmCyclingANI").get_ValueLong(lngRecordNr) == (int)dsdbm_ani_cycling_t.dsdbm_ac_enabled
                                && string.IsNullOrEmpty(objCHProvider.Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").get_ValueString(1)))
                            {
                                strParameters = new string[1];
                                strParameters[0] = objCHProvider.Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").get_ValueLong(1).ToString();
                                strErrorMessage = modGlobals.resMan.GetString("EmergencyAniIsEnabledButMdc1200System_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYo");
                                if (objMessenger.MsgBox(strErrorMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo, strParameters) == MsgBoxResult.No)
                                    return false;
                                objCHProvider.Field("EmCyclingANI").set_ValueLong(lngRecordNr, (int)dsdbm_ani_cycling_t.dsdbm_ac_disabled);
                            }

                        }

                        else if (vntValue != (int)cpcvnw_networkType_t.cpcvnw_networkType_radioSystem
								&& (int)objCHProvider.Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_cal_network_enable_t.dsdbm_cne_enable
								&& (int)objCHProvider.Field("EMCalloutType").get_ValueLong(lngRecordNr) != (int)dsdbm_en_callout_type_t.dsdbm_ect_none)
						{
							//temp networks don't support this signalling type

							strErrorMessage = modGlobals.resMan.GetString("EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnTheEmergen1");
							objMessenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation);
							return false;
						}

						break;
					}


                // Leaving MDC1200 follows the same rules, with selcall and DTMF as the
                // destinations whose ANI sequences are checked.
                case (int)cpcvnw_networkType_t.cpcvnw_networkType_mdc1200:
                    {
						if (vntValue == (int)cpcvnw_networkType_t.cpcvnw_networkType_selcall)
						{
							//selcall ani is cycling is non-standard
							if ((int)objCHProvider.Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_cal_network_enable_t.dsdbm_cne_enable
								&& (int)objCHProvider.Field("EmCyclingANI").get_ValueLong(lngRecordNr) == (int)dsdbm_ani_cycling_t.dsdbm_ac_enabled
								&& string.IsNullOrEmpty(objCHProvider.Field("FreeFormSequence5").get_ValueString(1)))
							{
								strParameters = new string[1];
								strParameters[0] = objCHProvider.Field("SignalSystemId_t9k").get_ValueLong(1).ToString();
								strErrorMessage = modGlobals.resMan.GetString("EmergencyAniIsEnabledButSelcallSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYo");
								if (objMessenger.MsgBox(strErrorMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo, strParameters) == MsgBoxResult.No)
									return false;
								objCHProvider.Field("EmCyclingANI").set_ValueLong(lngRecordNr, (int)dsdbm_ani_cycling_t.dsdbm_ac_disabled);
							}
						}
						else if (vntValue == (int)cpcvnw_networkType_t.cpcvnw_networkType_dtmf)
						{
							//dtmf ani is cycling is non-standard
							if ((int)objCHProvider.Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_cal_network_enable_t.dsdbm_cne_enable
								&& (int)objCHProvider.Field("EmCyclingANI").get_ValueLong(lngRecordNr) == (int)dsdbm_ani_cycling_t.dsdbm_ac_enabled
								&& string.IsNullOrEmpty(objCHProvider.Field("DTMFANISequence").get_ValueString(1)))
							{
								strParameters = new string[1];
								strParameters[0] = objCHProvider.Field("DTMFNetworkSigSystemID").get_ValueLong(1).ToString();
								strErrorMessage = modGlobals.resMan.GetString("EmergencyAniIsEnabledButDtmfSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYouCo");
								if (objMessenger.MsgBox(strErrorMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo, strParameters) == MsgBoxResult.No)
									return false;
								objCHProvider.Field("EmCyclingANI").set_ValueLong(lngRecordNr, (int)dsdbm_ani_cycling_t.dsdbm_ac_disabled);
							}
						}
						else if (vntValue != (int)cpcvnw_networkType_t.cpcvnw_networkType_radioSystem
								&& (int)objCHProvider.Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_cal_network_enable_t.dsdbm_cne_enable
								&& (int)objCHProvider.Field("EMCalloutType").get_ValueLong(lngRecordNr) != (int)dsdbm_en_callout_type_t.dsdbm_ect_none)
						{
							//temp networks don't support this signalling type
							strErrorMessage = modGlobals.resMan.GetString("EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnTheEmergen1");
							objMessenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation);
							return false;
						}

						break;
						
                    }

			}

			// From here on the method always returns true. The old type is read again so that the
			// fields which only apply to it can be cleared.
			switch ((int)objCHProvider.Field("21.SignallingType").get_ValueLong(lngRecordNr))
			{
				// Leaving selcall turns off call mute and monitor overrides, selective transmit
				// inhibits, tone blanking, the PTT opcodes and auto-ack, and it resets the monitor
				// and stealth fields.
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_selcall: // changing from selcall to something else
					// no muting or overrides
					objCHProvider.Field("CallMute").set_ValueLong(lngRecordNr, 0);
					objCHProvider.Field("HookswitchMonitorOverrides_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_monOverrides_t.dsdbm_monOverride_unmuted);
					objCHProvider.Field("MonitorOverrides_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_monOverrides_t.dsdbm_monOverride_unmuted);
					//and no selective transmit
					objCHProvider.Field("InhibitPTTWhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
					objCHProvider.Field("InhibitEPTT1WhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
					objCHProvider.Field("InhibitEPTT2WhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);

					//bits that don't apply
					objCHProvider.Field("ToneBlankingTimer").set_ValueLong(lngRecordNr, (int)dsdbm_dev_tone_blnk_timer_t.dsdbm_dev_tone_blnk_none);

					//about PttRelease:
					//we only enforce this opcode preset if not not supported - otherwise it's just a hazard
					if (objCHProvider.Field("SignallingOnPTTRelease_t9k").get_ValueLong(lngRecordNr) != (int)pcapps_signallingOnPTTRelease_t.pcapps_signallingOnPTTReleaseNotSupported)
						objCHProvider.Field("SignallingOnPTTRelease_t9k").set_ValueLong(lngRecordNr, (int)pcapps_signallingOnPTTRelease_t.pcapps_doNotDoSignallingOnPTTRelease);
					// The press opcode is forced to none unconditionally, while the release value
					// is only changed when it is not the not-supported marker.
					objCHProvider.Field("SignallingOnPTTPress_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_none_comgh_none_opcode_t.dsdbm_comgh_none_opcode_none);

					//we can't flat-out use a reset here because of the 'signalling on' penalty that may already have been incurred
					objCHProvider.Field("AutoAckType").set_ValueLong(lngRecordNr, (int)cpcvsl_autoAckType_t.cpcvsl_autoAckType_none);
					// AutoAckType is set directly to none and its three dependent fields are reset
					// to their defaults here. ValidateAutoAckType is not called for this.
					objCHProvider.Field("PriorityAutoAck_t9k").ResetToDefault(lngRecordNr);
					objCHProvider.Field("SelcallIndAutoAckOne").ResetToDefault(lngRecordNr);
					objCHProvider.Field("SelcallIndAutoAckTwo").ResetToDefault(lngRecordNr);

					//the monitors are inhibited elsewhere
					objCHProvider.Field("21.MonitorCallReceived").ResetToDefault(lngRecordNr);
					objCHProvider.Field("21.MonitorOnCallAck").ResetToDefault(lngRecordNr);

					//and tone blanking is also inhibited elsewhere
					objCHProvider.Field("ToneBlankingTimer").set_ValueLong(lngRecordNr, (int)dsdbm_dev_tone_blnk_timer_t.dsdbm_dev_tone_blnk_none);

					//not even a valid ui bit, but MRK_OLD insisted on it in changing
					//to advanced signalling, so now we can only manually sequence it back
					//to selcall
					objCHProvider.Field("StealthtoggleCycling").set_ValueLong(lngRecordNr, 0);
					break;

            // Leaving MDC1200 only disables the three selective transmit inhibits. Muting and the
            // overrides are left as they are.
            case (int)cpcvnw_networkType_t.cpcvnw_networkType_mdc1200: // changing from mdc 1200 to something else
					//no selective transmit
					objCHProvider.Field("InhibitPTTWhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
					objCHProvider.Field("InhibitEPTT1WhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
					objCHProvider.Field("InhibitEPTT2WhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
					break;
				// Leaving DTMF clears the DTMF preset call sequence on every channel bound to this
				// network, then clears muting, overrides and selective transmit.
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_dtmf: // changing from dtmf to something else
					{
						//no ani sequences are valid now.
						long lngCurrentNetwork = objCHProvider.Field("NetworkID").get_ValueLong(lngRecordNr);
						// Channels are matched by comparing 5.ChannelNetworkIdUI with this
						// network's NetworkID. Channels on other networks keep their presets.
						for (int intCounter = 1; intCounter <= objCHProvider.Field("5.ChannelNetworkIdUI").RecordCount; intCounter++)
						{
							if (lngCurrentNetwork == objCHProvider.Field("5.ChannelNetworkIdUI").get_ValueLong(intCounter))
							{
								objCHProvider.Field("DTMFPresetCallSequence").set_ValueString(intCounter, string.Empty);
							}
						}
						// no muting or overrides
						objCHProvider.Field("CallMute").set_ValueLong(lngRecordNr, 0);
						objCHProvider.Field("HookswitchMonitorOverrides_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_monOverrides_t.dsdbm_monOverride_unmuted);
						objCHProvider.Field("MonitorOverrides_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_monOverrides_t.dsdbm_monOverride_unmuted);
						//and no selective transmit
						objCHProvider.Field("InhibitPTTWhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						objCHProvider.Field("InhibitEPTT1WhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						objCHProvider.Field("InhibitEPTT2WhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						break;
					}
				// Leaving twotone clears call mute and the selective transmit inhibits. The
				// monitor overrides are not changed.
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_twotone: // changing from twotone to something else
					{
						// no muting
						objCHProvider.Field("CallMute").set_ValueLong(lngRecordNr, 0);

						//and no selective transmit
						objCHProvider.Field("InhibitPTTWhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						objCHProvider.Field("InhibitEPTT1WhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						objCHProvider.Field("InhibitEPTT2WhenCallInactive_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						break;
					}

				default:
					break;
			}

			// The last switch is keyed on the new type and writes the defaults that type needs.
			switch (vntValue)
			{
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_selcall: //Changing to selcall
					{
						// Changing to selcall turns subaudible validation on.
						objCHProvider.Field("SubaudValidate_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_enable);

						if (objCHProvider.Field("EmCalloutType").get_ValueLong(lngRecordNr) == (int)cpcvfc_emCalloutType_t.cpcvfc_emCalloutType_priorityPTT)
						{
							// The new value is written to the UIID field before the repeat
							// interval check so that check reads the new type. This only happens
							// for priority-PTT callouts whose callout number is 1.
							objCHProvider.Field(UIID).set_ValueLong(lngRecordNr, vntValue);

							if (objCHProvider.Field("EmCalloutNumber").get_ValueLong(lngRecordNr) == 1)
								modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", lngRecordNr);
						}
						break;
					}
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_dtmf: //Changing to DTMF
					{
						// Changing to DTMF clears auto-ack and expect-ack, resets the selcall RMR
						// fields and the PTT press opcode, and turns subaudible validation off.
						objCHProvider.Field("AutoAckType").set_ValueLong(lngRecordNr, (int)cpcvsl_autoAckType_t.cpcvsl_autoAckType_none);
						objCHProvider.Field("ExpectAck").set_ValueLong(lngRecordNr, 0);
						objCHProvider.Field("SelcallRMRAcknowledge").ResetToDefault(lngRecordNr);
						objCHProvider.Field("SelcallRMRAlert").ResetToDefault(lngRecordNr);
						objCHProvider.Field("SelcallRMRCallClear").ResetToDefault(lngRecordNr);
						objCHProvider.Field("SignallingOnPTTPress_t9k").ResetToDefault(lngRecordNr);
						objCHProvider.Field("SubaudValidate_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);

						if (objCHProvider.Field("EmCalloutType").get_ValueLong(lngRecordNr) == (int)cpcvfc_emCalloutType_t.cpcvfc_emCalloutType_priorityPTT)
						{
							objCHProvider.Field(UIID).set_ValueLong(lngRecordNr, vntValue);

							if (objCHProvider.Field("EmCalloutNumber").get_ValueLong(lngRecordNr) == 1)
								modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", lngRecordNr);
						}
						break;
					} 
                case (int)cpcvnw_networkType_t.cpcvnw_networkType_twotone: // changing to t99
					{
						// Changing to twotone disables audible sidetones, SIBT and deferred
						// calling, enables subaudible validation, and resets auto-ack, PTT press
						// and the emergency callout type.
						objCHProvider.Field("DSDBM_NETWORK_AUDIBLE_SIDETONES").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						objCHProvider.Field("SubaudValidate_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_enable);
						objCHProvider.Field("MonitorOnCallAck_t9k").ResetToDefault(lngRecordNr);
						objCHProvider.Field("MonitorCallReceived_t9k").ResetToDefault(lngRecordNr);

						objCHProvider.Field("SIBTEnabled_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						// The disabled SIBT value is boxed and passed through ValidatingByUIID so
						// that handler's dependent updates run as if the user had made the change.
						// Its result is not checked.
						object objSIBTEnabled = dsdbm_enable_t.dsdbm_enable_disable;
						modvalT8100FieldValidation.ValidatingByUIID("SIBTEnabled_t9k", ref objSIBTEnabled, lngRecordNr, objTier);
						objCHProvider.Field("SIBTTxCyclingEnabled_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);

						objCHProvider.Field("AutoAckType").ResetToDefault(lngRecordNr);
						objCHProvider.Field("ExpectAck").set_ValueLong(lngRecordNr, 0);
						objCHProvider.Field("ToneBlankingTimer").set_ValueLong(lngRecordNr, (int)dsdbm_dev_tone_blnk_timer_t.dsdbm_dev_tone_blnk_none);
						objCHProvider.Field("DeferredCalling_t9k").set_ValueLong(lngRecordNr, 0);

						objCHProvider.Field("SignallingOnPTTPress_t9k").ResetToDefault(lngRecordNr);
						if (objCHProvider.Field("SignallingOnPTTRelease_t9k").get_ValueLong(lngRecordNr) != (int)pcapps_signallingOnPTTRelease_t.pcapps_signallingOnPTTReleaseNotSupported)
							objCHProvider.Field("SignallingOnPTTRelease_t9k").set_ValueLong(lngRecordNr, (int)pcapps_signallingOnPTTRelease_t.pcapps_doNotDoSignallingOnPTTRelease);

						// EmCalloutType is reset to its default and then run through the tier
						// validator, so whatever depends on the callout type follows the new
						// default.
						objCHProvider.Field("EmCalloutType").ResetToDefault(lngRecordNr);
						object objCalloutType = objCHProvider.Field("EmCalloutType").get_ValueLong(lngRecordNr);
						objTier.Validator.ValidatingByUIID("EmCalloutType", ref objCalloutType, lngRecordNr);
						objCHProvider.Field("EMCYCLINGANI").set_ValueLong(lngRecordNr, (int)dsdbm_ani_cycling_t.dsdbm_ac_disabled);

						// These alert and monitor fields are set to fixed values for twotone
						// networks.
						objCHProvider.Field("SEQUENCE1ALERTTYPE").set_ValueLong(lngRecordNr, 1);
						objCHProvider.Field("RXSEQTWOMONITORON").set_ValueLong(lngRecordNr, 0);
						objCHProvider.Field("SEQUENCE2ALERTTYPE").set_ValueLong(lngRecordNr, 0);
						objCHProvider.Field("GROUPCALLALERTTYPE").set_ValueLong(lngRecordNr, 1);
						objCHProvider.Field("ALLCALLALERTTYPE").set_ValueLong(lngRecordNr, 1);

						break;
					}
				// Changing to none turns off subaudible validation, sidetones, the PTT press and
				// release signalling, busy suppression, all three include flags and ANI cycling.
				case (int)cpcvnw_networkType_t.cpcvnw_networkType_none: //Changing to None
					{
						objCHProvider.Field("SubaudValidate_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable); // turn off subaudible
						objCHProvider.Field("DSDBM_NETWORK_AUDIBLE_SIDETONES").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);

						//about PttRelease:
						//we only enforce this opcode preset if not not supported - otherwise it's just a hazard
						if (objCHProvider.Field("SignallingOnPTTRelease_t9k").get_ValueLong(lngRecordNr) != (int)pcapps_signallingOnPTTRelease_t.pcapps_signallingOnPTTReleaseNotSupported)
							objCHProvider.Field("SignallingOnPTTRelease_t9k").set_ValueLong(lngRecordNr, (int)pcapps_signallingOnPTTRelease_t.pcapps_doNotDoSignallingOnPTTRelease);
						objCHProvider.Field("SignallingOnPTTPress_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_none_comgh_none_opcode_t.dsdbm_comgh_none_opcode_none);
						objCHProvider.Field("SuppressPTTPressWhenBusy_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						objCHProvider.Field("IncludePTTSignallingWithPTT_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						objCHProvider.Field("IncludePTTSignallingWithEPTT1_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);
						objCHProvider.Field("IncludePTTSignallingWithEPTT2_t9k").set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.dsdbm_enable_disable);

						//Note that a switch to none does not remove any already incurred signalling-type opcodes

						objCHProvider.Field("EMCYCLINGANI").set_ValueLong(lngRecordNr, (int)dsdbm_ani_cycling_t.dsdbm_ac_disabled);

						break;
					}
				
					// Changing to MDC1200 runs the same priority-PTT repeat interval recheck as
					// selcall and DTMF, and it also clears StealthFalsePowerdown.
					case (int)cpcvnw_networkType_t.cpcvnw_networkType_mdc1200:
					{
						if (objCHProvider.Field("EmCalloutType").get_ValueLong(lngRecordNr) == (int)cpcvfc_emCalloutType_t.cpcvfc_emCalloutType_priorityPTT)
						{
							objCHProvider.Field(UIID).set_ValueLong(lngRecordNr, vntValue);

							if (objCHProvider.Field("EmCalloutNumber").get_ValueLong(lngRecordNr) == 1)
								modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", lngRecordNr);
						}

						objCHProvider.Field("StealthFalsePowerdown").set_ValueLong(lngRecordNr, 0);
					}			
				
					break;
			}			
			
			return true;
		}

		/// <summary>
		/// Only a change to mute does any work. Every other value is accepted with no side effects.
		/// </summary>
		internal static bool ValidateCallMute(Itier objTier, string UIID, int Value, int RecordNr)
		{
			if (Value == (int)(dsdbm_cal_inhubmo_t.dsdbm_ci_mute))
			{
				// The two override checks are joined with a non-short-circuit |, so both fields
				// are read. If either one is zero, the user is prompted.
				Iprovider objCHProvider = objTier.CurrentProvider;
				//Radio reset if mode changed to mute

				if ((int)objCHProvider.Field("HookswitchMonitorOverrides_t9k").get_ValueLong(RecordNr) == 0
					 | (int)objCHProvider.Field("MonitorOverrides_t9k").get_ValueLong(RecordNr) == 0)
				{
					string strMessage = modGlobals.resMan.GetString("HookswitchMonitorOverridesAndMonitorOverridesWillNowBeSetToAllMutesDoYouWishToProceed");
					// No rejects the mute change before anything is written. Yes sets both
					// overrides to mute.
					if (objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo) == MsgBoxResult.No)
						return false;

					objCHProvider.Field("HookswitchMonitorOverrides_t9k").set_ValueLong(RecordNr, (int)dsdbm_cal_mesb_enable_t.dsdbm_cme_mute);
					objCHProvider.Field("MonitorOverrides_t9k").set_ValueLong(RecordNr, (int)dsdbm_cal_mesb_enable_t.dsdbm_cme_mute);
				}
				//and selective transmit doesn't apply
				objCHProvider.Field("InhibitPTTWhenCallInactive_t9k").ResetToDefault(RecordNr);
				// The three selective transmit inhibits are reset to their defaults whenever mute
				// is chosen, whether or not the prompt appeared.
				objCHProvider.Field("InhibitEPTT1WhenCallInactive_t9k").ResetToDefault(RecordNr);
				objCHProvider.Field("InhibitEPTT2WhenCallInactive_t9k").ResetToDefault(RecordNr);
			}

			return true;
		}

		/// <summary>
		/// Note:Signalling id is independant of the network signaling type.
		/// </summary>
		/// <param name="objTier"></param>
		/// <param name="Value"></param>
		/// <param name="RecordNr"></param>
		/// <returns></returns>
		internal static bool ValidateSignallingID(Itier objTier, int Value, int RecordNr)
		{
			//Changing the the signalling ID must clear all the presets on the channels
			// form. Before doing this the user must be given a chance to choose the action.
			//Also the signalling dependent settings must be set to their default as these change with
			//the signalling ID

			string strMessage = string.Empty;

			strMessage = modGlobals.resMan.GetString("ChangingTheSignallingIdWillResetTheSignallingPresetsOnTheChannelsFormToNoneDoYouWantToContinue");
			Iprovider objCHProvider = objTier.CurrentProvider;

			// Channels are matched against this network's NetworkID at RecordNr, read once before
			// the loop.
			int intCurrentNetwork = (int)objCHProvider.Field("NetworkID").get_ValueLong(RecordNr);

			// Retry marks "not asked yet". After Yes it stays Yes, so only the first channel that
			// has presets triggers the prompt.
			MsgBoxResult intUserReply = MsgBoxResult.Retry;
			for (int intCounter = 1; intCounter <= objCHProvider.Field("5.ChannelNetworkIdUI").RecordCount; intCounter++)
			{
				// A channel only counts when it is on this network and has a non-empty TX call
				// burst or DTMF preset. Channels with neither are skipped, and if none qualify the
				// user is never asked.
				if (intCurrentNetwork == objCHProvider.Field("5.ChannelNetworkIdUI").get_ValueLong(intCounter)
						&& (!string.IsNullOrEmpty(objCHProvider.Field("5.TXCallBurstSeq").get_ValueString(intCounter))
						| !string.IsNullOrEmpty(objCHProvider.Field("DTMFPresetCallSequence").get_ValueString(intCounter))))
				{
					if (intUserReply == MsgBoxResult.Retry)
					{
						intUserReply = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
						if (intUserReply == MsgBoxResult.No)
							return false;
					}
					// Both preset strings on the matching channel are cleared, even if only one of
					// them was set.
					objCHProvider.Field("DTMFPresetCallSequence").set_ValueString(intCounter, string.Empty);
					objCHProvider.Field("5.TXCallBurstSeq").set_ValueString(intCounter, string.Empty);
				}
			}

			#region Improve the user by combining this with auto emergency ANI creation

			// The ANI check below runs only when emergency and ANI cycling are both enabled. The
			// channel presets have already been cleared by the time this prompt can return false.
			if (objCHProvider.Field("EmergencyEnabled").get_ValueLong(RecordNr) == (int)dsdbm_cal_network_enable_t.dsdbm_cne_enable
				&& objCHProvider.Field("EmCyclingANI").get_ValueLong(RecordNr) == (int)dsdbm_ani_cycling_t.dsdbm_ac_enabled)
			{
				cpcvnw_networkType_t eSigType = (cpcvnw_networkType_t)objCHProvider.Field("SignallingType").get_ValueLong(RecordNr);
				strMessage = String.Empty;
				switch (eSigType)
				{
					case cpcvnw_networkType_t.cpcvnw_networkType_dtmf:
						// The new signalling ID Value is used directly as the record number into
						// the ANI sequence field. For example, Value 2 reads record 2 of
						// DTMFANISequence.
						if (String.IsNullOrEmpty(objCHProvider.Field("DTMFANISequence").get_ValueString(Value)))
						{
							strMessage = modGlobals.resMan.GetString("EmergencyAniIsEnabledButThisDtmfSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYouCon");
						}
						break;
					case cpcvnw_networkType_t.cpcvnw_networkType_selcall:
						if (String.IsNullOrEmpty(objCHProvider.Field("FreeFormSequence5").get_ValueString(Value)))
						{
							strMessage = modGlobals.resMan.GetString("EmergencyAniIsEnabledButThisSelcallSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYou");
						}
						break;
					case cpcvnw_networkType_t.cpcvnw_networkType_mdc1200:
						if (String.IsNullOrEmpty(objCHProvider.Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").get_ValueString(Value)))
						{
							strMessage = modGlobals.resMan.GetString("EmergencyAniIsEnabledButThisMdc1200SystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYou");
						}
						break;

				}
				// An empty message means either that the type has no ANI check or that the
				// sequence exists, so no prompt is shown. Types not listed in the switch skip the
				// check entirely.
				if (!String.IsNullOrEmpty(strMessage))
				{
					if (objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
					{
						return false;
					}
						objCHProvider.Field("EmCyclingANI").set_ValueLong(RecordNr, (int)dsdbm_ani_cycling_t.dsdbm_ac_disabled);
				}
			}
			#endregion

			// The new signalling ID is stored before the repeat interval check so the emergency
			// validation reads the new value.
			objCHProvider.Field("21.NetworkSignallingID").set_ValueLong(RecordNr, Value);

			if (objCHProvider.Field("EmCalloutType").get_ValueLong(RecordNr) == (int)cpcvfc_emCalloutType_t.cpcvfc_emCalloutType_priorityPTT)
				if (objCHProvider.Field("EmCalloutNumber").get_ValueLong(RecordNr) == 1)
					modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", RecordNr);

			// These thirteen settings depend on the signalling ID and are reset to defaults on
			// this network every time the ID change is accepted.
			string[] resetList = 
				{
					"AutoAckType",
					"AutoAckDelay",
					"ExpectAck",
					"SelcallRMRAcknowledge" ,
					"SelcallRMRAlert",
					"SelcallRMRCallClear",
					"ToneBlankingTimer",
					"DeferredCalling_t9k",
					"NetworkPreemphasiseSignalling_t9k", 
					"NoAckRetryNumber", 
					"WaitForAckTime", 
					"ToneBlankingDeactivationTimer",
					"NetworkToneBlanking"
				};
			foreach (string resetItem in resetList)
			{
				objCHProvider.Field(resetItem).ResetToDefault(RecordNr);
			}

			return true;
		}
		internal static bool ValidateSignallingOnPTTPress(Itier objTier, object value, int recordNr)
		{
			Iprovider objCHProvider = objTier.CurrentProvider;
			// The value is cast to the PTT press enum. Only two options have rules, and every
			// other option is accepted unchanged.
			switch ((pcapps_signalOnPttPress_t)value)
			{
				// Choosing the suppress-while-monitoring option turns the separate
				// suppress-when-busy flag off on the same record.
				case pcapps_signalOnPttPress_t.pcapps_suppressIfPttPressedWhileMonitoringReceivedSignals:
					objCHProvider.Field("SuppressPTTPressWhenBusy_t9k").set_ValueLong(recordNr, (int)(dsdbm_enable_t.dsdbm_enable_disable));
					break;
				case pcapps_signalOnPttPress_t.pcapps_sendIndividualIdentPreamble:
					// The individual ident preamble is accepted only when this record's
					// SignallingType is selcall. Otherwise the user is warned and the method
					// returns false.
					if (objCHProvider.Field("SignallingType").get_ValueLong(recordNr) != (int)cpcvnw_networkType_t.cpcvnw_networkType_selcall)
					{
						string strMsg = modGlobals.resMan.GetString("ThisOptionIsOnlyAvailableWhenTheNetworkSignallingTypeIsSetToSelcall");
						objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
						return false;
					}
	
					break;
			}
			return true;
		}

	}
}
