/*
 * Converts the sub-audible signalling settings kept in a provider's tables into the form written
 * out, and back again. On write, OnPreWrite gets up to six zones of field handles from FieldArray.
 * ReadSubAudFrequenciesInUse turns each zone record's selection into a type and a 0-based position
 * in a first-use list, and WriteSubAudibleSignalling rebuilds tables 61 and 50 from those lists.
 * WriteProgSignallingLabels then prepends a header record to item 40 and links its labels into
 * item 73 as a ring. On read, OnPostRead maps positions back to selections and removes the header
 * record again.
 */
using System;
using System.Linq;
using Microsoft.VisualBasic;
using ComVectorLib1;
using Garteno.DataSchema;
using Types;
using TerminalSupportSoftwareResources;


namespace Tiers.T8200 {
        /// <summary>
        /// Keeps no fields; every method reads and writes the tables of the tier's current provider
        /// directly, so everything carried from the write steps to the read steps lives in those
        /// tables.
        /// </summary>
        internal class clsSubAudSignalling {


            //  Called by the T8200.Tier when performing the write
            /// <summary>
            /// Called by the T8200.Tier when performing the write.
            /// </summary>
        	public void OnPreWrite(Itier objTier)
            {
                VLong vlTxDCS = default(VLong);
                VLong vlTxCTCSS = default(VLong);
                // Rows of arrFields are zones. Column 0 is the selection field, column 1 the
                // position field and column 2 the type field, and rows whose item is absent stay
                // null.
                IdbField[,] arrFields = FieldArray(objTier.CurrentProvider);
                //  Contains the indexes used, in the order that the frequencies are stored

                ReadSubAudFrequenciesInUse(ref vlTxDCS, ref vlTxCTCSS, arrFields);

                // Items 61 and 50 receive the DCS and CTCSS values in use, while 1061 and 1050 are
                // lookup tables pairing a selection index with its value.
                IcolDbItems cdbItems = ((IPartitionReader)objTier.CurrentProvider).Items;
                IdbItem tblDCS_Audibles = cdbItems[61];
                IdbItem tblUsedDCS = cdbItems[1061];
                IdbItem tblCTCSS_Audibles = cdbItems[50];
                IdbItem tblUsedCTCSS = cdbItems[1050];

                //Write New Transmit DCS and CTCSS Tables
                //Write the Tx tables
                WriteSubAudibleSignalling(tblDCS_Audibles, tblDCS_Audibles.Fields["DCSCodeWord"], tblUsedDCS.Fields["DSDBM_DCS_INDEX"], tblUsedDCS.Fields["DSDBM_DCS_VALUE"], vlTxDCS);
                // Both tables are rebuilt from the lists just gathered, because the position
                // fields written by ReadSubAudFrequenciesInUse point at records of these tables.
                WriteSubAudibleSignalling(tblCTCSS_Audibles, tblCTCSS_Audibles.Fields["CTCSSFreq"], tblUsedCTCSS.Fields["DSDBM_CTCSS_INDEX"], tblUsedCTCSS.Fields["DSDBM_CTCSS_VALUE"], vlTxCTCSS);

                // Runs last because it inserts a record at the front of item 40; had it run before
                // the scan, that inserted record would be scanned as a zone 2 or 3 entry.
                WriteProgSignallingLabels(objTier);
            }

