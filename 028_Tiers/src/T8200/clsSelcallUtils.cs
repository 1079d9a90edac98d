/*
 * Provides helpers for selcall and DTMF signalling data held in the tier's current provider. Each
 * method reads or writes 1-based records in IdbItem tables reached through IPartitionReader, and
 * the class keeps no state of its own, so every call reflects the provider's current channel,
 * selcall, DTMF and network selections. It converts between tone values and characters, and
 * between numeric format element lists and letter strings. It also checks preset calls against a
 * signal system's derived transmit format and counts local presets against a limit of 100. Edits
 * to the DerivedTxFormat and DerivedRxFormat strings reach the numeric TxFormat and RxFormat lists
 * only through MapFormatsFromUI.
 */
using System;

using Microsoft.VisualBasic;
using Types;
using Garteno.Utilities;
using Garteno.XpaPublicInterface.Objects;
using Garteno.DataSchema;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using ComVectorLib1;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.T8200
{
	/// <summary>
	/// Stateless helper; every method takes the tier or the fields it works on as arguments.
	/// </summary>
	internal class clsSelcallUtils
	{
		/// <summary>
		/// Returns a zero-based position, not a record number: the matching 1-based record minus
		/// one, or -1 when nothing matches. Only records in the free form usage table that share
		/// both lngSigSysId and lngEnum are compared, and the sequence text must match exactly,
		/// case included.
		/// </summary>
		public int FindRecrdNrOfSequence(Itier objTier, string strSequence, int lngSigSysId, int lngEnum)
		{
			int FindRecrdNrOfSequein = -1;

			if (string.IsNullOrEmpty(strSequence))
			{
				return FindRecrdNrOfSequein;
			}

			if (Strings.StrComp(strSequence, "", CompareMethod.Binary) == 0)
			{
				return FindRecrdNrOfSequein;
			}

			IPartitionReader partitionReader = (IPartitionReader)objTier.CurrentProvider;
			IdbItem objItem = partitionReader.Items[i_PropertyIds.FREE_FORM_USAGE_ID];
			IdbItem matchItem = objItem;
			string[] keyFields = new string[] {"FreeFormSigSysID", "FreeFormSeqID"};
			// The binary match gives the first record for this sig sys / sequence id pair. The
			// scan below stops at the first record that belongs to another key.
			int i = matchItem.FindMatchBinary(keyFields, lngSigSysId, lngEnum);
			// A result below 1 is treated as no match, so the method returns -1.
			if (i >= 1)
			{
				// The bound is inclusive because record numbers run from 1 to RecordCount.
				for (int j = i; j <= objItem.RecordCount; j++)
				{
					if (objItem.Fields["FreeFormSigSysID"].get_ValueLong(j) != lngSigSysId || objItem.Fields["FreeFormSeqID"].get_ValueLong(j) != lngEnum)
					{
						break;
					}
						string strSeq = objItem.Fields["FreeFormSequence"].get_ValueString(j);
					if (Strings.StrComp(strSequence, strSeq, CompareMethod.Binary) == 0)
					{
						// Converts the 1-based record to a zero-based position. For example, if
						// the binary match lands on record 5 and record 6 holds the sequence, the
						// method returns 5.
						FindRecrdNrOfSequein = j - 1;
						break;
					}
				}
				;
			}

			return FindRecrdNrOfSequein;
		}

		/// <summary>
		/// The comparison is case-insensitive because uiid is upper-cased first; a null uiid throws
		/// there. Each of the four groups covers the repeat burst, gaps 1 to 4, bursts 1 to 3 and
		/// the status of one call type.
		/// </summary>
		public int GetFreeFormItemId(string uiid)
		{
            switch (uiid.ToUpperInvariant()) 
		    {
                case "SELCALLPRESETCALLRPTBURST":
                case "SELCALLPRESETCALLGAP1":
                case "SELCALLPRESETCALLBURST1":
                case "SELCALLPRESETCALLGAP2":
                case "SELCALLPRESETCALLBURST2":
                case "SELCALLPRESETCALLGAP3":
                case "SELCALLPRESETCALLBURST3":
                case "SELCALLPRESETCALLGAP4":
                case "SELCALLPRESETCALLSTATUS":
                    {
                        return i_PropertyIds.SELCALL_PRESET;
                    }
                case "SELCALLANIRPTBURST":
                case "SELCALLANIGAP1":
                case "SELCALLANIBURST1":
                case "SELCALLANIGAP2":
                case "SELCALLANIBURST2":
                case "SELCALLANIGAP3":
                case "SELCALLANIBURST3":
                case "SELCALLANIGAP4":
                case "SELCALLANISTATUS":
                    {
                        return i_PropertyIds.SELCALL_ANI;
                    }
			    case "SELCALLAUTOACKRPTBURST":
                case "SELCALLAUTOACKGAP1":
                case "SELCALLAUTOACKBURST1":
                case "SELCALLAUTOACKGAP2":
                case "SELCALLAUTOACKBURST2":
                case "SELCALLAUTOACKGAP3":
                case "SELCALLAUTOACKBURST3":
                case "SELCALLAUTOACKGAP4":
                case "SELCALLAUTOACKSTATUS":
                    {
				        return i_PropertyIds.SELCALL_AUTO_ACK;
                    }
			    case "SELCALLEMERGENCYRPTBURST":
                case "SELCALLEMERGENCYGAP1":
                case "SELCALLEMERGENCYBURST1":
                case "SELCALLEMERGENCYGAP2":
                case "SELCALLEMERGENCYBURST2":
                case "SELCALLEMERGENCYGAP3":
                case "SELCALLEMERGENCYBURST3":
                case "SELCALLEMERGENCYGAP4":
                case "SELCALLEMERGENCYSTATUS":
                    {
				        return i_PropertyIds.SELCALL_EMERGENCY;
                    }
            }
			// Any identifier outside the four groups yields 0, which GetSequenceFieldId turns into
			// the prefix "0.".
			return 0;
		}
								
		/// <summary>
		/// Unlike GetFreeFormItemId, this match is case-sensitive, and unknown identifiers yield -1
		/// rather than 0.
		/// </summary>
		public int GetChannelSeqItemId(string strUIID)
		{
            switch (strUIID) 
		    {
                case "DSDBM_CHANNEL_ANI_SEQUENCE":
                    {
                        return i_PropertyIds.SELCALL_CHANNEL_ANI;
                    }
                case "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE":
                    {
                        return i_PropertyIds.SELCALL_CHANNEL_AUTO_ACK;
                    }
                case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE":
                    {
                        return i_PropertyIds.SELCALL_CHANNEL_EMERGENCY;
                    }
                default:
                    {
                        return -1;
                    }
		    }
		}

		/// <summary>
		/// Builds an "itemId.fieldName" path, the same shape used for "21.SignallingType" below.
		/// For example, "SelcallAniGap1" gives the SELCALL_ANI id followed by
		/// ".DSDBM_SELCALL_FREE_SEQUENCE".
		/// </summary>
		public string GetSequenceFieldId(string strUIID)
		{
			int lngRet = GetFreeFormItemId(strUIID);
			return lngRet.ToString() + ".DSDBM_SELCALL_FREE_SEQUENCE";
		}

	    /// <summary>
        /// Determines if Add Preset is permissable. Local presets are limited to a total of 100.
        /// </summary>
        /// <param name="objTier"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public bool CanAddLocalPreset(Itier objTier, LocalPresetType eType)
        {
            // Can we add a Selcall Channel preset?
            bool CanAddLocalPreset = false;
            // Only the two channel preset types check the channel first. The current channel's
            // signalling type must be selcall for elptChannelSelcall and DTMF for elptChannelDTMF;
            // other types go straight to the count.
            Iprovider objI = objTier.CurrentProvider;
            if (eType == LocalPresetType.elptChannelSelcall || eType == LocalPresetType.elptChannelDTMF)
            {
                // Make sure the channel has a selcall, we need the DTMF for channel specific bursts
                int lngChanNr = ((IPartitionReader)objI).get_Field("CurrentChannelNr").get_ValueLong(1);
                // CurrentChannelNr is read from record 1 of the provider field and used as the
                // channel record for the type lookup.
                if (eType == LocalPresetType.elptChannelSelcall && TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngChanNr) != DataSchema.cpccsm_signallingType_en.cpccsmSelcall)
                {
                    return CanAddLocalPreset;
                }
                if (eType == LocalPresetType.elptChannelDTMF && TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngChanNr) != DataSchema.cpccsm_signallingType_en.cpccsmDTMF)
                {
                    return CanAddLocalPreset;
                }
            }
            // Is there room for another preset?
            if (CountLocalPreset(objTier) < 100)
            {
                // For example, a count of 99 allows one more preset, while a count of 100 or more
                // refuses it.
                CanAddLocalPreset = true;
            }
            else
            {
                CanAddLocalPreset = false;
            }
            return CanAddLocalPreset;
        }

		/// <summary>
		/// Checks preset call record lngRec of SELCALL_PRESET_ARRAY against the derived transmit
		/// format of the signal system used by channel lngChanRec. strMsg receives a resource text
		/// with token placeholders, and parameters receives the values for them. The outcome is
		/// ecpcsEmpty, ecpcsInvalid, ecpcsNoTxCall or ecpcsValid.
		/// </summary>
		public eChannelPresetCallState ChannelPresetCallIsValid(Itier objTier, IdbItem objItem, int lngChanRec, int lngRec, ref string strMsg, ref string[] parameters)
		{
			
			bool blnBBurst = false;
			bool blnCBurst = false;
			string strDerivedTxFormat = string.Empty;
			
			eChannelPresetCallState ChannelPresetCallIsValid = eChannelPresetCallState.ecpcsInvalid;
			// This default message is set before the guards, so a guard exit returns ecpcsInvalid
			// with this message and with parameters left as the caller passed them.
			strMsg = Resources.PresetCallAtPosition_Tk0_IsInvalid;
			if ((objItem == null))
			{
				return ChannelPresetCallIsValid;
			}

			// lngRec must lie in 1..RecordCount, because fields are read by 1-based record number.
			if (lngRec <= 0)
			{
				return ChannelPresetCallIsValid;
			}
			
			if (lngRec > objItem.RecordCount)
			{
				return ChannelPresetCallIsValid;
			}

			// Only the preset array table is accepted; any other table is reported as invalid.
			if (objItem.ItemID != i_PropertyIds.SELCALL_PRESET_ARRAY)
			{
				return ChannelPresetCallIsValid;
			}
									
			int sigSysId = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngChanRec);

			int lngSigRec = -1;
			IPartitionReader partitionReader = (IPartitionReader)objTier.CurrentProvider;
			IdbItem objSS = partitionReader.Items[i_PropertyIds.SIGNAL_SYSTEM];
			int j = 0;
			// This is a linear search by SignalSystemId. If no record is found, lngSigRec stays
			// -1, the derived format stays empty, and both burst flags stay false.
			for (j = 1; j <= objSS.RecordCount; j++)
			{
				if (objSS.Fields["SignalSystemId"].get_ValueLong(j) == sigSysId)
				{
					lngSigRec = j;
					break;
				}
			}
			
			if (lngSigRec != -1)
			{
				strDerivedTxFormat = objSS.Fields["DerivedTxFormat"].get_ValueString(lngSigRec);
			}
			if (!string.IsNullOrEmpty(strDerivedTxFormat))
			{
				// InStr is 1-based, case-sensitive and returns 0 when the letter is absent. For
				// example, a derived format of "R-BC-S" sets both flags, while "R--S" sets
				// neither.
				blnBBurst = (Strings.InStr(1, strDerivedTxFormat, "B", CompareMethod.Binary) != 0);
				blnCBurst = (Strings.InStr(1, strDerivedTxFormat, "C", CompareMethod.Binary) != 0);
			}

			string strTempRptBurst;
			string strTempTxCallBurst;
			string strTempCallerIDBurst;
			string strTempStatusBurst;

			strTempRptBurst = objItem.Fields["RepeaterBurstSeq"].get_ValueString(lngRec);
			strTempTxCallBurst = objItem.Fields["TXCallBurstSeq"].get_ValueString(lngRec);
			strTempCallerIDBurst = objItem.Fields["CallerIDBurstSeq"].get_ValueString(lngRec);
			strTempStatusBurst = objItem.Fields["StatusBurstSeq"].get_ValueString(lngRec);

			// A record counts as empty only when all four burst strings are empty; a status burst
			// alone sends it through the checks below.
			if (!string.IsNullOrEmpty(strTempRptBurst) || !string.IsNullOrEmpty(strTempTxCallBurst) || !string.IsNullOrEmpty(strTempCallerIDBurst) || !string.IsNullOrEmpty(strTempStatusBurst))
			{
                //HRDevBug(40144_1){you need a repeater burst sequence but I do not see one.}
                if (blnBBurst)
				{
                    // A B in the format requires a repeater burst, and without a B a repeater
                    // burst is rejected. The C and caller ID burst rule below mirrors this.
                    if (string.IsNullOrEmpty(strTempRptBurst))
					{
                        strMsg = Resources.YouHaveNotDefinedARepeaterBurstSequenceForPresetCall_Tk0_ARepeaterBurstIsRequiredIfThereIsABBurstInT;
                        parameters = new string[] { lngRec.ToString(), strDerivedTxFormat };
						return eChannelPresetCallState.ecpcsInvalid;
					}
				}
				else 
				{
					if (!string.IsNullOrEmpty(strTempRptBurst))
					{
                        strMsg = Resources.YouHaveDefinedARepeaterBurstSequenceForPresetCall_Tk0_ARepeaterBurstIsNotAllowedUnlessABBurstIsDefin;
                        parameters = new string[] { lngRec.ToString(), strDerivedTxFormat };
						return eChannelPresetCallState.ecpcsInvalid;
					}
				}

                //HRDevBug(40144_1){you need a caller ID burst sequence but I do not see one.}
                if (blnCBurst)
				{
                    if (string.IsNullOrEmpty(strTempCallerIDBurst))
					{
                        strMsg = Resources.YouHaveNotDefinedACallerIdBurstSequenceForPresetCall_Tk0_ACallerIdBurstIsRequiredIfThereIsACBurstInT;
                        parameters = new string[] { lngRec.ToString(), strDerivedTxFormat };
						return eChannelPresetCallState.ecpcsInvalid;
					}
				}
				else 
				{
					if (!string.IsNullOrEmpty(strTempCallerIDBurst))
					{
                        strMsg = Resources.YouHaveDefinedACallerIdBurstSequenceForPresetCall_Tk0_ACallerIdBurstIsNotAllowedUnlessACBurstIsDefin;
                        parameters = new string[] { lngRec.ToString(), strDerivedTxFormat };
						return eChannelPresetCallState.ecpcsInvalid;
					}
				}

                // The transmit call burst is checked last. A record with a repeater or caller ID
                // error is therefore reported as invalid even if its transmit call burst is also
                // missing.
                if (!string.IsNullOrEmpty(strTempTxCallBurst))
				{
                    strMsg = Resources.PresetCallAtPosition_Tk0_IsValid;
                    parameters = new string[] { lngRec.ToString() };
					return eChannelPresetCallState.ecpcsValid;
				}
				else 
				{
                    strMsg = Resources.PresetCallAtPosition_Tk0_DoesNotHaveATxCallBurstDefinedYouMustDefineATxCallBurstForThisPresetCallDoY;
                    parameters = new string[] { lngRec.ToString() };
					return eChannelPresetCallState.ecpcsNoTxCall;
				}
			}
			else
			{
                strMsg = Resources.PresetCallAtPosition_Tk0_IsEmpty;
                parameters = new string[] { lngRec.ToString() };
				return eChannelPresetCallState.ecpcsEmpty;
			}
	}

	/// <summary>
	/// Converts each character through CharToTone, in order, into a VLong sized to the string
	/// length. For example, "12A" gives 1, 2, 10. A null string throws at Length, and a character
	/// CharToTone cannot map, such as "Z", makes Convert.ToInt32 throw.
	/// </summary>
	public ComVectorLib1.VLong StringToNumarray(string strSelcallTone, string strTxFormat = null)
	{
	    VLong lngTones = new VLong();

		lngTones.Capacity = strSelcallTone.Length;
        for (int i = 1; i <= strSelcallTone.Length; i++)
		{
			
			// Mid is 1-based, matching the loop that runs from 1 to Length.
			string strChar = Strings.Mid(strSelcallTone, i, 1);

            int lngVal = CharToTone(strChar);

            lngTones.Add(lngVal);
                      
		}

		return lngTones;
	}

	/// <summary>
	/// Totals the presets held across the selcall tables, the DTMF tables and the DTMF patch
	/// sequence tables. Some tables are counted in full; others are counted only for records whose
	/// signal system, zone, channel or network differs from the current one. CanAddLocalPreset
	/// compares the result with 100.
	/// </summary>
	private int CountLocalPreset(Itier objTier)
	{
		int CountLocalPreset = 0;
		int i = 0;
		IdbItem objTab = null;
		
		//Find the parent zones and channels
		int lngParentZone = 0;
		int lngParentChan = 0;
        Iprovider currentprovider = objTier.CurrentProvider;
        
        // The current channel record gives the zone ID and the channel number that the preset zone
        // and channel references are compared with below.
        int lngParentChanRec = ((IPartitionReader)objTier.CurrentProvider).get_Field("CurrentChannelNr").get_ValueLong(1);

		IdbItem objCurrentChanTab = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.CHANNEL];
		
		lngParentZone = objCurrentChanTab.Fields["ZoneID"].get_ValueLong(lngParentChanRec);
		lngParentChan = objCurrentChanTab.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(lngParentChanRec);

        int lngParentSelcallRec = ((IPartitionReader)objTier.CurrentProvider).get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
        int lngParentSigSysId = 0;
        // The parent signal system ID falls back to -1 when the current selcall record is 0 or
        // beyond the signal system table.
        if ((lngParentSelcallRec <= ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SIGNAL_SYSTEM].RecordCount) && lngParentSelcallRec != 0)
            lngParentSigSysId = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SIGNAL_SYSTEM].Fields["SignalSystemId"].get_ValueLong(lngParentSelcallRec);
        else lngParentSigSysId = -1;

        // The selcall tables are counted only when at least one signal system record exists.
        if (((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SIGNAL_SYSTEM].RecordCount != 0)
		{
			// Count DSDBM_SELCALL_SELCALL_PATCHING_PRE
			objTab = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SELCALL_FREE_FORM_USAGE];
			for (i = 1; i <= objTab.RecordCount; i++)
			{
                // Make sure only those items that can be placed against the current
                // selcall are counted
				if (objTab.Fields["DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID"].get_ValueLong(i) != lngParentSigSysId)
				{
					CountLocalPreset++;
				}
			}
			
            // Count DSDBM_SELCALL_SELCALL_FF_PATCHING_PRE
            // Assume they're all valid in this signal system NEW 14-AUG-06
            CountLocalPreset += ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SELCALL_PRESET].RecordCount;

			// Count DSDBM_SELCALL_CHANNEL_PATCHING_PRE
			objTab = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SELCALL_PRESET_ARRAY];
			for (i = 1; i <= objTab.RecordCount; i++)
			{
				
				eSelcallTransmitCallSequenceTypes eType = (eSelcallTransmitCallSequenceTypes) objTab.Fields["DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE"].get_ValueLong(i);
				
				//Skip global patching
				if (((int) eType >= (int) eSelcallTransmitCallSequenceTypes.eCcpcvnw_callSeqTypeSELCALLPATCH_0 && (int) eType <= (int) eSelcallTransmitCallSequenceTypes.eCcpcvnw_callSeqTypeSELCALLPATCH_9))
				{
                    // Check zone / channel
					if (objTab.Fields["DSDBM_PRESET_CALL_ZONE_REF"].get_ValueLong(i) != lngParentZone || objTab.Fields["DSDBM_PRESET_CALL_CHANNEL_REF"].get_ValueLong(i) != lngParentChan)
					{
						CountLocalPreset++;
					}
				}
			}

            // Count DSDBM_SELCALL_CHAN_DEF_PRE_PRESET.
            // Assume they're all valid - NEW 14-AUG-06
            CountLocalPreset += ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SELCALL_SPECIFIC_PRESET].RecordCount;
        }


        // The DTMF tables are counted only when a DTMF record exists. The parent record and signal
        // system variables are reused here for the current DTMF network.
        if (((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.DTMF].RecordCount != 0)
		{
			// Count DSDBM_SELCALL_CHANNEL_PATCHING_PRE
			CountLocalPreset += ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SELCALL_PRESET_DTMF_ARRAY].RecordCount;
            // CURRENTDTMFNR follows the same rule as the selcall record above: 0 or a value beyond
            // the DTMF table gives -1.
            lngParentSelcallRec = ((IPartitionReader)objTier.CurrentProvider).get_Field("CURRENTDTMFNR").get_ValueLong(1);
            if ((lngParentSelcallRec <= ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.DTMF].RecordCount) && lngParentSelcallRec != 0)
                lngParentSigSysId = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.DTMF].Fields["DTMFNetworkSigSystemID"].get_ValueLong(lngParentSelcallRec);
            else lngParentSigSysId = -1;

            objTab = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.DTMF_ARRAY];
			for (i = 1; i <= objTab.RecordCount; i++)
			{
                //HRDevBug(40390){restricting global patch to only those belonginging to the parent DTMF this is how selcall works also}
                if ((objTab.Fields["DTMFNetworkPresetSeqSigSysID"].get_ValueLong(i) != lngParentSigSysId) && objTab.Fields["DTMFNetworkPresetSeqSigSysID"].get_ValueLong(i) != 0)
                {
					CountLocalPreset++;
				}
			}

			// Count DSDBM_SELCALL_DTMF_PATCHING_PRE
			CountLocalPreset += ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.DTMF_SPECIFIC_PRESET].RecordCount;

			// Count DSDBM_SELCALL_DTMF_DEF_PRE_PRESET
			objTab = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.DTMF_PRESET_CALL];
			for (i = 1; i <= objTab.RecordCount; i++)
			{
                // Check zone / channel
				if (objTab.Fields["DSDBM_PRESET_CALL_ZONE_REF"].get_ValueLong(i) != lngParentZone || objTab.Fields["DSDBM_PRESET_CALL_CHANNEL_REF"].get_ValueLong(i) != lngParentChan)
				{
					CountLocalPreset++;
				}
			}
		}

        // Count DTMF number patching, these are now network based - NEW 14-AUG-06
        objTab = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.DTMF_PATCH_SEQUENCE_NUMBER_GLOBAL];
        // This network tracker ID comes from the SYSTEM_SUMMARY record at CurrentNetworkNr. The
        // patch sequence counts below run whether or not the selcall and DTMF tables have records.
        int lngNetworkID = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SYSTEM_SUMMARY].Fields["NetworkIdTracker"].get_ValueLong(((IPartitionReader)objTier.CurrentProvider).get_Field("CurrentNetworkNr").get_ValueLong(1));
        for (i = 1; i <= objTab.RecordCount; i++)
        {
            // Global patch sequence numbers count only for the current network.
            if (objTab.Fields["DSDBM_DTMF_PATCH_SEQ_NETWORK_ID"].get_ValueLong(i) == lngNetworkID)
            {
                CountLocalPreset++;
            }
        }
	    objTab = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.DTMF_PATCH_SEQUENCE_NUMBER];
        for (i = 1; i <= objTab.RecordCount; i++)
        {
            // Non-global patch sequence numbers count only for networks other than the current one
            // and other than 0.
            if ((objTab.Fields["DSDBM_DTMF_PATCH_SEQ_NETWORK_ID"].get_ValueLong(i) != lngNetworkID) && objTab.Fields["DSDBM_DTMF_PATCH_SEQ_NETWORK_ID"].get_ValueLong(i) != 0)
            {
                CountLocalPreset++;
            }
        }
      
		return CountLocalPreset;
	}

	/// <summary>
	/// The VLong is indexed from 0 and each value goes through ToneToChar. For example, 1, 2, 10
	/// gives "12A".
	/// </summary>
	public string NumarrayToString(VLong selcallTonearray)
	{
		
		int c = selcallTonearray.Count;
		string selCallSeq = string.Empty;
		
		if (c != 0)
		{
			for (int i = 0; i <= c - 1; i++)
			{
				selCallSeq += ToneToChar(selcallTonearray[i]);
			}
		}

		// Only an entire result of "VV" or "QQ" collapses to a single letter; "1VV" is left
		// unchanged.
		if (Strings.StrComp(selCallSeq, "VV", CompareMethod.Binary) == 0)
		{
			selCallSeq = "V";
		}

		if (Strings.StrComp(selCallSeq, "QQ", CompareMethod.Binary) == 0)
		{
			selCallSeq = "Q";
		}

		return selCallSeq;
	}


	/// <summary>
	/// FindMatchesLong fills lngnetworkmatchcount with the NETWORK records whose
	/// NetworkSignallingID equals lngSigSysId. Among those with the requested SignallingType, the
	/// method returns true as soon as a channel or a virtual channel references the network's
	/// tracker ID through ChannelNetworkIdUI.
	/// </summary>
	public bool SigSysHasChannels(Itier objTier, int lngSigSysId, int lngSigType)
	{
        int[] lngnetworkmatchcount = null;
		bool SigSysHasChannls = false;

        Iprovider objI = objTier.CurrentProvider;

		if (((IPartitionReader)objI).Items[i_PropertyIds.NETWORK].FindMatchesLong("NetworkSignallingID", lngSigSysId, ref lngnetworkmatchcount))
		{
			foreach (int lngNetNrr in lngnetworkmatchcount)
			{
				if (((IPartitionReader)objI).Items[i_PropertyIds.NETWORK].Fields["SignallingType"].get_ValueLong(lngNetNrr) == lngSigType)
				{
					int lngTrackerid = ((IPartitionReader)objI).Items[i_PropertyIds.NETWORK].Fields["NetworkIDTracker"].get_ValueLong(lngNetNrr);
					if (((IPartitionReader)objI).Items[i_PropertyIds.CHANNEL].CountMatchesLong("ChannelNetworkIdUI", lngTrackerid) != 0)
					{
						SigSysHasChannls = true;
						break;
					}
                    if (((IPartitionReader)objI).Items[i_PropertyIds.VIRTUAL_CHANNEL].CountMatchesLong("ChannelNetworkIdUI", lngTrackerid) != 0)
                    {
                        SigSysHasChannls = true;
                        break;
                    }
				}
			}
		}

		return SigSysHasChannls;
	}

    /// <summary>
    /// Scans every record except the last. If none of them has the status labels flag set to 1, the
    /// last record's flag is set to 1. For example, with three records flagged 0 and 0, record 3 is
    /// set to 1; if record 2 is 1, nothing is written. The last record's own value is never read.
    /// </summary>
    public void SetUseLabels(Itier objTier, IdbItem objSelcall)
    { 
        bool blnLabels = false;

	    int lngHiRec = objSelcall.RecordCount;
        
	    for (int i = 1; i <= lngHiRec; i++)
	    {
	        if (i != lngHiRec)
	        {
                blnLabels = (objSelcall.Fields["DSDBM_SELCALL_USE_STATUS_LABELS"].get_ValueLong(i) == 1);
                if (blnLabels)
	            {
                    break;
	            }
	        }

	    }

        if (!blnLabels)
	    {
	        //If all the local selcalls called use Status lables false

            objSelcall.Fields["DSDBM_SELCALL_USE_STATUS_LABELS"].set_ValueLong(lngHiRec, 1);

	    }

    }

   /// <summary>
   /// determines if the passed Selcall record is considered a home selcall
   /// </summary>
   /// <param name="objTier"></param>
   /// <param name="lngSelcallRec"></param>
   /// <returns></returns>
   /// <remarks></remarks>
	public bool IsCurrentSystemHomeSystem(Itier objTier, int lngSelcallRec = - 1)
	{
		//Check to see if this Selcall Sig Sys Id is the home system.
        Iprovider objI = objTier.CurrentProvider;
        // The default of -1 means the current selcall record is used.
        if (lngSelcallRec == -1)
        {
            lngSelcallRec = ((IPartitionReader)objI).get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
        }
        // A record is the home system when its DSDBM_SELCALL_USE_STATUS_LABELS flag in
        // SIGNAL_SYSTEM equals 1, the same flag HomeSigSysExists looks for.
        if (((IPartitionReader)objI).Items[i_PropertyIds.SIGNAL_SYSTEM].Fields["DSDBM_SELCALL_USE_STATUS_LABELS"].get_ValueLong(lngSelcallRec) == 1)
		{
			return true;
		}
		else
		{
			return false;
		}
	}

	/// <summary>
	/// Convenience overload that discards the found ID and record.
	/// </summary>
	public bool HomeSigSysExists(Itier objTier)
	{
        int lngTestId = 0;
		int lngTestRec = 0;
		
		return HomeSigSysExists(objTier, ref lngTestId, ref lngTestRec);

	}

    /// <summary>
    /// Returns the first SIGNAL_SYSTEM record whose status labels flag is 1, and passes out its
    /// record number and SelcallID. When no record matches, the ref arguments are left unchanged
    /// and the method returns false.
    /// </summary>
    public bool HomeSigSysExists(Itier objTier, ref int lngSigSysId, ref int lngSigSysRec)
    {
        IdbItem objSignalSystem = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SIGNAL_SYSTEM];

        for (int i = 1; i <= objSignalSystem.Fields["DSDBM_SELCALL_USE_STATUS_LABELS"].RecordCount; i++)
        {
            if (objSignalSystem.Fields["DSDBM_SELCALL_USE_STATUS_LABELS"].get_ValueLong(i) == 1)
            {
                lngSigSysRec = i;
                lngSigSysId = objSignalSystem.Fields["SelcallID"].get_ValueLong(i);
                return true;
            }
        }

        return false;

    }
		
	public bool ValidateRepeatTone(Itier objTier, string strSequence, int lngSelcallRec)
	{
		
		Iprovider objI = objTier.CurrentProvider;
		
		// Conversion.Hex renders the tone as uppercase hex text, so a tone of 10 is searched for
		// as "A" and a tone of 5 as "5".
		string strTone = Conversion.Hex(((IPartitionReader)objI).get_Field("RepeatTone").get_ValueLong(lngSelcallRec));
		
		
		// The search is case-sensitive and matches anywhere in the sequence. A hit shows a warning
		// with the tone as its parameter and returns false.
		if (Strings.InStr(strSequence, strTone, CompareMethod.Binary) > 0)
		{
            string strMsg = Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence;
			objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strTone);
            return false;
		}

		return true;
			
	}

    //HRDevBug{34633}
    public string ConvertGroupTone(Itier objTier, string strSequence, int lngSelcallRec)
    {
        Iprovider objI = objTier.CurrentProvider;

        // The group tone is rendered as hex text, the same way as the repeat tone above.
        string strTone = Conversion.Hex(((IPartitionReader)objI).get_Field("GroupTone").get_ValueLong(lngSelcallRec));
      
        // Every occurrence of the group tone is replaced with "G", the character ToneToChar uses
        // for 17. For example, a group tone of 3 turns "1323" into "1G2G".
        strSequence = strSequence.Replace(strTone, "G");
       
        return strSequence;

    }

    public bool RxContainsCallerID(Itier objTier, int lngNetworkRecordNr)
    {
        //checks to see if the RxFormat contains a Caller ID

        bool RxContainsCallerID = false;

        // The "21." prefix addresses fields of the network record by item id, in the same
        // "item.field" form GetSequenceFieldId builds. Networks that are not selcall return false
        // without any message.
        if (((IPartitionReader)objTier.CurrentProvider).get_Field("21." + "SignallingType").get_ValueLong(lngNetworkRecordNr) != (int)DataSchema.cpccsm_signallingType_en.cpccsmSelcall)
        {
            //This doesn't apply to DTMF
            return false;
        }

        int lngSigSysId = ((IPartitionReader)objTier.CurrentProvider).get_Field("21." + "NetworkSignallingID").get_ValueLong(lngNetworkRecordNr);
        // A signal system ID of 0 returns false silently, without a warning.
        if (lngSigSysId == 0)
        {
            //Do not warn the customer if you are an Aux Tone Terminal.
            return false;
        }

        int lngSelcallRec = ((IPartitionReader)objTier.CurrentProvider).Items[i_PropertyIds.SIGNAL_SYSTEM].FindRecNumOfId("SignalSystemId", lngSigSysId);
        // FindRecNumOfId returning -1 means no signal system has this ID; the user is warned and
        // the method returns false.
        if (lngSelcallRec == -1)
        {
            string strMsg = Resources.SelcallRecordNumberNotSet;
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
            return false;
        }

        int[] intB = null;
        int[] intC = null;
        int[] intS = null;
        string strRxFormat = ((IPartitionReader)objTier.CurrentProvider).get_Field("RxFormat_t9k").get_ValueString(lngSelcallRec);
        string strRxValidation = ((IPartitionReader)objTier.CurrentProvider).get_Field("RxFormat_t9k").Validation;
        XpaCore.CommonGlobals.FormatCount(strRxFormat, strRxValidation, ref intB, ref intC, ref intS);
        // intC is indexed by the 1-based position of the first 'C' in the validation string, or by
        // 0 when there is none. A positive entry there is taken to mean the receive format has a
        // caller ID burst.
        int intBurstPos = intC[Strings.InStr(1, strRxValidation, "C", CompareMethod.Binary)];
        RxContainsCallerID = (intBurstPos > 0);

        // When there is no caller ID burst, the warning shows the signal system ID and the receive
        // format, with a line break as its first parameter.
        if (!(RxContainsCallerID))
        {
            //The format doesn't contain a Caller ID, let the customer know
            string strMsg = Resources.DisplayingACallerIdIsValidOnlyIfYouHaveACallerIdCBurstInTheRxFormat_Tk0_TheRxFormatForSystem_Tk1_Is_;
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, Environment.NewLine, lngSigSysId.ToString(), strRxFormat);
        }

        return RxContainsCallerID;
    }
	
	/// <summary>
	/// Converts a status to its numeric form only when the transmit format has exactly one 'S' and
	/// the status's first character is A to F; those values go to ConvertHexToNumeric. Empty
	/// statuses, digits and every other case are returned unchanged.
	/// </summary>
	public string FixStatusForDisplay(string strStatusVal, string strTxFormat)
	{
		
		string FixStatusForDisplay = strStatusVal;
		
		if (string.IsNullOrEmpty(strStatusVal))
		{
			return FixStatusForDisplay;
		}
		
        //If there is a single 'S' character in the format...display as a number
        if (XpaCore.CommonGlobals.CharCount(strTxFormat, "S") == 1)
        {
            switch((int)Strings.Asc(strStatusVal))
            {
                case (int)'A':
                case (int)'B':
                case (int)'C':
                case (int)'D':
                case (int)'E':
                case (int)'F':
                    return XpaCore.CommonGlobals.ConvertHexToNumeric(strStatusVal);
            }
        }

		return FixStatusForDisplay;
	}
	
	public void MapFormatsToUI(Itier objTier)
	{
        //Map the TxFormat to Tx<FormatName>Fields.DerivedTxFormat
        //and the RxFormat to Rx<FormatName>Fields.DerivedRxFormat fields.
		
	    var signalSystem = ((IPartitionReader)(objTier.CurrentProvider)).Items[i_PropertyIds.SIGNAL_SYSTEM];
	    // Record numbers start at 1. Each signal system record gets both its transmit and its
	    // receive format converted.
	    for (int i = 1; i <= signalSystem.RecordCount; i++)
	    {
	        MapSelcallFormatToUI(signalSystem.Fields["TxFormat"], signalSystem.Fields["DerivedTxFormat"], i);
	        MapSelcallFormatToUI(signalSystem.Fields["RxFormat"], signalSystem.Fields["DerivedRxFormat"], i);
	    }
	}
	
	/// <summary>
	/// R, C, S and B keep their letters, and element A becomes "-". For example, R, A, C gives
	/// "R-C". Any other element throws ArgumentException before the destination field is written,
	/// so that record keeps its old string.
	/// </summary>
	public void MapSelcallFormatToUI(IdbField objSrcField, IdbField objDestField, int lngRec)
	{
		VLong varNumList = objSrcField.get_ValueNumList(lngRec);
		
		string strUIFormat = string.Empty;
		
		int c = varNumList.Count;
		
		if (c != 0)
		{
			for (int i = 0; i <= c - 1; i++)
			{
				int lngrvalInt = varNumList[i];

				switch (lngrvalInt)
				{
				    case (int) Garteno.DataSchema.cpcvnw_callSequenceElement_t.cpcvnw_csR:
				        strUIFormat += "R";
				        break;
				    case (int) Garteno.DataSchema.cpcvnw_callSequenceElement_t.cpcvnw_csC:
				        strUIFormat += "C";
				        break;
				    case (int) Garteno.DataSchema.cpcvnw_callSequenceElement_t.cpcvnw_csS:
				        strUIFormat += "S";
				        break;
				    case (int) Garteno.DataSchema.cpcvnw_callSequenceElement_t.cpcvnw_csA:
				        strUIFormat += "-";
				        break;
				    case (int) Garteno.DataSchema.cpcvnw_callSequenceElement_t.cpcvnw_csB:
				        strUIFormat += "B";
				        break;
				    default:
				        throw new System.ArgumentException("Invalid Selcall format " + lngrvalInt);
				}

			}
		}
		
		// An empty list writes an empty string.
		objDestField.set_ValueString(lngRec, strUIFormat);
	}

	public void MapFormatsFromUI(Itier objTier)
	{
        //Map the TxFormat to Tx<FormatName>Fields.DerivedTxFormat
        //and the RxFormat to Rx<FormatName>Fields.DerivedRxFormat fields.
		
		var signalSystem = ((IPartitionReader)(objTier.CurrentProvider)).Items[i_PropertyIds.SIGNAL_SYSTEM];
		// This is the inverse of MapFormatsToUI: the derived strings are written back over the
		// numeric TxFormat and RxFormat lists.
		for (int i = 1; i <= signalSystem.RecordCount; i++)
		{
			MapSelcallFormatFromUI(signalSystem.Fields["DerivedTxFormat"], signalSystem.Fields["TxFormat"], i);
			MapSelcallFormatFromUI(signalSystem.Fields["DerivedRxFormat"], signalSystem.Fields["RxFormat"], i);
		}
	}

	/// <summary>
	/// Reads the letter string and rebuilds the element list one character at a time, with "-"
	/// mapping back to element A. For example, "R-C" gives R, A, C. A null source string throws at
	/// Length.
	/// </summary>
	public void MapSelcallFormatFromUI(IdbField objSrcField, IdbField objDestField, int lngRec)
	{
		string strWFormat = objSrcField.get_ValueString(lngRec);
		
		VLong varNumList = new VLong();
		
		int lngVal = 0;
		varNumList.Capacity = strWFormat.Length;
		for (int i = 1; i <= strWFormat.Length; i++)
		{
			string strChar = Strings.Mid(strWFormat, i, 1);
			
			switch ((int)Strings.Asc(strChar))
			{
			    case (int)'R':
			        lngVal = (int) Garteno.DataSchema.cpcvnw_callSequenceElement_t.cpcvnw_csR;
			        break;
			    case (int)'C':
			        lngVal = (int) Garteno.DataSchema.cpcvnw_callSequenceElement_t.cpcvnw_csC;
			        break;
			    case (int)'S':
			        lngVal = (int) Garteno.DataSchema.cpcvnw_callSequenceElement_t.cpcvnw_csS;
			        break;
			    case (int)'-':
			        lngVal = (int) Garteno.DataSchema.cpcvnw_callSequenceElement_t.cpcvnw_csA;
			        break;
			    case (int)'B':
			        lngVal = (int) Garteno.DataSchema.cpcvnw_callSequenceElement_t.cpcvnw_csB;
			        break;
			}
			varNumList.Add(lngVal);
		}
		
		objDestField.set_ValueNumList(lngRec, varNumList);
		
	}


	/// <summary>
	/// Values 0 to 9 become their digit, 10 to 15 become the letters A to F, and 16 to 20 become
	/// "-", G, V, Q and X. Any other value becomes its decimal text; for example, 25 gives the two
	/// characters "25", which CharToTone cannot read back as one tone.
	/// </summary>
	public string ToneToChar(int lngVal)
	{
	    return lngVal switch
	    {
	        10 => "A",
	        11 => "B",
	        12 => "C",
	        13 => "D",
	        14 => "E",
	        15 => "F",
	        16 => "-",
	        17 => "G",
	        18 => "V",
	        19 => "Q",
	        20 => "X",
	        _ => System.Convert.ToString(lngVal),
	    };
	}

    /// <summary>
    /// Only the first character is examined, and the letter matches are case-sensitive. A digit
    /// such as "7" goes to Convert.ToInt32 and gives 7, while a lowercase "a" also reaches
    /// Convert.ToInt32 and throws FormatException.
    /// </summary>
    public int CharToTone(string strChar)
    {
        switch ((int)Strings.Asc(strChar))
        {
            case (int)'A':
                return 10;
            case (int)'B':
                return 11;
            case (int)'C':
                return 12;
            case (int)'D':
                return 13;
            case (int)'E':
                return 14;
            case (int)'F':
                return 15;
            case (int)'-':
                return 16;
            case (int)'G':
                return 17;
            case (int)'V':
                return 18;
            case (int)'Q':
                return 19;
            case (int)'X':
                return 20;
            default:
                return System.Convert.ToInt32(strChar);
        }
    }

	/// <summary>
	/// Returns the group tone of the first SELCALL_TONE record whose signal system ID equals
	/// selcallId, as a ToneToChar character. It returns an empty string when no record matches.
	/// </summary>
	public string FindGroupTone(Itier tier, int selcallId)
	{
        for (int i = 1; i <= (((IPartitionReader)tier.CurrentProvider).Items[i_PropertyIds.SELCALL_TONE]).RecordCount; i++)
        {
            if ((((IPartitionReader)tier.CurrentProvider).Items[i_PropertyIds.SELCALL_TONE]).Fields["SelcallToneSignalSystemId"].get_ValueLong(i) == selcallId)
            {
                return ToneToChar((((IPartitionReader)tier.CurrentProvider).Items[i_PropertyIds.SELCALL_TONE]).Fields["GroupTone"].get_ValueLong(i));
            }
        }
        return string.Empty;
	}
}
}
