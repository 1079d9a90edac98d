/*
 * Converts DTMF patch-call settings between the device-side sequence list in item 68 and the
 * editable tables: all patch calls in item 1002, a one-network grid copy in item 1001, and
 * per-network dialled-call line sequences in item 67. GetPatchCalls reads item 68 into these
 * tables, and SetPatchCalls rebuilds item 68 from them. WritePatchCallLabels reads that rebuilt
 * list to build linked label lists in item 73 and per-network preset pointers in item 21, and
 * GetPatchCalls follows the label references back. Editing goes through the grid copy:
 * UpdateFilteredPatchCalls loads one network's rows, AddPatchCall fills a new row,
 * SaveCurrentPatchCalls writes the rows back, and OnDeleteNetwork reloads a neighbouring network's
 * rows. Networks are matched by their NetworkIdTracker value; pointers stored in records are
 * zero-based while record numbers start at 1.
 */
using System;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema.Torso;
using XpaCore;
using Types;

namespace Tiers.T8200
{
    public class clsPatchCalls
    {
        /// <summary>
        /// Sequence type that marks a dialled-call record in item 68; such a record carries only
        /// the line capture and release sequences of a network and is handled apart from the
        /// standard patch types, which end at patchEnd.
        /// </summary>
        private const int DialledCallPatchSequenceType = 221;
        /// <summary>
        /// Value an enable field holds when switched on; compared against the dialling-enabled
        /// fields of item 67.
        /// </summary>
        private const int FieldEnabled = 1;