            /// <summary>
            /// Builds a 6 by 3 table of field handles. Rows 0 and 1 come from item 5 and are always
            /// filled, and rows 2 and 3 come from item 40 only when it exists. Rows 4 and 5 come
            /// from item 155, or from item 100 when 155 is missing, and stay null when neither
            /// exists. Both the write and the read paths walk this array, so they agree on zone
            /// order.
            /// </summary>
            private IdbField[,] FieldArray(Iprovider objProvider)
            {
                const int intNumFields = 3;
                const int intZone1 = 0;
                const int intZone2 = 1;
                const int intZone3 = 2;
                const int intZone4 = 3;
                const int intZone5 = 4;
                const int intZone6 = 5;
                // Rows 0, 2 and 4 hold Tx fields and rows 1, 3 and 5 hold Rx fields. Within a row
                // the columns are selection, position and type, matching how callers index
                // arrField[z, 0..2].
                IdbField[,] arrFields = new IdbField[6, intNumFields];
                IcolDbItems cdbItems = ((IPartitionReader)objProvider).Items;

                {
                    var withBlock = cdbItems[5].Fields;
                    arrFields[intZone1, 0] = withBlock["TxSignallingUI"];
                    arrFields[intZone1, 1] = withBlock["TxSubaudibleIndex"];
                    arrFields[intZone1, 2] = withBlock["TxSubaudibleType"];
                    arrFields[intZone2, 0] = withBlock["RxSignallingUI"];
                    arrFields[intZone2, 1] = withBlock["RxSubaudibleIndex"];
                    arrFields[intZone2, 2] = withBlock["RxSubaudibleType"];
                }

                if (cdbItems.Exists(40))
                {
                    var withBlock = cdbItems[40].Fields;
                    arrFields[intZone3, 0] = withBlock["DSDBM_40_TX_SIGNALLING_UI"];
                    arrFields[intZone3, 1] = withBlock["DSDBM_PROG_TX_SUBAUDIBLE_INDEX"];
                    arrFields[intZone3, 2] = withBlock["DSDBM_PROG_TX_SUBAUDIBLE_TYPE"];
                    arrFields[intZone4, 0] = withBlock["DSDBM_40_RX_SIGNALLING_UI"];
                    arrFields[intZone4, 1] = withBlock["DSDBM_PROG_RX_SUBAUDIBLE_INDEX"];
                    arrFields[intZone4, 2] = withBlock["DSDBM_PROG_RX_SUBAUDIBLE_TYPE"];
                }

                if (cdbItems.Exists(155))
                {
                    var withBlock = cdbItems[155].Fields;
                    arrFields[intZone5, 0] = withBlock["DSDBM_MPT_TRK_TX_SIGNALLING_UI"];
                    arrFields[intZone5, 1] = withBlock["DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX"];
                    arrFields[intZone5, 2] = withBlock["DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE"];
                    arrFields[intZone6, 0] = withBlock["DSDBM_MPT_TRK_RX_SIGNALLING_UI"];
                    arrFields[intZone6, 1] = withBlock["DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX"];
                    arrFields[intZone6, 2] = withBlock["DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE"];
                }
                else if (cdbItems.Exists(100))
                {
                    var withBlock = cdbItems[100].Fields;
                    arrFields[intZone5, 0] = withBlock["DSDBM_MPT_TRK_TX_SIGNALLING_UI"];
                    arrFields[intZone5, 1] = withBlock["DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX"];
                    arrFields[intZone5, 2] = withBlock["DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE"];
                    arrFields[intZone6, 0] = withBlock["DSDBM_MPT_TRK_RX_SIGNALLING_UI"];
                    arrFields[intZone6, 1] = withBlock["DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX"];
                    arrFields[intZone6, 2] = withBlock["DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE"];
                }


                return arrFields;
            }

