/*
 * Converts channel, preset-call and network data between its stored form and the form shown for
 * editing, as paired Get and Set handlers on derived fields. Get methods read stored values from
 * items 5, 21, 53, 76, 29 and 30 and write a display value into the derived field. Set methods
 * parse the edited value and write it back into the stored fields. Frequencies move between whole
 * hertz and MHz text, network references between a network value and zero-based record positions,
 * and selcall bursts between a zero-based index into item 30 and its text. SetIsBirdieChannel
 * relies on the static band type that it caches when it processes record 1.
 */
using System;
using System.Linq;
using System.Windows.Forms;

using ComVectorLib1;
using XpaCore;
using Microsoft.VisualBasic;

using Types;

namespace Tiers.T8100
{
    static class modChannels
    {
        /// <summary>
        /// Band type cached only when SetIsBirdieChannel handles record 1 and reused for later
        /// records, so record 1 must be processed first in a pass; it is 0 until then.
        /// </summary>
        private static int _currentBandType;

        /// <summary>
        /// One companding value drives both directions: ChannelCompanding is copied unchanged into
        /// TxCompression and ReceptionExpansion of the same channel record.
        /// </summary>
        public static void SetCompanding(Iprovider provider, int recordNumber)
        {            
            IdbItem objItem = provider.Items[5];
            int iCompanding = objItem.Fields["ChannelCompanding"].get_ValueLong(recordNumber);
            objItem.Fields["TxCompression"].set_ValueLong(recordNumber, iCompanding);
            objItem.Fields["ReceptionExpansion"].set_ValueLong(recordNumber, iCompanding);
        }

        /// <summary>
        /// Reads back only TxCompression, so a ReceptionExpansion that differs from it does not
        /// show in ChannelCompanding.
        /// </summary>
        public static void GetCompanding(Iprovider provider, int recordNumber)
        {
            IdbItem objItem = provider.Items[5];
            objItem.Fields["ChannelCompanding"].set_ValueLong(recordNumber, objItem.Fields["TxCompression"].get_ValueLong(recordNumber));
        }

        /// <summary>
        /// Parses the edited MHz text with the local number format and stores whole hertz; for
        /// example "156.525" becomes 156525000.
        /// </summary>
        public static void SetTxFrequency(Iprovider provider, IdbField objField, int RecordNr)
        {
            double dblTemp = CommonGlobals.CDblLocal(objField.get_ValueString(RecordNr));

            // Convert.ToInt32 rounds to the nearest integer and throws OverflowException above
            // int.MaxValue hertz, about 2147.48 MHz.
            provider.Items[5].Fields["ChannelTxFreq"].set_ValueLong(RecordNr, Convert.ToInt32(dblTemp * 1000000d));
        }

        /// <summary>
        /// Formats the stored hertz value as MHz text through ConvertHzToMHz and writes it into the
        /// derived field named by derivedFieldID.
        /// </summary>
        public static void GetTxFrequency(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            string strTemp = CommonGlobals.ConvertHzToMHz(provider.get_Field("5.ChannelTxFreq").get_ValueDouble(recordNumber));
            provider.get_Field(derivedFieldID).set_ValueString(recordNumber, strTemp);
        }

        /// <summary>
        /// Receive counterpart of SetTxFrequency, with the same parsing, scaling and range.
        /// </summary>
        public static void SetRxFrequency(Iprovider provider, IdbField field, int recordNumber)
        {
            double dblTemp = CommonGlobals.CDblLocal(field.get_ValueString(recordNumber));

            provider.Items[5].Fields["ChannelRxFreq"].set_ValueLong(recordNumber, Convert.ToInt32(dblTemp * 1000000d));
        }

        /// <summary>
        /// Receive counterpart of GetTxFrequency.
        /// </summary>
        public static void GetRxFrequency(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            string strTemp = CommonGlobals.ConvertHzToMHz(provider.get_Field("5.ChannelRxFreq").get_ValueDouble(recordNumber));            
            provider.get_Field(derivedFieldID).set_ValueString(recordNumber, strTemp);
        }