        /// <summary>
        /// Reads item 68 into the patch tables: standard patches with a nonzero network become rows
        /// of item 1002, dialled-call records update item 67 on the matching network's record, and
        /// item 1001 ends up holding the first network's patches. Always returns true.
        /// </summary>
        public bool GetPatchCalls(Itier objTier)
        {
            var provider = objTier.CurrentProvider;
            // Both tables are emptied first so rows from an earlier read are not mixed with the
            // new ones.
            provider.ClearItemValues(1001);
            provider.ClearItemValues(1002);

            var temp = provider.Items[68]; //DTMF_PATCH_SEQUENCE
            var labels = provider.Items[73]; //AlphaLabel
            var patches = provider.Items[1002]; //DATABASE_PATCH_CALLS
            var temp_patches = provider.Items[1001]; //PATCH_CALLS
            // ID of the network in record 1 of the network table; only its patches are loaded into
            // the grid copy at the end.
            var net_order = (int)provider.Items[21].Fields["NetworkIdTracker"].ValueLong[1]; //order of networks
            // Record 1 is the fixed entry with network ID 0 that SetPatchCalls writes first;
            // deleting it here leaves only real sequences for the loop. This changes item 68
            // itself.
            temp.DeleteRecord(1);

            for (int cnt = 1; cnt <= temp.RecordCount; cnt++)
            {
                var seqType = (cpcvnw_callSequenceType_t)temp.Fields["DTMFPatchSeqSequenceType"].ValueLong[cnt];
                var netId = (int)temp.Fields["DTMFPatchSeqNetworkID"].ValueLong[cnt];

                // Records with network ID 0 are skipped by both branches.
                if (seqType <= cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_patchEnd && netId != 0)
                {
                    int row = patches.AddRecord();
                    patches.Fields["DSDBM_DTMF_PATCH_SEQ_NETWORK_ID"].ValueLong[row] = (int)temp.Fields["DTMFPatchSeqNetworkID"].ValueLong[cnt];
                    patches.Fields["DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE"].ValueLong[row] = (int)seqType;
                    // The call ID is taken from the sequence type, so after a read each network's
                    // patches are numbered by their type.
                    patches.Fields["DSDBM_PATCH_CALL_ID"].ValueLong[row] = (int)seqType;
                    patches.Fields["DSDBM_DTMF_PATCH_SEQ_SEQUENCE"].ValueString[row] = TierSupport.gobjLocalTier.DTMF.TonesToSequence(temp.Fields["DTMFPatchSeqSequence"].ValueNumList[cnt]);
                    patches.Fields["DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE"].ValueString[row] = TierSupport.gobjLocalTier.DTMF.TonesToSequence(temp.Fields["DTMFPatchSeqLineCapturedSeq"].ValueNumList[cnt]);
                    patches.Fields["DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE"].ValueString[row] = TierSupport.gobjLocalTier.DTMF.TonesToSequence(temp.Fields["DTMFPatchSeqLineReleaseSeq"].ValueNumList[cnt]);
                    // WritePatchCallLabels stores label references zero-based, so 1 is added to
                    // reach the record in item 73; a reference of 3 reads label record 4.
                    patches.Fields["DSDBM_PATCH_CALL_LABEL"].ValueString[row] = labels.Fields["DSDBM_ALPHA_LABEL_LABEL"].ValueString[(int)temp.Fields["DSDBM_DTMF_PATCH_SEQ_LABEL_REF"].ValueLong[cnt] + 1];
                }
                else if((int)seqType == DialledCallPatchSequenceType && netId != 0)
                {
                    // The dialled-call record is matched to a network by ID and dropped if no
                    // network has that ID; item 67 is indexed by the same record number as the
                    // network table.
                    var netRecordNumber = GetNetworkRec(objTier, netId);
                    if (netRecordNumber != -1)
                    {
                        var patchDialling = objTier.CurrentProvider.Items[67];
                        patchDialling.Fields["DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE"].ValueString[netRecordNumber] = TierSupport.gobjLocalTier.DTMF.TonesToSequence(temp.Fields["DTMFPatchSeqLineCapturedSeq"].ValueNumList[cnt]);
                        patchDialling.Fields["DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE"].ValueString[netRecordNumber] = TierSupport.gobjLocalTier.DTMF.TonesToSequence(temp.Fields["DTMFPatchSeqLineReleaseSeq"].ValueNumList[cnt]);
                    }
                }
            }
            // Other networks' rows stay only in item 1002 until UpdateFilteredPatchCalls or
            // OnDeleteNetwork loads them into the grid copy.
            patches.CopyToItemByFilterLong(temp_patches, "DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", net_order);
            return true;
        }
        /// <summary>
        /// Rebuilds item 68 from scratch: the fixed record 1, then one record per row of item 1002
        /// after the grid copy is merged in, then one dialled-call record per enabled row of item
        /// 67, finally sorted by network and sequence type. Always returns true.
        /// </summary>
        public bool SetPatchCalls(Itier objTier)
        {
            var provider = objTier.CurrentProvider;
            var temp = provider.Items[68]; //DTMF_PATCH_SEQUENCE
            var temp_patches = provider.Items[1001]; //PATCH_CALLS
            var patches = provider.Items[1002]; //DATABASE_PATCH_CALLS
            var dialling = provider.Items[67]; // DTMF_PATCH_CALL_DIALLING
            var netItem = provider.Items[21]; // DSDBM_MPT_NETWORKS
            provider.ClearItemValues(68);

            //first record is used for the factory test genie
            int record = temp.AddRecord();
            temp.Fields["DTMFPatchSeqNetworkID"].ValueLong[record] = 0;
            temp.Fields["DTMFPatchSeqSequenceType"].ValueLong[record] = 0;

            // The grid copy replaces every row of its network in item 1002; that network is read
            // from its first row, so all rows of the copy are taken to belong to one network, as
            // the loaders fill it.
            if(temp_patches.RecordCount != 0)
            {
                //filter patches based on configured network
                var net_id = (int)temp_patches.Fields["DSDBM_DTMF_PATCH_SEQ_NETWORK_ID"].ValueLong[1];
                patches.EmptyItemByFilterLong("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", net_id); //delete all patches attached to this network
                temp_patches.CopyToItem(patches); //copy temp to datapath
            }

            if (patches.RecordCount != 0)
            {
                // prev is the network of the current run of rows and type the sequence type given
                // to the next row.
                var prev = (int)patches.Fields["DSDBM_DTMF_PATCH_SEQ_NETWORK_ID"].ValueLong[1];
                var net = cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_patch1; //first patch type
                int type = (int)net;
                // Types count up within a run of rows on one network and restart at 1 when the
                // next row's network differs, so a network's rows must be adjacent, as the sort in
                // SaveCurrentPatchCalls leaves them. Example: networks 5, 5, 7 get patch1, patch1
                // + 1, then 1.
                for (record = 1; record <= patches.RecordCount; ++record)
                {
                    int temp_record = temp.AddRecord();
                    temp.Fields["DTMFPatchSeqNetworkID"].ValueLong[temp_record] = (int)patches.Fields["DSDBM_DTMF_PATCH_SEQ_NETWORK_ID"].ValueLong[record];
                    temp.Fields["DTMFPatchSeqSequenceType"].ValueLong[temp_record] = type;
                    temp.Fields["DTMFPatchSeqSequence"].ValueNumList[temp_record] = TierSupport.gobjLocalTier.DTMF.SequenceToTones(patches.Fields["DSDBM_DTMF_PATCH_SEQ_SEQUENCE"].ValueString[record]);
                    temp.Fields["DTMFPatchSeqLineCapturedSeq"].ValueNumList[temp_record] = TierSupport.gobjLocalTier.DTMF.SequenceToTones(patches.Fields["DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE"].ValueString[record]);
                    temp.Fields["DTMFPatchSeqLineReleaseSeq"].ValueNumList[temp_record] = TierSupport.gobjLocalTier.DTMF.SequenceToTones(patches.Fields["DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE"].ValueString[record]);
                    temp.Fields["DSDBM_PATCH_CALL_LABEL"].ValueString[temp_record] = patches.Fields["DSDBM_PATCH_CALL_LABEL"].ValueString[record];

                    type++;
                    // Comparing against RecordCount stops the lookahead from reading past the last
                    // row.
                    if (record != patches.RecordCount && prev != patches.Fields["DSDBM_DTMF_PATCH_SEQ_NETWORK_ID"].ValueLong[record + 1])
                    {
                        prev = (int)patches.Fields["DSDBM_DTMF_PATCH_SEQ_NETWORK_ID"].ValueLong[record + 1];
                        type = 1;
                    }
                }
            }

            //write out line capture and release sequences for dialled call conventional patches
            var net_order = netItem.Fields["NetworkIdTracker"];
            // Row n of item 67 belongs to network record n, so the network ID is read from
            // NetworkIdTracker at the same record number.
            for (record = 1; record <= dialling.RecordCount; ++record)
            {
                // A disabled row adds no record to item 68 but still gets its setup pointer below.
                if (dialling.Fields["DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED"].ValueLong[record] == FieldEnabled)
                {
                    int temp_record = temp.AddRecord();
                    int net_id = (int)net_order.ValueLong[record];
                    temp.Fields["DTMFPatchSeqNetworkID"].ValueLong[temp_record] = net_id;
                    temp.Fields["DTMFPatchSeqSequenceType"].ValueLong[temp_record] = DialledCallPatchSequenceType;
                    temp.Fields["DTMFPatchSeqLineCapturedSeq"].ValueNumList[temp_record] = TierSupport.gobjLocalTier.DTMF.SequenceToTones(dialling.Fields["DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE"].ValueString[record]);
                    temp.Fields["DTMFPatchSeqLineReleaseSeq"].ValueNumList[temp_record] = TierSupport.gobjLocalTier.DTMF.SequenceToTones(dialling.Fields["DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE"].ValueString[record]);
                }

                // Zero-based pointer to this row, written for every row whether enabled or not.
                dialling.Fields["DTMFPatchToneSetupPointer"].ValueLong[record] = record - 1;
            }

            // Groups records by network and then by type; the readers of item 68 treat record 1 as
            // the entry with network ID 0.
            temp.SortValuesByField("DTMFPatchSeqNetworkID", "DTMFPatchSeqSequenceType");
            return true;
        }
        /// <summary>
        /// Appends to item 73 one circular, doubly linked list of labels per run of labelled
        /// standard patches of a network in item 68, points that network's preset pointer at the
        /// first label, and stores each patch's label reference. Links, pointers and references are
        /// zero-based (record number minus 1). Always returns true.
        /// </summary>
        public bool WritePatchCallLabels(Itier objTier)
        {
            var networks = objTier.CurrentProvider.Items[21]; //DSDBM_MPT_NETWORKS
            var temp_seq = objTier.CurrentProvider.Items[68]; //DTMF_PATCH_SEQUENCE
            var labels = objTier.CurrentProvider.Items[73]; //AlphaLabel

            // nl is the record of the first label of the open list and pl the record of the label
            // written last; -1 means no list is open.
            int nl = -1, pl = -1;
            var pre = networks.Fields["DSDBM_NETWORK_PATCH_PRESET_POINTER"];
            // Networks whose patches carry no label keep this 0.
            for (int cnt = 1; cnt <= pre.RecordCount; cnt++) //set all record pointers to 0
                pre.ValueLong[cnt] = 0;

            for (int cnt = 2; cnt <= temp_seq.RecordCount; cnt++) //first record is used for test mode
            {
                if (!string.IsNullOrEmpty(temp_seq.Fields["DSDBM_PATCH_CALL_LABEL"].ValueString[cnt]))
                {
                    int netid = (int)temp_seq.Fields["DTMFPatchSeqNetworkID"].ValueLong[cnt]; //record for network which contains the patch
                    var type = (cpcvnw_callSequenceType_t)temp_seq.Fields["DTMFPatchSeqSequenceType"].ValueLong[cnt]; //the patch type
                    if (type >= cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_patch1 && type <= cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_patchEnd) //write out the label if this is a standard patch
                    {
                        var idx = labels.AddRecord();

                        // Opening a new list: its first label becomes the preset pointer of the
                        // patch's network, unless no network record has that ID.
                        if (nl == -1)
                        {
                            nl = idx;
                            var networkRecord = GetNetworkRec(objTier, netid);

                            if (networkRecord != -1)
                            {
                                networks.Fields["DSDBM_NETWORK_PATCH_PRESET_POINTER"].ValueLong[networkRecord] = idx - 1;
                            }
                        }

                        labels.Fields["DSDBM_ALPHA_LABEL_LABEL"].ValueString[idx] = temp_seq.Fields["DSDBM_PATCH_CALL_LABEL"].ValueString[cnt];
                        labels.Fields["DSDBM_ALPHA_LABEL_TYPE"].ValueLong[idx] = (int)alphaLabelItemType.alphaLabelType_loadOptions; //the alpha label item type for this list, the LoadOptions list
                        // The sequence type ties the label back to its patch.
                        labels.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].ValueLong[idx] = (int)temp_seq.Fields["DTMFPatchSeqSequenceType"].ValueLong[cnt];
                        // For each label after the first, the previous label's next pointer and
                        // this label's prev pointer are set; a list's labels are added one after
                        // another, so the previous label is record idx - 1.
                        if (nl != idx)
                        {
                            labels.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].ValueLong[idx - 1] = idx - 1;
                            labels.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].ValueLong[idx] = pl - 1;
                        }
                        pl = idx;

                        // GetPatchCalls adds 1 to this reference to find the label again.
                        temp_seq.Fields["DSDBM_DTMF_PATCH_SEQ_LABEL_REF"].ValueLong[cnt] = idx - 1;

                        // At the last record of item 68 the else branch closes the open list
                        // instead of looking ahead.
                        if (cnt != temp_seq.RecordCount)
                        {
                            int nxt = cnt + 1;
                            cpcvnw_callSequenceType_t next_type = (cpcvnw_callSequenceType_t)temp_seq.Fields["DTMFPatchSeqSequenceType"].ValueLong[nxt];
                            // Unlabelled standard patches on the same network add no label and are passed over.
                            while (nxt < temp_seq.RecordCount && string.IsNullOrEmpty(temp_seq.Fields["DSDBM_PATCH_CALL_LABEL"].ValueString[nxt]) && temp_seq.Fields["DTMFPatchSeqNetworkID"].ValueLong[nxt] == netid && next_type >= cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_patch1 && next_type <= cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_patchEnd)
                            {
                                nxt++;
                                next_type = (cpcvnw_callSequenceType_t)temp_seq.Fields["DTMFPatchSeqSequenceType"].ValueLong[nxt];
                            }
                            // The list is closed when the next labelled record is on another network
                            // or is not a standard patch, or no labelled record follows. Example:
                            // first label at record 5 and last at record 7 gives last.next = 4 and
                            // first.prev = 6.
                            if (temp_seq.Fields["DTMFPatchSeqNetworkID"].ValueLong[nxt] != netid || next_type < cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_patch1 || next_type > cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_patchEnd || string.IsNullOrEmpty(temp_seq.Fields["DSDBM_PATCH_CALL_LABEL"].ValueString[nxt]))
                            {
                                labels.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].ValueLong[idx] = nl - 1;
                                labels.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].ValueLong[nl] = idx - 1;
                                nl = -1;
                                pl = -1;
                            }
                        }
                        else
                        {
                            // The loop ends here, so nl and pl are not reset.
                            labels.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].ValueLong[idx] = nl - 1;
                            labels.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].ValueLong[nl] = idx - 1;
                        }
                    }
                }
            }
            return true;
        }
        /// <summary>
        /// Fills the last row of the grid copy (record RecordCount) as a new patch of the network
        /// being edited, so that row must already exist when this runs. Its sequence type is set to
        /// the row count and its call ID to the next free ID. Always returns true.
        /// </summary>
        public bool AddPatchCall(Itier objTier)
        {
            var provider = objTier.CurrentProvider;
            // CurrentNetworkNr holds the network's record number, not its ID; the ID comes from
            // NetworkIdTracker.
            var rec = provider.get_Field("CurrentNetworkNr").ValueLong[1];
            int net_id = (int)provider.Items[21].Fields["NetworkIdTracker"].ValueLong[rec];

            var tempItem = provider.Items[1001];
            var count = tempItem.RecordCount;
            var formatString = Resources.PatchCall_Tk0_;
            var defaultLabel = Resources.Pat_Tk0_;

            string key = String.Format(formatString, count);
            // The key starts as the format resource with the row count in its placeholder and is
            // passed to GetNewLabel with the label field and the default resource.
            key = TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(count, tempItem, key, "DSDBM_PATCH_CALL_LABEL", formatString, defaultLabel, count);

            Types.IdbItem temp = provider.Items[1001];
            temp.Fields["DSDBM_PATCH_CALL_LABEL"].ValueString[count] = key;
            temp.Fields["DSDBM_DTMF_PATCH_SEQ_NETWORK_ID"].ValueLong[count] = net_id;
            temp.Fields["DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE"].ValueLong[count] = count;
            Types.IdbField f = temp.Fields["DSDBM_PATCH_CALL_ID"];
            f.ValueLong[count] = (int)objTier.CurrentProvider.get_Field("DSDBM_PATCH_CALL_ID").GetNextAvailableId();
            return true;
        }

        /// <summary>
        /// Deletes the current network's rows from item 1002, appends the grid copy sorted by call
        /// ID, then sorts item 1002 by network and call ID so each network's rows are adjacent, as
        /// SetPatchCalls needs.
        /// </summary>
        public bool SaveCurrentPatchCalls(Itier objTier)
        {
            var provider = objTier.CurrentProvider;
            var rec = provider.get_Field("CurrentNetworkNr").ValueLong[1];
            int net_id = (int)provider.Items[21].Fields["NetworkIdTracker"].ValueLong[rec];
            var temp = provider.Items[1002];
            var patches = provider.Items[1001];
            temp.EmptyItemByFilterLong("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", net_id);
            patches.SortValuesByField("DSDBM_PATCH_CALL_ID");
            patches.CopyToItem(temp);
            temp.SortValuesByField("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", "DSDBM_PATCH_CALL_ID");
            objTier.Messenger.RefreshGridByUIID("DSDBM_PATCH_CALL_ID");

            return true;
        }
        /// <summary>
        /// Reloads the grid copy with the item 1002 rows of the network at record lngNetRec, sorted
        /// by call ID, and refreshes the label grid. Always returns true.
        /// </summary>
        public bool UpdateFilteredPatchCalls(Itier objTier, int lngNetRec)
        {
            var provider = objTier.CurrentProvider;
            int net_id = (int)provider.Items[21].Fields["NetworkIdTracker"].ValueLong[lngNetRec];
            provider.ClearItemValues(1001, true);
            var temp = provider.Items[1001];
            var database = provider.Items[1002];
            database.CopyToItemByFilterLong(temp, "DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", net_id);
            temp.SortValuesByField("DSDBM_PATCH_CALL_ID");
            objTier.Messenger.RefreshGridByUIID("DSDBM_PATCH_CALL_LABEL");

            return true;
        }
        /// <summary>
        /// Switching record lngRec to Freeform resets both of its line sequences in item 67; if
        /// either is set the user is asked first, and No returns false with nothing changed. Other
        /// dialling types pass unchanged.
        /// </summary>
        public bool ValidateCallDiallingType(Itier objTier, pscvcr_diallingType_t value, int lngRec)
        {
            var prompt = Resources.ChangingThe_Tk0_ToFreeformWillClearThe_Tk1__Tk2_Sequence_Tk3_DoYouWishToContinue;

            if (value == pscvcr_diallingType_t.Freeform)
            {
                var patchDialling = objTier.CurrentProvider.Items[67];

                if (!string.IsNullOrEmpty(patchDialling.Fields["DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE"].ValueString[lngRec]) ||
                    !string.IsNullOrEmpty(patchDialling.Fields["DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE"].ValueString[lngRec]))
                {
                    var desc0 = objTier.Messenger.GetFieldLabel("DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE");
                    var desc1 = objTier.Messenger.GetFieldLabel("DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE");
                    var desc2 = objTier.Messenger.GetFieldLabel("DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE");

                    // The three field labels and a line break fill the prompt's placeholders.
                    if (objTier.Messenger.MsgBox(prompt, MsgBoxStyle.YesNo | MsgBoxStyle.Information, desc0, desc1, desc2, Environment.NewLine) == MsgBoxResult.No)
                    {
                        return false;
                    }
                }

                patchDialling.Fields["DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE"].ResetToDefault(lngRec);
                patchDialling.Fields["DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE"].ResetToDefault(lngRec);
            }

            return true;
        }
        /// <summary>
        /// Switching dialling off resets record lngRec's line sequences and dialling type in item
        /// 67 and its intertone hold time in item 72; switching it on changes nothing. Always
        /// returns true.
        /// </summary>
        public bool ValidateCallDiallingEnabled(Itier objTier, dsdbm_enable_t vntValue, int lngRec)
        {
            var enabled = (vntValue == dsdbm_enable_t.enabled);
            if (!enabled)
            {
                var provider = objTier.CurrentProvider;
                var patchDialling = provider.Items[67];

                patchDialling.Fields["DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE"].ResetToDefault(lngRec);
                patchDialling.Fields["DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE"].ResetToDefault(lngRec);
                patchDialling.Fields["DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE"].ResetToDefault(lngRec);
                provider.Items[72].Fields["DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME"].ResetToDefault(lngRec);
            }

            return true;
        }

        /// <summary>
        /// Returns the first record of item 21 whose NetworkIdTracker equals lngNetId, or -1 if
        /// none, by a linear scan.
        /// </summary>
        private int GetNetworkRec(Itier objTier, int lngNetId)
        {
            var network = objTier.CurrentProvider.Items[21];

            for (int cnt = 1; cnt <= network.RecordCount; cnt++)
            {
                if (network.Fields["NetworkIdTracker"].ValueLong[cnt] == lngNetId)
                {
                    return cnt;
                }
            }

            return -1;
        }

        /// <summary>
        /// Checks vntValue as a new ID for record lngRec of field strUIID. If another record holds
        /// it and the user agrees, the two swap: rows 2 and 5 holding 7 and 9, entering 9 in row 2
        /// gives row 2 = 9 and row 5 = 7. Returns true only after a swap; false for a non-numeric
        /// value, an ID not in use elsewhere, or No.
        /// </summary>
        public bool SwapIds(Itier objTier, string strUIID, int lngRec, object vntValue)
        {
            if (!CommonGlobals.IsNumeric(vntValue))
            {
                return false;
            }

            int newId = System.Convert.ToInt32(vntValue);
            int oldRec = -1;
            Types.IdbField id = objTier.CurrentProvider.get_Field(strUIID);
            int oldId = (int)id.ValueLong[lngRec];

            for (int i = 1; i <= id.RecordCount; i++)
            {
                if (i != lngRec && id.ValueLong[i] == newId)
                {
                    oldRec = i;
                    break;
                }
            }

            if (oldRec != -1)
            {
                string prompt = Resources.IdValue_Tk0_IsInUseDoYouWishToSwapTheIdsForTheTwoRows;

                if (objTier.Messenger.MsgBox(prompt, MsgBoxStyle.YesNo | MsgBoxStyle.Information, System.Convert.ToString(newId)) == MsgBoxResult.Yes)
                {
                    id.ValueLong[oldRec] = oldId;
                    id.ValueLong[lngRec] = newId;
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Removes the rows of network record lngRec from item 1002 and reloads the grid copy with
        /// the rows of the next network, or the previous one if lngRec is last. With IDs 4, 9, 12,
        /// deleting record 3 loads ID 9 and deleting record 2 loads ID 12.
        /// </summary>
        public void OnDeleteNetwork(Itier objTier, int lngRec)
        {
            var provider = objTier.CurrentProvider;
            var temp = provider.Items[1001];
            var patches = provider.Items[1002];
            var net_ids = provider.Items[21].Fields["NetworkIDTracker"];
            var net_id = (int)net_ids.ValueLong[lngRec];
            var newRec = lngRec == net_ids.RecordCount ? net_ids.ValueLong[lngRec - 1] : net_ids.ValueLong[lngRec + 1]; //id of the neighbouring network

            temp.EmptyItem(true);
            patches.EmptyItemByFilterLong("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", (int)net_id);
            patches.CopyToItemByFilterLong(temp, "DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", (int)newRec);
        }

        /// <summary>
        /// Specifies whether we should offer the DTMF Overdial hardware option.
        /// Given that some software builds were built which do not contain the
        /// DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED field, we literally
        /// check to see that the field exists.
        /// </summary>
        public virtual bool IsDtmfOverdialEnabled(Iprovider provider, int recordNumber)
        {
            var item = provider.Items[67];

            // The || short-circuits and Exists is checked first, so the PTT field is read only
            // when the plain enable field is off and the loaded schema has the field.
            return ((int)item.Fields["DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED"].ValueLong[recordNumber]) == FieldEnabled
                || (item.Fields.Exists("DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED") && ((int)item.Fields["DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED"].ValueLong[recordNumber]) == FieldEnabled);
        }
    }
}