            /// <summary>
            /// Zones 0 to 5 are scanned in order, with records from 1 upward. For example,
            /// selections 5, 120 and 5 give types 1, 2 and 1 and positions 0, 0 and 0, leaving
            /// vlCtcss = {5} and vlDcs = {120}.
            /// </summary>
            private void ReadSubAudFrequenciesInUse(ref VLong vlDcs, ref VLong vlCtcss, IdbField[,] arrField)
            {
                //Up to 6 fields are checked for used DCS or CTCSS frequencies, and the frequencies found are added to the
                //vector (stored in the order in which they are found).  The indeces used by the signalling fields are read
                //using the index vector that is created here

                VLong vlCurrIndex = null;

                // New vectors replace whatever the caller passed by ref. Sorted is turned off
                // because a value's position must stay the order in which it was added.
                vlDcs = new ComVectorLib1.VLong();
                vlDcs.Sorted = false;
                vlCtcss = new ComVectorLib1.VLong();
                vlCtcss.Sorted = false;

                for (int z = 0; z <= arrField.GetUpperBound(0); z++)
                {
                    IdbField tblSigSelField = arrField[z, 0];
                    IdbField fldDcsCtcssField = arrField[z, 1];
                    IdbField fldCtcssDcsField = arrField[z, 2];

                    // Null rows are skipped. Only column 0 is tested, because FieldArray always
                    // fills all three columns of a row together.
                    if (tblSigSelField != null)
                    {
                        for (int lngRec = 1; lngRec <= tblSigSelField.RecordCount; lngRec++)
                        {

                            int lngValue = tblSigSelField.get_ValueLong(lngRec);

                            switch (lngValue)
                            {
                                // A zero selection means no sub-audible signalling: the type and
                                // position are cleared and no list is touched.
                                case 0:
                                    fldDcsCtcssField.set_ValueLong(lngRec, 0);
                                    fldCtcssDcsField.set_ValueLong(lngRec, 0);
                                    vlCurrIndex = null;
                                    break;
                                // Selections of 100 and above are treated as DCS (type 2). Every
                                // other non-zero selection, including a negative one, falls to
                                // CTCSS (type 1) below.
                                case int _ when lngValue >= 100:
                                    fldCtcssDcsField.set_ValueLong(lngRec, 2);
                                    vlCurrIndex = vlDcs;
                                    break;
                                default:
                                    fldCtcssDcsField.set_ValueLong(lngRec, 1);
                                    vlCurrIndex = vlCtcss;
                                    break;
                            }

                            if (vlCurrIndex != null)
                            {
                                // A result of -1 means the value is new, so it is appended and its
                                // position is the new last index, Count() - 1.
                                int lngUsedIndex = vlCurrIndex.Find(lngValue);
                                if (lngUsedIndex == -1)
                                {
                                    vlCurrIndex.Add(lngValue);
                                    lngUsedIndex = vlCurrIndex.Count() - 1;
                                }
                                fldDcsCtcssField.set_ValueLong(lngRec, lngUsedIndex);
                            }
                        }
                    }
                }
            }

            /// <summary>
            /// Clears tblSubAud and appends one record per list entry, in list order, so record n
            /// holds the entry at list position n - 1. Each entry is a selection index found in
            /// fldLookupIndex, and the value on the matching lookup record is copied into fldValue.
            /// </summary>
            private void WriteSubAudibleSignalling(IdbItem tblSubAud, IdbField fldValue, IdbField fldLookupIndex, IdbField fldLookupValue, VLong vlIndeces)
            {

                int lngRec = default(int);
                int lngLookupIndex = default(int);
                int lngRef = default(int);

                //Write the Subaudible tables
                tblSubAud.EmptyItem(true);
                for (lngRec = 1; lngRec <= vlIndeces.Count(); lngRec++)
                {
                    lngLookupIndex = fldLookupIndex.FindLong(vlIndeces[lngRec - 1]);
                    // A zero result is taken as not found, and no record is added for that entry.
                    if (lngLookupIndex != 0)
                    {
                        //The index was found
                        //Add the new record
                        lngRef = tblSubAud.AddRecord();

                        //Populate the value
                        fldValue.set_ValueLong(lngRef, fldLookupValue.get_ValueLong(lngLookupIndex));
                    }
                }
            }

