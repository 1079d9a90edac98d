/*
 * Runs the follow-up field setup after a record is added or inserted in one of this tier's grids.
 * CheckAddedRecord and CheckInsertedRecord choose a handler by grid ID. Each handler reads and
 * writes provider fields, addressed by name or by numeric item, on the new record, filling
 * defaults such as the next free ID, channel or tracker value. Both entry points save the
 * provider's UpdateUIOnFieldChange flag, set it for the handler and restore it in a finally block,
 * and AddSelcall also switches it itself.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Garteno.DataSchema;
using Tiers;
using Tiers.T8100;
using TerminalSupportSoftwareResources.Properties;
using Garteno.Utilities;
using Garteno.CalibrationParametersReader;
using Microsoft.VisualBasic;

namespace Tiers.T8100
{
    internal static class modPostAddProcessing
    {
        /// <summary>
        /// Dispatches by grid ID with UI updates on. An unlisted grid throws ArgumentException, and
        /// the finally block still restores the caller's flag. It returns true whenever no
        /// exception escapes.
        /// </summary>
        public static bool CheckAddedRecord(global::Types.Itier tier, global::Types.Iprovider provider, string gridId)
        {
            bool oldUpdateUi = provider.UpdateUIOnFieldChange;
            try
            {
                provider.UpdateUIOnFieldChange = true;
                switch (gridId)
                {
                    case "GroupMembership":
                        AddGroupMembership(provider);
                        break;

                    case "Network":
                        AddNetwork(tier, provider);
                        break;

                    case "ControlStatus9000":
                        AddControlStatus(provider);
                        break;

                    case "Selcall9000":
                        AddSelcall(tier, provider);
                        break;

                    case "DTMF":
                        AddDTMF(tier, provider);
                        break;

                    case "Type99":
                        AddType99(tier, provider);
                        break;
                    
                    default:
                        throw (new ArgumentException(string.Format("The {0} grid is not handled in post add processing", gridId)));
                }
            }
            finally
            {
                provider.UpdateUIOnFieldChange = oldUpdateUi;
            }
            return true;
        }

        /// <summary>
        /// Only the ControlStatus9000 grid is handled, with UI updates off while the record at
        /// recordNumber is filled. Any other ID throws after the flag is restored, so a normal
        /// return is always true.
        /// </summary>
        public static bool CheckInsertedRecord(global::Types.Iprovider provider, string gridId, int recordNumber)
        {
            bool inserted = false;
            bool oldUpdateUi = provider.UpdateUIOnFieldChange;
            try
            {
                provider.UpdateUIOnFieldChange = false;
                inserted = true;
                switch (gridId)
                {
                    case "ControlStatus9000":
                        InsertControlStatus(provider, recordNumber);
                        break;
                    default:
                        throw (new ArgumentException(string.Format("The {0} grid is not handled in post add processing", gridId)));
                }
            }
            finally
            {
                provider.UpdateUIOnFieldChange = oldUpdateUi;
            }
            return inserted;
        }

        /// <summary>
        /// Fills the new selcall record, which is the last record of item 29, along with the burst
        /// and free-form tables. UI updates stay off for the field writes and are turned on only
        /// for the final grid refresh, then the caller's setting is put back.
        /// </summary>
        private static void AddSelcall(global::Types.Itier tier, global::Types.Iprovider provider)
        {
            List<string> SignalSystemIDList = new List<string>();

            int selcallSigSystem = 0;
            bool old = provider.UpdateUIOnFieldChange;
            provider.UpdateUIOnFieldChange = false;

            int firstRecord = provider.Items[29].RecordCount;

            // The signal system is set to -1 before the combo items for this record are fetched.
            // The first item, parsed as an integer, becomes the default; it stays 0 when the
            // lookup fails or returns nothing.
            provider.get_Field("SignalSystemID_t9k").set_ValueLong(firstRecord, -1);

            if (tier.ProviderOwner.GetComboItemsByUIID(provider, "SignalSystemID_t9k", firstRecord, SignalSystemIDList) && SignalSystemIDList.Count > 0)
            {
                selcallSigSystem = int.Parse((string)SignalSystemIDList[0]);
            }

            // Each of these three sequence fields is cleared to an empty string when it holds the
            // text Undefined.
            if (provider.get_Field("RxDecodeSeq1_t9k").get_ValueString(firstRecord) == "Undefined")
            {
                provider.get_Field("RxDecodeSeq1_t9k").set_ValueString(firstRecord, string.Empty);
            }

            if (provider.get_Field("RxDecodeSeq2_t9k").get_ValueString(firstRecord) == "Undefined")
            {
                provider.get_Field("RxDecodeSeq2_t9k").set_ValueString(firstRecord, string.Empty);
            }

            if (provider.get_Field("RMRBurst_t9k").get_ValueString(firstRecord) == "Undefined")
            {
                provider.get_Field("RMRBurst_t9k").set_ValueString(firstRecord, string.Empty);
            }

            provider.get_Field("SignalSystemId_t9k").set_ValueLong(firstRecord, selcallSigSystem);
            provider.get_Field("ToneSigSystemID").set_ValueLong(firstRecord, selcallSigSystem);

            //Fix the CFC data
            for (int j = 1101;j <= 1106;j++)
            {
                // Items 1101 through 1106 each have a BurstSequence field. Every record whose
                // value is exactly Undefined, compared case-sensitively, is set to null.
                Types.IdbField fieldReference = provider.Items[j].Fields["BurstSequence"];
                
                for (int i = 1; i <= fieldReference.RecordCount; i++)
                {
                    if (Strings.StrComp("Undefined", fieldReference.get_ValueString(i), Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                    {
						fieldReference.set_ValueString(i, null);
                    }
                }
            }

            //Set up the CFC tables
            for (int i = 1; i<= provider.Items[49].RecordCount; i++)
            {
                int tempRecordNo = i;

                // Every record of item 49 gets the new signal system, and FreeFormSeqID numbers
                // the records from zero, so record 3 gets 2.
                provider.get_Field("49.FreeFormSigSysID").set_ValueLong(tempRecordNo, selcallSigSystem);
                provider.get_Field("49.FreeFormSeqID").set_ValueLong(tempRecordNo, (i - 1));
            }

            //SelcallToneSet of the new record(s)
            SetSelcallToneSet(provider, "48.DerivedSelcallToneSet", firstRecord);

            //CustomFrequencies of the new record(s)
            for (int tempRecordNo = 1;tempRecordNo <= 15;tempRecordNo++)
            {
                // Hex turns 1..15 into the suffixes 1..9 and A..F. SetSelcallTonesetDefaults acts
                // only on a name ending in 1, so only the first pass writes anything, and that
                // pass fills all sixteen derived fields, 0 to F.
                SetSelcallTonesetDefaults(provider, "48.DerivedCustomFrequencies" + Conversion.Hex(tempRecordNo), firstRecord);
            }

            provider.UpdateUIOnFieldChange = true;

            tier.Messenger.RefreshGridByUIID("SignalSystem_t9k");

            provider.UpdateUIOnFieldChange = old;
        }

        /// <summary>
        /// Copies the record's 48.SelcallToneSet value into 48.BasedOnToneSet and into the derived
        /// field named by the caller, on the same record.
        /// </summary>
        public static void SetSelcallToneSet(global::Types.Iprovider provider, string derivedFieldId, int recordNumber)
        {
            int tempSelcallID =  provider.get_Field("48.SelcallToneSet").get_ValueLong(recordNumber);
            provider.get_Field("48.BasedOnToneSet").set_ValueLong(recordNumber, tempSelcallID);
            provider.get_Field(derivedFieldId).set_ValueLong(recordNumber, tempSelcallID);
        }

        private static void SetSelcallTonesetDefaults(global::Types.Iprovider provider, string derivedFieldId, int recordNumber)
        {
        //  Reads the toneset, and if it's of type "magic", replaces the 4095 values with the right freqs.
        //  The caller is expected to pass in the name of a derived field.

            ComVectorLib1.VLong selcallFrequencies = provider.get_Field("48.CustomFrequencies").get_ValueNumList(recordNumber);
            // The derived name's last character gates the work. A name ending in 1 fills the
            // derived frequencies, and any other suffix leaves every field unchanged.
            string rightChar = Strings.Right(derivedFieldId, 1);
            if (rightChar == "1")
            {
                int currentToneset = provider.get_Field("48.SelcallToneSet").get_ValueLong(recordNumber);
                // The loop below reads indexes 0 to 15 of both this toneset list and the custom
                // list, so each must hold at least sixteen entries.
                int[] freqs = XpaCore.CommonGlobals.FrequenciesOfToneset((cpcvsl_toneset_t)currentToneset, true);

                for (int i = 0; i <= 15; i++)
                {
                    int newFreq = selcallFrequencies[i];
                    // Only entries equal to 4095 take the toneset frequency at the same index. For
                    // example, custom values 4095 at index 2 and 600 at index 3 give freqs[2] and
                    // 600.
                    if (newFreq == 4095)
                    {
                        newFreq = freqs[i];
                    }
                    rightChar = "48.DerivedCustomFrequencies" + Conversion.Hex(i);
                    provider.get_Field(rightChar).set_ValueLong(recordNumber, newFreq);
                }

            }
        }

        /// <summary>
        /// Gives the new control status record, which is the last record of item 1115, the lowest
        /// value tracker and the lowest type that the earlier records do not use.
        /// </summary>
        public static void AddControlStatus(global::Types.Iprovider provider)
        {

            int tracker = 0;
            bool repeat = false;
            int count = provider.Items[1115].RecordCount;
            string symbolName = string.Empty;
            int selTypeBit = 0;

            // Records 1 to RecordCount-1 are scanned, and each stored tracker is converted through
            // ConvertToneToNumber. A match bumps the candidate and restarts the scan, so trackers
            // 0, 1 and 3 move the candidate through 0, 1 and 2, and it stops at 2. After a pass
            // with no match, count has run on to RecordCount, the new record, and the writes below
            // use it.
            do 
            {
                repeat = false;
                count = 1;
                for (; count <= (provider.Items[1115].RecordCount - 1); count++) 
                {
                    symbolName = provider.get_Field("1115.ValueTracker").get_ValueLong(count).ToString();
                    if (tracker == XpaCore.CommonGlobals.ConvertToneToNumber(symbolName))
                    {
                        tracker = tracker + 1;
                        repeat = true;
                        break;
                    }
                }
            } while (repeat);

            // CURRENTSELCALLNUMBER on record 1 is used as the index of the selcall record whose
            // signal system ID the new row takes.
            int tempCurrentSelcallIndex = provider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
            int tempSelcallID = provider.get_Field("SignalSystemId_t9k").get_ValueLong(tempCurrentSelcallIndex);

            provider.get_Field("1115.SelcallID").set_ValueLong(count, tempSelcallID);
            provider.get_Field("1115.ValueTracker").set_ValueLong(count, tracker);

            // The same restart-on-match search runs over 1115.Type, this time comparing values
            // directly. Again count ends at RecordCount, or stays 1 if the item is empty.
            tracker = 0;
            do
            {
                repeat = false;
                count = 1;
                for (;count <= (provider.Items[1115].RecordCount - 1); count++)
                {
                    selTypeBit = provider.get_Field("1115.Type").get_ValueLong(count);
                    if (tracker == selTypeBit)
                    {
                        tracker = tracker + 1;
                        repeat = true;
                        break;
                    }
                }
            } while (repeat);

            provider.get_Field("ControlStatusType").set_ValueLong(count, tracker);
    
        }

        /// <summary>
        /// The inserted record can sit anywhere in item 1115, so this search covers every record
        /// and skips recordNumber, rather than stopping before the last record.
        /// </summary>
        public static void InsertControlStatus(global::Types.Iprovider provider, int recordNumber)
        {

            int tracker = 0;
            bool repeat = false;
            int count = 0;
            string symbolName = string.Empty;

            provider.get_Field("1115.ValueTracker").set_ValueLong(recordNumber, -1);

            do {
                repeat = false;
                count = 1;
                for (; count <= (provider.Items[1115].RecordCount); count++)
                 {
                    if ((count != recordNumber))
                    {
                        symbolName = provider.get_Field("1115.ValueTracker").get_ValueLong(count).ToString();
                        if ((tracker == XpaCore.CommonGlobals.ConvertToneToNumber(symbolName)))
                        {
                            tracker = tracker + 1;
                            repeat = true;
                            break;
                        }
                    }
                }
            } while (repeat == true);

            // The value found is written as both the tracker and the type. AddControlStatus, by
            // contrast, searches for the two separately.
            count = recordNumber;
            int tempCurrentSelcallIndex = provider.get_Field("CurrentSelcallNumber").get_ValueLong(1);
            int tempSelcallID = provider.get_Field("SignalSystemId_t9k").get_ValueLong(tempCurrentSelcallIndex);
            provider.get_Field("1115.SelcallID").set_ValueLong(count, tempSelcallID);
            provider.get_Field("1115.ValueTracker").set_ValueLong(count, tracker);
            provider.get_Field("1115.Type").set_ValueLong(count, tracker);
        }

        /// <summary>
        /// Sets defaults for the new network, which is the last record of the item that owns
        /// NetworkID. One default network ID is copied into tables 53, 67, 72 and 75, the display
        /// names are built, and the network list is sorted last.
        /// </summary>
        private static void AddNetwork(global::Types.Itier tier, global::Types.Iprovider provider)
        {

            int itemId = provider.get_Field("NetworkID").ItemID;
            int recordCount = provider.Items[itemId].RecordCount;

            // set the default value of NetworkID
            List<string> networkIdList = new List<string>();
            int defaultNetworkID = 0;

            // The default network ID is the first combo entry, parsed as an integer, or 0 when the
            // lookup fails or is empty.
            if (tier.ProviderOwner.GetComboItemsByUIID(provider, "NetworkID", recordCount, networkIdList))
            {
                if (networkIdList.Count > 0)
                {
                    defaultNetworkID = int.Parse((string)networkIdList[0]);
                }
            }

            provider.get_Field("NetworkID").set_ValueLong(recordCount, defaultNetworkID);

            // Ani table
	        if (provider.Items.Exists(26) & (tier.TierName != "TP9300") & (tier.TierName != "TM9300"))
            {
		        // The ANI list set ID is copied from item 26's first record only when item 26
		        // exists and the tier is neither TP9300 nor TM9300.
		        provider.Items[21].Fields["DSDBM_NETWORK_MDC_ANI_LIST_ID"].set_ValueLong(recordCount, provider.Items[26].Fields["DSDBM_MDC_ANI_LIST_SET_ID"].get_ValueLong(1));
	        }
            
            provider.get_Field("53.NetworkID").set_ValueLong(recordCount, defaultNetworkID);
            provider.get_Field("75.SIBTNetworkID").set_ValueLong(recordCount, defaultNetworkID);
            
            //["Convert to Ticks"]
            int tempFrequency = provider.get_Field("75.SIBTFrequency").get_ValueLong(recordCount);
            // Integer division truncates, so a stored 1255 becomes 125.
            provider.get_Field("75.SIBTFrequency").set_ValueLong(recordCount, (tempFrequency / 10));
            //end ["Convert to Ticks"]

            // Set default DTMF pacth tables to space so these fields won't be displayed as "Undefined"
            provider.get_Field("67.DTMFPatchNetworkID").set_ValueLong(recordCount, defaultNetworkID);
            int index = 0;
            for (index = 1;index <= 4;index++)
            {
                provider.get_Field("67.DTMFPatchSequence" + index).set_ValueString(recordCount, string.Empty);
                provider.get_Field("67.DTMFPatchLineCapturedSeq" + index).set_ValueString(recordCount, string.Empty);
                provider.get_Field("67.DTMFPatchLineReleaseSeq" + index).set_ValueString(recordCount, string.Empty);
                provider.get_Field("67.DTMFPatchLineCapturedSeq" + index).set_ValueString(recordCount, string.Empty);
                provider.get_Field("67.DTMFPatchLineReleaseSeq" + index).set_ValueString(recordCount, string.Empty);
            }

            provider.get_Field("72.DTMFPatchTonesNetworkID").set_ValueLong(recordCount, defaultNetworkID);

            provider.get_Field("NetworkSignallingID").set_ValueLong(recordCount, 0);

            networkIdList = null;

            //Set ValueString in junction field of Network
            string formattedValue = string.Format(Resources.Profile_Tk0_, provider.get_Field("21.NetworkIDTracker").get_ValueLong(recordCount));
            // The name is built from the Profile_Tk0_ resource format, filled in with the record's
            // NetworkIDTracker.
            provider.get_Field("21.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").set_ValueString(recordCount, formattedValue);

            global::Types.IdbItem tempItem = provider.Items[21];
            
            // The navigator text is the tracker alone when the name is empty, and otherwise the
            // tracker, a dash and the name, so tracker 3 with name N gives "3 - N".
            if (string.IsNullOrEmpty(Convert.ToString(provider.get_Field("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").get_ValueString(recordCount))))
            {
                tempItem.Fields["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE"].set_ValueString(recordCount, tempItem.Fields["NetworkIDTracker"].get_ValueLong(recordCount).ToString());
            }
            else
            {
                tempItem.Fields["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE"].set_ValueString(recordCount, tempItem.Fields["NetworkIDTracker"].get_ValueLong(recordCount) + " - " + formattedValue);
            }
    	
            // Unlike the ID copy above, this label copy does not check the tier name. It needs
            // item 26 to exist and item 21 to define the label field.
            if (provider.Items.Exists(26) &  provider.Items[21].Fields.Exists("DSDBM_NETWORK_ANILIST_LABEL"))
            {
                provider.Items[21].Fields["DSDBM_NETWORK_ANILIST_LABEL"].set_ValueString(recordCount, provider.Items[26].Fields["DSDBM_MDC_ANI_LIST_VFIELD_LABEL"].get_ValueString(1));

		    }

            //Sort the network list
            modvalNetworks.SortNetworks(tier);
        }

        /// <summary>
        /// Assigns the new membership record, which is the last record of item 18, the first
        /// channel in item 5's record order that no membership already uses.
        /// </summary>
        private static void AddGroupMembership(global::Types.Iprovider provider)
        {
            int count = 0;
            int foundChannel = 0;
            ComVectorLib1.VLong channelList = new ComVectorLib1.VLong();
            int currentRecord = provider.Items[18].RecordCount;

            // We want to find the lowest channel number that's not already in the list
            channelList.Capacity = currentRecord;
            channelList.Sorted = true;
            channelList.Unique = false;

            // initialise the field as a trigger to take the next available channel
            provider.get_Field("18.GroupChannelUI").set_ValueLong(currentRecord, -1);

            // The list holds every membership's channel, including the new record's -1, so the new
            // record never blocks a real channel.
            for (count = 1;count <= currentRecord;count++) 
            {
                channelList.Add(provider.get_Field("18.GroupChannelUI").get_ValueLong(count));
            }
	
            for (count = 1;count <= provider.Items[5].RecordCount;count++)
            {
                foundChannel = provider.get_Field("5.ChannelIDTracker").get_ValueLong(count);
                // A Find result of -1 is treated as absent. With channels 1, 2 and 3 and
                // memberships on 1 and 3, the loop stops at 2. If every channel is taken,
                // foundChannel keeps the last channel checked, and it stays 0 when item 5 is
                // empty.
                if (channelList.Find(foundChannel, ComVectorLib1.CVSearchDirection.searchForward) == -1)
                {
                    break;
                }
            }

            provider.get_Field("18.GroupChannelUI").set_ValueLong(currentRecord, foundChannel);
	
        }

        /// <summary>
        /// Gives the new DTMF record, which is the last record of item 64, the smallest signal
        /// system ID from 1 up that no earlier record uses, then fills blank presets in item 65
        /// with it.
        /// </summary>
        private static void AddDTMF(global::Types.Itier tier, global::Types.Iprovider provider)
        {
	
            int newSigSysId = 1;


            int NoDTMFReports = provider.Items[64].RecordCount;

            // A match sets the candidate one past the matched value and resets i to 0, which
            // restarts the scan at record 1. With earlier IDs 2 and 1, the candidate moves through
            // 1, 2 and 3 and ends at 3.
            for (int i = 1; i <= (provider.Items[64].RecordCount - 1); i++)
            {
		        // compare value with signal system id only if it's not the last row being added
		        if((i != NoDTMFReports ) & (provider.get_Field("DTMFNetworkSigSystemID").get_ValueLong(i) == newSigSysId))
                {
                    newSigSysId = provider.get_Field("DTMFNetworkSigSystemID").get_ValueLong(i) + 1;
                    i = 0;
		        }
	        }
	
	        provider.get_Field("DTMFNetworkSigSystemID").set_ValueLong(NoDTMFReports, newSigSysId);
	
	        // Set preset reset seq for all preset  except the first
	        for (int i = 2; i <= provider.Items[65].RecordCount; i++)
            {
		        
                // From the second preset onward, only presets with empty sequence text get the new
                // ID, an empty sequence, and a sort order equal to their record number.
                if (string.IsNullOrEmpty(provider.get_Field("65.DTMFChannelPresetSequenceUI").get_ValueString(i)))
                {
                    provider.get_Field("65.DTMFChannelPresetSeqSigSysID").set_ValueLong(i, newSigSysId);
                    provider.get_Field("65.DTMFChannelPresetSequenceUI").set_ValueString(i, string.Empty);
                    provider.get_Field("65.SortOrder").set_ValueLong(i, i);
                }
	        }

            // The filtered preset grid is rebuilt only when this is the first DTMF record.
            if (provider.Items[64].RecordCount == 1) 
            {
          modvalDTMF.GetPresetFilteredGrid(tier, newSigSysId);
	    }	
        }

        /// <summary>
        /// Runs AddDTMF's restart-on-match search over item 37 to give the new Type 99 network the
        /// smallest unused ID from 1. It then applies defaults for the record's table format
        /// through the tier's current provider, not the provider argument.
        /// </summary>
        private static void AddType99(global::Types.Itier tier, global::Types.Iprovider provider)
        {

            int newNetworkID = 1;
            int noType99Networks = provider.Items[37].RecordCount;

            for (int i = 1; i <= (provider.Items[37].RecordCount - 1); i++)
            {
        		// compare value with network id only if it's not the last row being added
                if ((i != noType99Networks) & (provider.get_Field("T99NetworkID_t9k").get_ValueLong(i) == newNetworkID))
                {
                    newNetworkID = provider.get_Field("T99NetworkID_t9k").get_ValueLong(i) + 1;
                    i = 0;
                }
            }

            provider.get_Field("T99NetworkID_t9k").set_ValueLong(noType99Networks, newNetworkID);

            eType99Format tableFormat = (eType99Format)provider.get_Field("37.T99TableFormat").get_ValueLong(noType99Networks);
            modType99.SetDefaultValues(tier.CurrentProvider, tableFormat, noType99Networks, true);
        }
    }
}