        public static void SetIsBirdieChannel(Iprovider provider, IdbField field, int recordNumber)
        {
            bool bolIsUserDefined = false;
            bool bolIsBirdie = false;
            int iTemp = 0;
            
            // The band comes from record 1 of item 34, whichever channel record is being
            // processed.
            if (recordNumber == 1)
            {
                _currentBandType = (int)mod9000BandLimits.GetBandLimitsByBandEnum(provider.get_Field("34.Band").get_ValueLong(1)).BandType;
            }

            IdbItem objItem = provider.Items[5];
            bolIsBirdie = mod9000BandLimits.IsBirdieChannel9000(Convert.ToDouble(objItem.Fields["ChannelRxFreqUI"].get_ValueString(recordNumber)), _currentBandType);

            // The toggle field's name depends on which fields the item defines: the DSDBM name is
            // preferred, then IsUserDefinedBirdieChannel, and when neither exists the toggle
            // counts as off.
            if (objItem.Fields.Exists("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL"))
            {
                bolIsUserDefined = objItem.Fields["DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL"].get_ValueLong(recordNumber) == 1;
            }
            else if (objItem.Fields.Exists("IsUserDefinedBirdieChannel"))
            {
                bolIsUserDefined = objItem.Fields["IsUserDefinedBirdieChannel"].get_ValueLong(recordNumber) == 1;
            }
            else
            {
                bolIsUserDefined = false;
            }

            // XOR lets the user toggle invert the computed result: a computed birdie with the
            // toggle on gives 0, a computed non-birdie with the toggle on gives 1, and with the
            // toggle off the computed value is kept.
            if (bolIsUserDefined ^ bolIsBirdie)
            {
                iTemp = 1;
            }
            else
            {
                iTemp = 0;
            }

            objItem.Fields["IsBirdieChannel"].set_ValueLong(recordNumber, iTemp);
        }

        /// <summary>
        /// Returns the Record Number of the network record that a channel record is linked to.
        /// </summary>
        /// <param name="provider">The provider being acted on.</param>
        /// <param name="derivedFieldID">The derived field ID we are changing the data for.</param>
        /// <param name="recordNumber">The record number of the record being changed.</param>
        /// <remarks>
        /// This is called from the From field on the ChannelNetworkID derived field and from the NetworkIDTracker FY15 R1.4
        /// New requirement for T8100 that requires Channel and Network tabs both of which have a network picker
        /// so we need to add the GetChannelNetworkID function FY15 R1.4
        /// </remarks>
        public static void GetChannelNetworkID(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            int iNetworkId = 0;

            // Only two derived fields are recognised; any other leaves iNetworkId at 0, so the
            // lookup below reads network record 1.
            switch (derivedFieldID)
            {
                // Created From Field
                case "5.ChannelNetworkIdUI":                            
                    iNetworkId = provider.Items[5].Fields["ChannelNetworkId"].get_ValueLong(recordNumber);
                    break;

                //Selcall/cmb/Network Picker.
                case "53.NetworkIDTracker":
                    iNetworkId = provider.Items[53].Fields["NetworkId"].get_ValueLong(recordNumber);
                    break;
                default:                                       
                    break;
            }
                        
            // Network identifiers are zero-based and item 21 records are one-based, so identifier
            // 0 reads record 1; the value written is that record's NetworkPointer, not its
            // position.
            int iChanRefRecordNumber = provider.Items[21].Fields["NetworkPointer"].get_ValueLong(iNetworkId + 1);

            provider.get_Field(derivedFieldID).set_ValueLong(recordNumber, iChanRefRecordNumber);
        }