            /// <summary>
            /// Prepends a record to item 40 and builds one item 73 alpha-label record per item 40
            /// record, linked into a ring through 0-based prev and next references. Item 40's
            /// list-name field gets the 0-based alpha-label record, which ReadProgSignallingLabels
            /// uses to restore the label text.
            /// </summary>
            public void WriteProgSignallingLabels(Itier objTier)
            {
                Iprovider objProvider = objTier.CurrentProvider;

                // Without item 40 there are no signalling labels, so nothing is inserted or
                // linked.
                if (!((IPartitionReader)objProvider).Items.Exists(40))
                {
                    return;
                }

                IdbItem tblAlphaLabel = ((IPartitionReader)objProvider).Items[73];
                IdbItem tblSignalling = ((IPartitionReader)objProvider).Items[40];

                IdbField fldLabel = tblSignalling.Fields["DSDBM_PROG_SIGNALLING_LABEL"];
                IdbField fldName = tblSignalling.Fields["DSDBM_PROG_SIGNALLING_LIST_NAME"];

                IcolDbFields Fields = tblAlphaLabel.Fields;
                IdbField fldLabelValue = Fields["DSDBM_ALPHA_LABEL_LABEL"];
                IdbField fldNextBlock = Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"];
                IdbField fldPrevBlock = Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"];
                IdbField fldType = Fields["DSDBM_ALPHA_LABEL_TYPE"];
                IdbField fldLabelRef = Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"];

                // The value -1 marks that no alpha-label record has been added yet. Record numbers
                // are 1-based, and links store them minus one.
                int lngPrevRec = -1, lngFirstRec = -1;

                // The inserted record 1 becomes a header with an empty label, and
                // ReadProgSignallingLabels deletes it again. When item 40 is empty nothing is
                // inserted and the loop below does not run.
                if ((((IPartitionReader)objProvider).Items[40].RecordCount != 0))
                {
                    ((IPartitionReader)objProvider).Items[40].InsertRecord(1);
                }


                // fldLabel belongs to item 40, so its RecordCount already includes the inserted
                // header.
                for (int i = 1; i <= fldLabel.RecordCount; i++)
                {
                    int lngRec = tblAlphaLabel.AddRecord();

                    if (lngFirstRec == -1)
                    {
                        // The first alpha-label record belongs to the header. Its 0-based number
                        // goes into record 24 of item 79's global list pointer, and the header's
                        // Rx and Tx types are set to 3. lngPrevRec is still -1 here, so the link
                        // step inside never runs.
                        lngFirstRec = lngRec;
                        ((IPartitionReader)objProvider).Items[79].Fields["DSDBM_GLOBAL_LIST_POINTER"].set_ValueLong(24, lngFirstRec - 1);
                        ((IPartitionReader)objProvider).Items[40].Fields["DSDBM_PROG_RX_SUBAUDIBLE_TYPE"].set_ValueLong(i, 3);
                        ((IPartitionReader)objProvider).Items[40].Fields["DSDBM_PROG_TX_SUBAUDIBLE_TYPE"].set_ValueLong(i, 3);

                        fldLabelValue.set_ValueString(lngRec, string.Empty);
                        fldLabelRef.set_ValueLong(lngRec, i - 1);
                        fldType.set_ValueLong(lngRec, 23);

                        if (lngPrevRec != -1)
                        {
                            fldPrevBlock.set_ValueLong(lngRec, lngPrevRec - 1);
                            fldNextBlock.set_ValueLong(lngPrevRec, lngRec - 1);
                        }
                        lngPrevRec = lngRec;
                    }
                    else
                    {
                        // Later records copy their label from item 40, link back to the previous
                        // alpha-label record, and make the previous record link forward to this
                        // one.
                        fldLabelValue.set_ValueString(lngRec, fldLabel.get_ValueString(i));
                        fldLabelRef.set_ValueLong(lngRec, i - 1);
                        fldType.set_ValueLong(lngRec, 23);
                        if (lngPrevRec != -1)
                        {
                            fldPrevBlock.set_ValueLong(lngRec, lngPrevRec - 1);
                            fldNextBlock.set_ValueLong(lngPrevRec, lngRec - 1);
                        }
                        // Closes the ring on the last record. If AddRecord returns 10, 11 and 12,
                        // then next(10)=10, prev(11)=9, next(11)=11 and prev(12)=10, and this step
                        // adds prev(10)=11 and next(12)=9. With only the header this branch is
                        // never reached, so that lone record gets no links.
                        if (i == fldLabel.RecordCount)
                        {
                            fldPrevBlock.set_ValueLong(lngFirstRec, lngRec - 1);
                            fldNextBlock.set_ValueLong(lngRec, lngFirstRec - 1);
                        }
                        lngPrevRec = lngRec;
                    }
                    // The reference is stored 0-based, so ReadProgSignallingLabels adds 1 back
                    // before reading the label.
                    fldName.set_ValueLong(i, lngRec - 1);
                }
            }



            //  Called by the T8200.Tier will automatically when reading a provider file
            /// <summary>
            /// Called by the T8200.Tier will automatically when reading a provider file.
            /// </summary>
        	public void OnPostRead(Itier objTier)
            {
                // Sub-audible decoding runs before the header record of item 40 is deleted, so
                // zones 2 and 3 are decoded with the header still in place.
                ReadSubAudibleFrequencies(objTier.CurrentProvider);
                ReadProgSignallingLabels(objTier);
            }
            /// <summary>
            /// Reverses ReadSubAudFrequenciesInUse. The type picks the CTCSS or DCS table, the
            /// stored 0-based position plus one picks its record, and that value is looked up to
            /// recover the selection index written to column 0. Unknown types and values missing
            /// from the lookup give 0, which means no signalling.
            /// </summary>
            private void ReadSubAudibleFrequencies(Iprovider objProvider)
            {
                //Create the parameter array
                IdbField[,] arrFields = FieldArray(objProvider);

                IcolDbItems cdbItems = ((IPartitionReader)objProvider).Items;
                IdbField fldTxDCS = cdbItems[61].Fields["DCSCodeWord"];
                IcolDbFields Fields = cdbItems[1061].Fields;
                IdbField fldTxDCSIndex = Fields["DSDBM_DCS_INDEX"];
                IdbField fldTxDCSValue = Fields["DSDBM_DCS_VALUE"];
                IdbField fldTxCTCSS = cdbItems[50].Fields["CTCSSFreq"];
                IcolDbFields Fields1 = cdbItems[1050].Fields;
                IdbField fldTxCTCSSIndex = Fields1["DSDBM_CTCSS_INDEX"];
                IdbField fldTxCTCSSValue = Fields1["DSDBM_CTCSS_VALUE"];

                for (int z = 0; z <= arrFields.GetUpperBound(0); z++)
                {

                    IdbField tblSigSelField = arrFields[z, 0];
                    IdbField fldDcsCtcssField = arrFields[z, 1];
                    IdbField fldCtcssDcsField = arrFields[z, 2];

                    // Here the position field in column 1 guards the row and bounds the loop,
                    // whereas the write side uses column 0.
                    if (fldDcsCtcssField != null)
                    {
                        for (int lngRec = 1; lngRec <= fldDcsCtcssField.RecordCount; lngRec++)
                        {
                            int lngSubAudIndex = 0;

                            // The raw stored type is cast to cpcmsa_subAudibleType_t. Any value
                            // that is neither the CTCSS nor the DCS member sets the selection to
                            // 0.
                            switch ((cpcmsa_subAudibleType_t)fldCtcssDcsField.get_ValueLong(lngRec))
                            {
                                case cpcmsa_subAudibleType_t.cpcmsa_CTCSS:
                                    lngSubAudIndex = FindIndexOfSubAudValue(fldTxCTCSS, fldTxCTCSSValue, fldTxCTCSSIndex, fldDcsCtcssField.get_ValueLong(lngRec) + 1);
                                    break;
                                case cpcmsa_subAudibleType_t.cpcmsa_DCS:
                                    lngSubAudIndex = FindIndexOfSubAudValue(fldTxDCS, fldTxDCSValue, fldTxDCSIndex, fldDcsCtcssField.get_ValueLong(lngRec) + 1);
                                    break;
                                default:
                                    lngSubAudIndex = 0;
                                    break;
                            }

                            tblSigSelField.set_ValueLong(lngRec, lngSubAudIndex);
                        }
                    }
                }
            }