        /// <summary>
        /// Sets the network that a channel is assigned to.
        /// </summary>
        /// <param name="provider">The provider being acted on.</param>
        /// <param name="field">Field being changed.</param>
        /// <param name="recordNumber">The record number of the record being changed.</param>
        public static void SetChannelNetworkID(Iprovider provider, IdbField field, int recordNumber)
        {            
            int iNetworkPointer = field.get_ValueLong(recordNumber);
            // Searches forward through NetworkIDTracker for the value chosen in the picker; a hit
            // is a one-based record number.
            int iNetworkRecordNumber = provider.Items[21].Fields["NetworkIDTracker"].FindLong(iNetworkPointer, CVSearchDirection.searchForward);
            
            //  -1 means the network was not found.
            if (iNetworkRecordNumber != -1)
            {
                //Most of the Network is 0 based with the exception of Channels.  Therefore decrementing here.
                iNetworkRecordNumber -= 1;
                
                // Only items 5 and 53 store the result; for any other item, and when the network
                // is not found, nothing is written.
                switch (field.ItemID)
                {
                    case 5:
                        provider.Items[5].Fields["ChannelNetworkId"].set_ValueLong(recordNumber, iNetworkRecordNumber);
                        break;
                    case 53:
                        provider.Items[53].Fields["NetworkID"].set_ValueLong(recordNumber, iNetworkRecordNumber);
                        break;
                        default:                       
                        break;
                }
            }
        }

        /// <summary>
        /// Used to set the channel index into the presets selcall representation data.
        /// </summary>
        public static void GetPresetSelcallIndex(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            // The item number is the text before the first dot: for "76.TXCallBurstSeq" InStr
            // returns 3, Left takes 2 characters, and the result is 76.
            int iItemID = int.Parse(Strings.Left(derivedFieldID, Strings.InStr(1, derivedFieldID, ".", CompareMethod.Binary) - 1));
            int iUGIndex = 0;
            string strBurstRepresentation = string.Empty;
            
            switch (iItemID)
            {
                case 76:
                    // A preset call with no zone reference returns early and leaves its derived
                    // field untouched.
                    if (provider.Items[76].Fields["DSDBM_PRESET_CALL_ZONE_REF"].get_ValueLong(recordNumber) == 0)
                    {
                        return;
                    }
                    break;
                case 5:
                    break;
                default:
                    // Derived fields on any item other than 5 and 76 are left untouched.
                    return;
            }

            // Derived field IDs not listed here keep iUGIndex at 0 and therefore end with an empty
            // string.
            switch (derivedFieldID)
            {
                case "5.RepeaterBurstSeq":
                    iUGIndex = provider.get_Field("5.RepeaterBurst").get_ValueLong(recordNumber);
                    break;
                case "5.CallerIDBurstSeq":
                    iUGIndex = provider.get_Field("5.CallerIDBurst").get_ValueLong(recordNumber);
                    break;
                case "5.TXCallBurstSeq":
                    iUGIndex = provider.get_Field("5.TXCallBurst").get_ValueLong(recordNumber);
                    break;
                case "5.StatusBurstSeq":
                    iUGIndex = provider.get_Field("5.StatusBurst").get_ValueLong(recordNumber);
                    break;
                case "5.RepeaterAccessToneSeq":
                    iUGIndex = provider.get_Field("5.RepeaterAccessTone").get_ValueLong(recordNumber);
                    break;
                case "5.Lead-In-ToneSeq":
                    iUGIndex = provider.get_Field("5.Lead-In-Tone").get_ValueLong(recordNumber);
                    break;
                case "76.RepeaterBurstSeq":
                    iUGIndex = provider.get_Field("76.DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER").get_ValueLong(recordNumber);
                    break;
                case "76.CallerIDBurstSeq":
                    iUGIndex = provider.get_Field("76.DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER").get_ValueLong(recordNumber);
                    break;
                case "76.TXCallBurstSeq":
                    iUGIndex = provider.get_Field("76.DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER").get_ValueLong(recordNumber);
                    break;
                case "76.StatusBurstSeq":
                    iUGIndex = provider.get_Field("76.DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER").get_ValueLong(recordNumber);
                    break;
            }
            
            // 0 means no burst is assigned; the stored value is zero-based, so record iUGIndex + 1
            // of item 30 is read, e.g. index 3 reads record 4.
            if (iUGIndex != 0)
            {
                // insert into derived field
                strBurstRepresentation = modSelcallSetup.NumarrayToString(provider.get_Field("30.FixedFormatBurstSeq").get_ValueNumList(iUGIndex + 1));
                // The burst text passes through MapStatusBurstToUI, which uses the transmit format
                // of the burst's signal system record in item 29, and then through MapBurstToUI.
                int iSigSysRecNum = modFixedFormatBursts.GetSigSysRecNrForFixedFormBurst(provider, iUGIndex + 1);
                int iBurstType = provider.Items[30].Fields["FixedFormatBurstType"].get_ValueLong(iUGIndex + 1);
                strBurstRepresentation = modSelcallSetup.MapStatusBurstToUI(strBurstRepresentation,
                    provider.Items[29].Fields["DerivedTxFormat"].get_ValueString(iSigSysRecNum),
                    (eFixedFormatBurstType)iBurstType);
                strBurstRepresentation = modSelcallSetup.MapBurstToUI(provider, iSigSysRecNum, strBurstRepresentation, iBurstType);
            }
            // Reached on every path that does not return early, so an unassigned burst clears the
            // displayed text.
            provider.get_Field(derivedFieldID).set_ValueString(recordNumber, strBurstRepresentation);
        }