            /// <summary>
            /// Reads the value at record lngSubAudRec, finds the lookup record holding the same
            /// value, and returns that record's index. A result of zero or below counts as not
            /// found and returns 0.
            /// </summary>
            private int FindIndexOfSubAudValue(IdbField fldSubAudValue, IdbField fldLookupValue, IdbField fldLookupIndex, int lngSubAudRec)
            {
                int intRec = fldLookupValue.FindLong(fldSubAudValue.get_ValueLong(lngSubAudRec));
                if (intRec > 0)
                {
                    return fldLookupIndex.get_ValueLong(intRec);
                }
                else
                {
                    return 0;
                }
            }

            /// <summary>
            /// Removes the header record that WriteProgSignallingLabels prepended. It then fills
            /// each remaining label from the item 73 record named by that record's stored
            /// reference, and returns early when item 40 is absent.
            /// </summary>
            public void ReadProgSignallingLabels(Itier objTier)
            {
                Iprovider objProvider = objTier.CurrentProvider;

                if (!((IPartitionReader)objProvider).Items.Exists(40))
                {
                    return;
                }

                IdbField fldLabel = ((IPartitionReader)objProvider).Items[73].Fields["DSDBM_ALPHA_LABEL_LABEL"];
                IdbItem tblSignalling = ((IPartitionReader)objProvider).Items[40];

                if (tblSignalling.RecordCount > 0)
                {
                    tblSignalling.DeleteRecord(1);
                }

                IdbField fldName = tblSignalling.Fields["DSDBM_PROG_SIGNALLING_LIST_NAME"];
                IdbField fldLabelProg = tblSignalling.Fields["DSDBM_PROG_SIGNALLING_LABEL"];

                for (int i = 1; i <= tblSignalling.RecordCount; i++)
                {
                    // Item 73 record numbers are 1-based, hence the + 1; a stored list name of 11
                    // reads its label from record 12.
                    fldLabelProg.set_ValueString(i, fldLabel.get_ValueString(fldName.get_ValueLong(i) + 1));
                }
            }

            /// <summary>
            /// Returns false after showing a warning when AlphaLabelUtil reports strValue as not
            /// unique among item 40's signal labels; otherwise it returns true.
            /// </summary>
            public bool OnChangeSignalLabel(Itier objTier, string strValue, int lngRec)
            {
                Iprovider objProvider = objTier.CurrentProvider;

                if (!TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(((IPartitionReader)objProvider).Items[40], "DSDBM_PROG_SIGNALLING_LABEL", strValue, lngRec))
                {
                    objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheSignalLabelMustBeUniquePleaseEnterADifferentLabel, MsgBoxStyle.Exclamation, new string[0]);
                    return false;
                }
                else
                {
                    return true;
                }
            }

            /// <summary>
            /// Gives the last item 40 record a default label of the form PresetNN, using the first
            /// NN from 01 upward that FindString does not find.
            /// </summary>
            public void AddSubAudSignalling(Itier objTier)
            {
                string strLabel = string.Empty;

                IdbItem tblSignalling = ((IPartitionReader)objTier.CurrentProvider).Items[40];
                IdbField fldLabel = tblSignalling.Fields["DSDBM_PROG_SIGNALLING_LABEL"];
                int intCount = fldLabel.RecordCount;

                // If every candidate is taken, the loop ends holding the label for intCount. If
                // item 40 has no records, strLabel stays empty.
                for (int i = 1; i <= intCount; i++)
                {
                    // Right keeps the last two characters, so 3 gives "Preset03" and 123 gives
                    // "Preset23".
                    strLabel = "Preset" + Strings.Right("00" + Convert.ToString(i), 2);
                    if (fldLabel.FindString(strLabel) == -1)
                    {
                        break;
                    }
                }

                // intCount was read before the loop, so this writes the last record counted at
                // that point.
                fldLabel.set_ValueString(intCount, strLabel);
            }
        }
}