        /// <summary>
        /// Sets the selcall preset index to look up the selcall representation.
        /// </summary>
        public static void SetPresetSelcallIndex(Iprovider provider, IdbField field, int recordNumber)
        {
            string strField = string.Empty;
            int iSignalSystemID = 0;
            int iCompareIndex = 0;
            int iSigSysIndex = 0;
            int iChannelIndex = 0;
            int[] iMatchingIndexes = null;
            eFixedFormatBurstType eFixedFormatType = eFixedFormatBurstType.effbtRepeater;

            // Set the index for the field being edited directly on the channel
            IdbField iBurstField = null;
            
            // The derived field contains a text representation of the Selcall burst that is matched to the targeted
            // field's index.
            strField = field.get_ValueString(recordNumber);
            
            // Chooses the pointer field to update and the burst type to match, while iChannelIndex
            // locates the channel whose network decides the signal system. The field name must be
            // one of the listed cases because iBurstField is used below without a null check.
            switch (field.ItemID)
            {
                // The target field is on a channel
                case 5:
                    iChannelIndex = recordNumber;
                    switch (field.FieldName)
                    {
                        case "RepeaterBurstSeq":
                            iBurstField = provider.Items[5].Fields["RepeaterBurst"];
                            eFixedFormatType = eFixedFormatBurstType.effbtRepeater;
                            break;
                        case "CallerIDBurstSeq":
                            iBurstField = provider.Items[5].Fields["CallerIDBurst"];
                            eFixedFormatType = eFixedFormatBurstType.effbtCallerID;
                            break;
                        case "TXCallBurstSeq":
                            iBurstField = provider.Items[5].Fields["TXCallBurst"];
                            eFixedFormatType = eFixedFormatBurstType.effbtTxCall;
                            break;
                        case "StatusBurstSeq":
                            iBurstField = provider.Items[5].Fields["StatusBurst"];
                            eFixedFormatType = eFixedFormatBurstType.effbtStatus;
                            break;
                        case "RepeaterAccessToneSeq":
                            iBurstField = provider.Items[5].Fields["RepeaterAccessTone"];
                            eFixedFormatType = eFixedFormatBurstType.effbtRepeaterAccessTones;
                            break;
                        case "Lead-In-ToneSeq":
                            iBurstField = provider.Items[5].Fields["Lead-In-Tone"];
                            eFixedFormatType = eFixedFormatBurstType.effbtLeadInTones;
                            break;
                        default:
                            break;
                    }
                    break;

                // The target field is on a preset call
                case 76:
                    {
                        int iZoneRef = provider.Items[76].Fields["DSDBM_PRESET_CALL_ZONE_REF"].get_ValueLong(recordNumber);
                        int iChannelRef = provider.Items[76].Fields["DSDBM_PRESET_CALL_CHANNEL_REF"].get_ValueLong(recordNumber);
                        // A zero zone reference returns without any change, matching the early
                        // return in GetPresetSelcallIndex.
                        if (iZoneRef == 0)
                        {
                            return;
                        }

                        IdbItem objChannel = provider.Items[5];
                        // The preset's channel is the item 5 record whose ZoneID and channel
                        // number both equal the preset's references.
                        iChannelIndex = objChannel.FindMatchBinary(new string[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" },
                            new object[] { iZoneRef, iChannelRef });

                        switch (field.FieldName)
                        {
                            case "RepeaterBurstSeq":
                                iBurstField = provider.Items[76].Fields["DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER"];
                                eFixedFormatType = eFixedFormatBurstType.effbtRepeater;
                                break;
                            case "CallerIDBurstSeq":
                                iBurstField = provider.Items[76].Fields["DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER"];
                                eFixedFormatType = eFixedFormatBurstType.effbtCallerID;
                                break;
                            case "TXCallBurstSeq":
                                iBurstField = provider.Items[76].Fields["DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER"];
                                eFixedFormatType = eFixedFormatBurstType.effbtTxCall;
                                break;
                            case "StatusBurstSeq":
                                iBurstField = provider.Items[76].Fields["DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER"];
                                eFixedFormatType = eFixedFormatBurstType.effbtStatus;
                                break;
                            default:
                                break;
                        }
                    }
                    break;
                default:
                    return;
            }

            // Clearing the text clears the assignment by storing 0, which GetPresetSelcallIndex
            // displays as empty.
            if (string.IsNullOrEmpty(strField))
            {
                iBurstField.set_ValueLong(recordNumber, 0);
                return;
            }
                                                           
            // Reads the channel's derived network field, the value GetChannelNetworkID writes into
            // 5.ChannelNetworkIdUI, then scans item 21 for the record whose NetworkIDTracker
            // equals it.
            int iNetworkID = provider.get_Field("5.ChannelNetworkIdUI").get_ValueLong(iChannelIndex);
            
            for (iCompareIndex = 1; iCompareIndex <= provider.Items[21].RecordCount; iCompareIndex++)
            {
                if (provider.get_Field("21.NetworkIDTracker").get_ValueLong(iCompareIndex) == iNetworkID)
                    break;
            }
            
            // Check to make sure the channels network was actually found.
            if (iCompareIndex > provider.Items[21].RecordCount)
            {
                // Record 1 is used only to name a fallback network in the message; the exception
                // is then thrown, so no pointer changes.
                iCompareIndex = 1;

                throw new ArgumentException(string.Concat("Error processing channel: ", provider.get_Field("5.ChannelIDTracker").get_ValueLong(iChannelIndex), ", network: ", iNetworkID, " not found.", Environment.NewLine, "Using network: ", provider.get_Field("21.NetworkPointer").get_ValueLong(iCompareIndex), " for this channel"));
            }
            
            //Get the signal system for this network
            if (provider.get_Field("21.SignallingType").get_ValueLong(iCompareIndex) == 1)
            {
                // Linear scan of item 29 for the signal system whose SignalSystemId equals this
                // network's NetworkSignallingID.
                for (iSigSysIndex = 1; iSigSysIndex <= provider.Items[29].RecordCount; iSigSysIndex++)
                {
                    if (provider.get_Field("29.SignalSystemId").get_ValueLong(iSigSysIndex) == provider.get_Field("21.NetworkSignallingID").get_ValueLong(iCompareIndex))
                        break;
                }
            }
            else
            {
                iBurstField.set_ValueLong(recordNumber, 0);
                return;
            }
            
            // store found signal system ID
            iSignalSystemID = provider.Items[29].Fields["SignalSystemId"].get_ValueLong(iSigSysIndex);
            
            IdbItem objFixedFormat = provider.Items[30];
            // FindMatchesLong fills iMatchingIndexes with the item 30 records for this signal
            // system; the first one with the wanted burst type and identical text wins.
            if (objFixedFormat.FindMatchesLong("FixedFormatSigSystemID", iSignalSystemID, ref iMatchingIndexes))
            {
                foreach (Int32 i in iMatchingIndexes)
                {
                    if (objFixedFormat.Fields["FixedFormatBurstType"].get_ValueLong(i) == (int)eFixedFormatType &&
                        objFixedFormat.Fields["UGBurstSeq"].get_ValueString(i) == strField)
                    {
                        // Stored zero-based, e.g. a match at record 4 stores 3, which
                        // GetPresetSelcallIndex turns back into record 4. When nothing matches,
                        // the pointer keeps its previous value.
                        iBurstField.set_ValueLong(recordNumber, (i - 1));
                        break;
                    }
                }
            }
        }
    }
}
