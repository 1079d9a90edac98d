/*
 * Maintains the preset SDM strings of MPT networks in the current provider's tables. It adds a
 * numbered label for the current network and converts the preset records to and from alpha-label
 * records around a write and a read. It also moves one network's records between the main preset
 * table and a per-form table, checks or truncates their lengths against each network's outgoing
 * text format, and converts the SYND sequence between an integer field and a hex text field.
 * OnPreWrite lowers each stored network id by one and stores zero-based references, and OnPostRead
 * adds both back, so the two calls must pair up. The length checks and the truncation share
 * IsPresetSdmValid and MaxLengthForTextType, so they agree on which strings are too long.
 */
using System;
using System.Linq;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.Utilities;
using Types;
using TerminalSupportSoftwareResources.Properties;
using XpaCore.CommonTier.MptDmrTrunking;
using Garteno.FleetData.Xlml;

namespace XpaCore.CommonTier
{
	public class DataParams
	{
        /// <summary>
        /// Used as a string field key into the MPT networks table. The value read through it is
        /// what AddMPTPresetSDM stores as a preset record's network id, and what OnPostRead and
        /// IsformValid filter by.
        /// </summary>
        public const string cMPTNETWORKIDUIID = "DSDBM_MPT_NETWORK_IDTRACKER";

        /// <summary>
        /// Fills the last preset SDM record with the first numbered label not yet used and tags it
        /// with the current network's tracker value. The record must already exist, because the
        /// code writes at record number RecordCount and creates none.
        /// </summary>
        public void AddMPTPresetSDM(Itier tier)
        {
            string strStringLabel = string.Empty;
            string strString = string.Empty;
            IdbItem dbiMptPresetSdm = tier.CurrentProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_PRESET_SDM];
            int networkId;
            int recordNr;
            short index = 1;
            string alpha = string.Empty;
            IdbField fldMptSdmStringsLabel = dbiMptPresetSdm.Fields[dsdbm_fieldid_t.DSDBM_MPT_PRESET_SDM_LABEL];
            // Tries two-digit suffixes from 01 upward and stops at the first label FindString
            // reports missing. For example, if the labels for 01 and 02 exist but not 03, both
            // strings are built with "03".
            for (index = 1; index <= fldMptSdmStringsLabel.RecordCount; index++)
            {
                alpha = index.ToString("D2");
                strStringLabel = string.Format(Resources.StringLabel_Tk0_, alpha);
                strString = string.Format(Resources.CallString_Tk0_, alpha);

                if (fldMptSdmStringsLabel.FindString(strStringLabel) == -1)
                {
                    break;
                }
            }

            // Record numbers here are one-based, so RecordCount addresses the last record.
            recordNr = fldMptSdmStringsLabel.RecordCount;
            fldMptSdmStringsLabel.set_ValueString(recordNr, strStringLabel);
            dbiMptPresetSdm.Fields[dsdbm_fieldid_t.DSDBM_MPT_PRESET_SDM_STRING].set_ValueString(recordNr, strString);

            Iprovider objProvider = tier.CurrentProvider;
            // The current MPT network id is kept in record 1 of the system parameters table and is
            // used as a record number into the networks table.
            networkId = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_CURRENT_SYSTEM_PARAMS].Fields[dsdbm_fieldid_t.DSDBM_CURRENT_MPT_NETWORK_ID].get_ValueLong(1);

            int tableIdNr = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORKS].Fields[cMPTNETWORKIDUIID].get_ValueLong(networkId);

            IdbField fldMptSdmStringsNetworkId = dbiMptPresetSdm.Fields[dsdbm_fieldid_t.DSDBM_MPT_SDM_STRINGS_NETWORK_ID];
            // The network id field is written at its own last record, which is the same record the
            // label and string went to.
            fldMptSdmStringsNetworkId.set_ValueLong(fldMptSdmStringsNetworkId.RecordCount, tableIdNr);
        }

        /// <summary>
        /// Before a write, turns every preset SDM record into an alpha-label record of MPT SDM
        /// type. Records that share a network id become one ring of prev/next links, and the
        /// matching network record points at the first label of that ring. All stored links are
        /// zero-based (record number minus one).
        /// </summary>
        public void OnPreWrite(Itier objTier)
        {
            IdbField fldAlphabet, fldNextItem, fldPrevItem, fldRefItemId, fldType;
            IdbItem dbiAlpha = objTier.CurrentProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_ALPHA_LABELS];
            IdbField fldAlphaRef = objTier.CurrentProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORKS].Fields[dsdbm_fieldid_t.DSDBM_MPT_NETWORKS_SDM_LABEL_REF];
            IdbField fldNetIdMPT = objTier.CurrentProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORKS].Fields[dsdbm_fieldid_t.DSDBM_MPT_NETWORKS_ID];
            IdbItem dbiMptPresetSdm = objTier.CurrentProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_PRESET_SDM];
            IdbField fldSdmLabel = dbiMptPresetSdm.Fields[dsdbm_fieldid_t.DSDBM_MPT_PRESET_SDM_LABEL];
            IdbField fldSdmLabelRef = dbiMptPresetSdm.Fields[dsdbm_fieldid_t.DSDBM_MPT_PRESET_SDM_STRINGS_LABEL_REF];
            IdbField fldNetworkId = dbiMptPresetSdm.Fields[dsdbm_fieldid_t.DSDBM_MPT_SDM_STRINGS_NETWORK_ID];
            // Sorting by network id keeps each network's records adjacent, which the grouping
            // below depends on.
            IdbField[] arrFields = new IdbField[1];
            arrFields[0] = dbiMptPresetSdm.Fields[dsdbm_fieldid_t.DSDBM_MPT_SDM_STRINGS_NETWORK_ID];
            int dir = -1;
            dbiMptPresetSdm.SortValuesByField(arrFields, ref dir);
            arrFields[0] = null;

            IcolDbFields t = dbiAlpha.Fields;
            fldAlphabet = t[dsdbm_fieldid_t.DSDBM_ALPHA_LABEL_LABEL];
            fldNextItem = t[dsdbm_fieldid_t.DSDBM_ALPHA_LABEL_NEXT_ITEM];
            fldPrevItem = t[dsdbm_fieldid_t.DSDBM_ALPHA_LABEL_PREV_ITEM];
            fldType = t[dsdbm_fieldid_t.DSDBM_ALPHA_LABEL_TYPE];
            fldRefItemId = t[dsdbm_fieldid_t.DSDBM_ALPHA_LABEL_REF_ITEM_ID];

            // Every network's label reference is cleared first, so a network with no preset
            // records keeps 0.
            foreach (int rec in fldAlphaRef.RecordNumbers)
            {
                fldAlphaRef.set_ValueLong(rec, 0);
            }

            int prevNrAdded = -1;
            int beginNr = -1;
            foreach (int i in fldSdmLabel.RecordNumbers)
            {
                int recordNr = i;
                // Each network id is lowered by one in place; OnPostRead adds the one back.
                int t1 = fldNetworkId.get_ValueLong(recordNr) - 1;
                fldNetworkId.set_ValueLong(recordNr, t1);
                int nrAdded = dbiAlpha.AddRecord();
                // The first record of a group starts a ring and sets the reference on the network
                // whose ID field equals the lowered id.
                if (beginNr == -1)
                {
                    beginNr = nrAdded;

                    //set the reference
                    int networkNr = fldNetIdMPT.FindLong(t1, CVSearchDirection.searchReverse);
                    if (networkNr != -1)
                    {
                        fldAlphaRef.set_ValueLong(networkNr, nrAdded - 1);
                    }
                }
                // Zero-based link to the new alpha record; OnPostRead reads the label back at this
                // value plus one.
                fldSdmLabelRef.set_ValueLong(recordNr, nrAdded - 1);

                fldAlphabet.set_ValueString(nrAdded, fldSdmLabel.get_ValueString(recordNr));
                fldRefItemId.set_ValueLong(nrAdded, recordNr - 1);
                fldType.set_ValueLong(nrAdded, (int)dsdbm_alphaLabelType_t.DSDBM_ALT_MPT_SDM);
                // Within a group, each new label is chained to the previous one in both
                // directions.
                if (prevNrAdded != -1)
                {
                    fldPrevItem.set_ValueLong(nrAdded, prevNrAdded - 1);
                    fldNextItem.set_ValueLong(prevNrAdded, nrAdded - 1);
                }
                // A group ends at the last record or when the next record's id, not yet lowered,
                // differs from t1 + 1. The ring is then closed by linking the first and last
                // labels. Trace: ids 2, 2, 5 give t1 values 1, 1 and 4, so records 1 and 2 form
                // one ring. Record 3 forms a ring with itself, its prev and next both pointing to
                // its own label.
                if (recordNr == fldSdmLabel.RecordCount)
                {
                    fldPrevItem.set_ValueLong(beginNr, nrAdded - 1);
                    fldNextItem.set_ValueLong(nrAdded, beginNr - 1);
                }
                else if (fldNetworkId.get_ValueLong(recordNr + 1) != t1 + 1)
                {
                    fldPrevItem.set_ValueLong(beginNr, nrAdded - 1);
                    fldNextItem.set_ValueLong(nrAdded, beginNr - 1);
                    beginNr = -1;
                    prevNrAdded = -1;
                }
                else
                {
                    prevNrAdded = nrAdded;
                }
            }
        }

        /// <summary>
        /// After a read, restores each preset record's label text and network id from the stored
        /// form. It then rebuilds the special form table from only the records whose network id
        /// equals the tracker value of network record 1.
        /// </summary>
        public void OnPostRead(Itier objTier)
        {
            IdbField fldAlphabet, fldSdmLabelRef, fldSdmLabel;
            IdbItem dbiAlpha, dbiPresenetSdm;
            IdbField fldMptSdmNetworkId;
            int networkId;

            Iprovider objProvider = objTier.CurrentProvider;
            // With no network records there is no record 1 to read, so the translation is skipped.
            if (objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORKS].RecordCount == 0)
            {
                return;
            }
            networkId = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORKS].Fields[cMPTNETWORKIDUIID].get_ValueLong(1);

            fldAlphabet = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_ALPHA_LABELS].Fields[dsdbm_fieldid_t.DSDBM_ALPHA_LABEL_LABEL];

            dbiPresenetSdm = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_PRESET_SDM];
            fldSdmLabelRef = dbiPresenetSdm.Fields[dsdbm_fieldid_t.DSDBM_MPT_PRESET_SDM_STRINGS_LABEL_REF];
            fldSdmLabel = dbiPresenetSdm.Fields[dsdbm_fieldid_t.DSDBM_MPT_PRESET_SDM_LABEL];
            fldMptSdmNetworkId = dbiPresenetSdm.Fields[dsdbm_fieldid_t.DSDBM_MPT_SDM_STRINGS_NETWORK_ID];
            // translate the reference
            foreach (int i in dbiPresenetSdm.RecordNumbers)
            {
                // The stored reference is zero-based, so the alpha label is read at reference plus
                // one.
                fldSdmLabel.set_ValueString(i, fldAlphabet.get_ValueString(fldSdmLabelRef.get_ValueLong(i) + 1));
                // Undoes the minus-one applied in OnPreWrite.
                fldMptSdmNetworkId.set_ValueLong(i, fldMptSdmNetworkId.get_ValueLong(i) + 1);
            }

            dbiAlpha = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_SPECIAL_FORM_ARRAY6];
            dbiPresenetSdm = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_PRESET_SDM];

            //copy only the ones with the selection of the network
            dbiAlpha.EmptyItem(true);

            // dbiAlpha holds the special form table here; it was emptied first so only the
            // selected network's records remain after the copy.
            dbiPresenetSdm.CopyToItemByFilterLong(dbiAlpha, dsdbm_fieldid_t.DSDBM_MPT_SDM_STRINGS_NETWORK_ID, networkId);

        }

        /// <summary>
        /// Copies the integer SYND sequence of a network details record into its hex text field.
        /// </summary>
        public void GetSYNDSequence(Iprovider provider, int recordNr)
        {
            string syndSequenceHex = string.Empty;

            int syndSequenceDecimal = provider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORK_DETAILS].Fields[dsdbm_fieldid_t.DSDBM_MPT_NETWORK_SYND_SEQUENCE].get_ValueLong(recordNr);
            // Format "X" gives uppercase hex with no padding, e.g. 4660 becomes "1234" and 255
            // becomes "FF".
            syndSequenceHex = syndSequenceDecimal.ToString("X");
            provider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORK_DETAILS].Fields[dsdbm_fieldid_t.DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX].set_ValueString(recordNr, syndSequenceHex);
        }

        /// <summary>
        /// Parses the hex text field back into the integer SYND field. Convert.ToInt32 throws on
        /// text that is not hex, and nothing here checks the text first.
        /// </summary>
        public void SetSYNDSequence(Iprovider provider, int recordNr)
        {
            string syndSequenceHex;
            int syndSequenceDecimal;

            syndSequenceHex = provider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORK_DETAILS].Fields[dsdbm_fieldid_t.DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX].get_ValueString(recordNr);
            syndSequenceDecimal = Convert.ToInt32(syndSequenceHex, 16);
            provider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORK_DETAILS].Fields[dsdbm_fieldid_t.DSDBM_MPT_NETWORK_SYND_SEQUENCE].set_ValueLong(recordNr, syndSequenceDecimal);
        }

        /// <summary>
        /// Returns false and shows a message when the hex text is empty, out of range, or equal to
        /// the SYNC sequence text of the same networks record. Otherwise it returns true.
        /// </summary>
        public bool ValidateSYND(Itier tier, string syndSequenceHex, int recordNr)
        {
            // An empty string, non-hex text or a value above FFFF is rejected here because it
            // cannot be stored as a SYND sequence.
            if (syndSequenceHex.Length == 0 || !IsSyndHexInRange(syndSequenceHex))
            {
                string message = Resources.TheSyndSequenceMustBeAHexValueWithin0ToFfff;
                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                return false;
            }
            else
            {
                string syncSequenceHex = tier.CurrentProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORKS].Fields[dsdbm_fieldid_t.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX].get_ValueString(recordNr);
                // The two hex texts are compared as plain strings, character for character.
                if (syndSequenceHex == syncSequenceHex)
                {
                    string message = Resources.TheSyndSequenceMustBeDifferentToSyncSequenceOnNetworkIdentityForm;
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Writes the form table back into the main preset table for the current network. Records
        /// selected by that network's tracker value are emptied from the preset table, and the form
        /// table's records are then copied in.
        /// </summary>
        public void IsformValid(Itier objTier)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            int networkId = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_CURRENT_SYSTEM_PARAMS].Fields[dsdbm_fieldid_t.DSDBM_CURRENT_MPT_NETWORK_ID].get_ValueLong(1);
            int tableIdNr = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORKS].Fields[cMPTNETWORKIDUIID].get_ValueLong(networkId);

            // Despite its name, dbiAlpha is the main preset SDM table and dbiPresenetSdm is the
            // form table.
            IdbItem dbiAlpha = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_PRESET_SDM];
            IdbItem dbiPresenetSdm = objProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_ISFORM_MPT_SDM];

            dbiAlpha.EmptyItemByFilterLong(dsdbm_fieldid_t.DSDBM_MPT_SDM_STRINGS_NETWORK_ID,tableIdNr);

            dbiPresenetSdm.CopyToItem(dbiAlpha);
        }

        /// <summary>
        /// Loads the form table with the preset records of the newly chosen network and refreshes
        /// the preset SDM label grid.
        /// </summary>
        public void OnChangeMPTNetwork(Itier objTier, int lngNewMPTNetworkID)
        {
            IdbItem dbiAlpha = objTier.CurrentProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_PRESET_SDM];
            IdbItem dbiPresenetSdm = objTier.CurrentProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_ISFORM_MPT_SDM];
            // The form table is emptied first so records from the previous network do not remain
            // next to the new ones.
            dbiPresenetSdm.EmptyItem(true);
            //copy only the ones with the selection of the network
            dbiAlpha.CopyToItemByFilterLong(dbiPresenetSdm,
                                            dsdbm_fieldid_t.DSDBM_MPT_SDM_STRINGS_NETWORK_ID,
                                            lngNewMPTNetworkID);
            string uiid = "DSDBM_MPT_PRESET_SDM_LABEL";
            objTier.Messenger.RefreshGridByUIID(uiid);
        }

        /// <summary>
        /// Resets the AVL status value to its default when it is registered MS or unavailable conv
        /// only and the same network's despatcher setting is handled in queue. The same record
        /// number is used in the networks, details and despatcher tables, so those tables must stay
        /// in step.
        /// </summary>
        public void ConvertDb38To40(Iprovider dest)
        {
            foreach (int record in dest.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORKS].RecordNumbers)
            {
                var status = dest.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORK_DETAILS].Fields[dsdbm_fieldid_t.DSDBM_MPT_AVL_STATUS_VALUE].get_ValueLong(record);
                if (status == (int)dsdbm_mptAVLStatusValue_t.DSDBM_MPT_AVL_STATUS_REGISTERED_MS || status == (int) dsdbm_mptAVLStatusValue_t.DSDBM_MPT_AVL_STATUS_UNAVAILABLE_CONV_ONLY)
                {
                    var queue =
                        dest.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORK_DESPATCHER].Fields[
                            dsdbm_fieldid_t.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS].get_ValueLong(record);
                    if (queue == (int) dsdbm_mptAVLRequestsTreatedAsStatus_t.DSDBM_MPT_AVL_REQUESTS_HANDLED_IN_QUEUE)
                    {
                        dest.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORK_DETAILS].Fields[
                            dsdbm_fieldid_t.DSDBM_MPT_AVL_STATUS_VALUE].ResetToDefault(record);
                    }
                }
            }
        }

        /// <summary>
        /// Checks one preset SDM against the current network's type and the text format of the
        /// given network. On failure it shows the error in a message box and returns false.
        /// </summary>
        public virtual bool ValidatePresetSdm(Itier tier, string presetSdm, MptDmrTrunkedNetworks trunkedNetworks, int networkId, string networkIdUiid)
        {
            var networkType = trunkedNetworks.GetCurrentNetworkType(tier.CurrentProvider);
            var textType = GetTextType(tier.CurrentProvider, trunkedNetworks, networkId, networkIdUiid);

            var validationResult = IsPresetSdmValid(tier.CurrentProvider, tier.Messenger, textType, networkType, presetSdm);
            if (validationResult.Successful)
            {
                return true;
            }

            tier.Messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation);
            return false;
        }

        /// <summary>
        /// Returns success or a failure carrying a formatted message. The message names the SDM
        /// field, the maximum length, the text format field and the format's enum text.
        /// </summary>
        public virtual ValidationResult IsPresetSdmValid(Iprovider provider, ITransMessage messenger, dsdbm_dmrTextType_t textType,  dsdbm_dmrNetworkType_t networkType, string presetSdm)
        {
            // MPT networks impose no length limit, so any string passes.
            if (networkType == dsdbm_dmrNetworkType_t.DSDBM_MPT) 
            {
                return ValidationResult.Success();
            }


            var textMaxLength = MaxLengthForTextType(textType);
            // The limit depends on the text type, e.g. an ISO 8-bit format allows 46 characters,
            // so a 47-character SDM fails.
            if (presetSdm.Length <= textMaxLength)
            {
                return ValidationResult.Success();
            }

            // Some dependency is not satisfied. Return the appropriate message.                
            var presetSdmLabel = messenger.GetFieldLabel("DSDBM_MPT_PRESET_SDM_STRING");

            var outgoingTextFormatLabel = messenger.GetFieldLabel("DSDBM_OUTGOING_TEXT_FORMAT");

            IdbField outgoingTextFormatField = provider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORK_DETAILS].Fields[dsdbm_fieldid_t.DSDBM_OUTGOING_TEXT_FORMAT];
            // The text type is cast to int so the field can return its enum text for the message.
            var outgoingTextFormatValue = outgoingTextFormatField.GetEnumString((int)textType);
            var failureMessage = string.Format(Resources.PresetSdmFieldInvalid, presetSdmLabel, textMaxLength, outgoingTextFormatLabel,
                                               outgoingTextFormatValue);

            return ValidationResult.Failure(failureMessage);
        }

        /// <summary>
        /// Takes the text type from the current network but checks against the network type passed
        /// in, so callers can test a type before applying it.
        /// </summary>
        public virtual bool ValidatePresetSdmOnNetworkChange(Itier tier, dsdbm_dmrNetworkType_t networkType, MptDmrTrunkedNetworks trunkedNetworks)
        {
            var currentNetworkId = trunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider);
            var textType = GetTextType(tier.CurrentProvider, trunkedNetworks, currentNetworkId, DataParams.cMPTNETWORKIDUIID);
            var valid = ValidatePresetSdmOnNetworkOrTextTypeChange(tier, textType, networkType);
            return valid;
        }

        /// <summary>
        /// Returns true when every SDM in the form table fits the given type and format. Otherwise
        /// it returns the user's answer to a prompt that lists the SDMs that would be truncated.
        /// </summary>
        public virtual bool ValidatePresetSdmOnNetworkOrTextTypeChange(Itier tier, dsdbm_dmrTextType_t textType, dsdbm_dmrNetworkType_t networkType)
        {
            var presetSdmsItem = tier.CurrentProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_ISFORM_MPT_SDM]; 
            
            var presetSdmField = presetSdmsItem.Fields[dsdbm_fieldid_t.DSDBM_MPT_PRESET_SDM_STRING];
            // The query is deferred: Any() runs validation until the first failure, and the prompt
            // enumerates it again, validating every record once more.
            var undependableSdmsNames = from presetSdmRecord in presetSdmsItem.RecordNumbers
                                    let presetSdm = presetSdmField.get_ValueString(presetSdmRecord)
                                    where !IsPresetSdmValid(tier.CurrentProvider, tier.Messenger, textType, networkType, presetSdm).Successful
                                    select presetSdm;

            if (!undependableSdmsNames.Any())
            {
                //No preset sdm would be truncated, so the change may go ahead.
                return true;
            }   
            
            return tier.Messenger.RaiseConfirmDependentChanges(Resources.PresetSdmTruncated, undependableSdmsNames);
        }

        /// <summary>
        /// Cuts each SDM in the given table that fails IsPresetSdmValid down to its network's
        /// maximum length. Each record's network id is used to look up that network's type and text
        /// format, so records of different networks get different limits; MPT records are never
        /// cut.
        /// </summary>
        public virtual void TruncatePresetSdms(Iprovider provider, ITransMessage messenger, MptDmrTrunkedNetworks trunkedNetworks, IdbItem presetSdmsItem, string networkIdUiid)
        {
            var presetSdmField = presetSdmsItem.Fields[dsdbm_fieldid_t.DSDBM_MPT_PRESET_SDM_STRING];
            var presetSdmNetworkIdField = presetSdmsItem.Fields[dsdbm_fieldid_t.DSDBM_MPT_SDM_STRINGS_NETWORK_ID];

            // Each projection adds one looked-up value per record. Substring is only reached for
            // failing records, whose length exceeds the maximum, e.g. a 30-character SDM under a
            // 16-bit Unicode format keeps its first 23 characters.
            var presetSdmsToTruncate = (from record in presetSdmsItem.RecordNumbers
                                        let sdm = presetSdmField.get_ValueString(record)
                                        select new { record, sdm })
                                        .Select(aa => new
                                            {
                                                aa.record,
                                                aa.sdm,
                                                networkId = presetSdmNetworkIdField.get_ValueLong(aa.record)
                                            })
                                        .Select(aa => new
                                            {
                                                aa.record,
                                                aa.sdm,
                                                aa.networkId,
                                                networkType = trunkedNetworks.GetNetworkType(provider, aa.networkId, networkIdUiid)
                                            })
                                        .Select(aa => new
                                            {
                                                aa.record,
                                                aa.sdm,
                                                aa.networkId,
                                                aa.networkType,
                                                textType = GetTextType(provider, trunkedNetworks, aa.networkId, networkIdUiid)
                                            })
                                        .Where(aa => !IsPresetSdmValid(provider, messenger, aa.textType, aa.networkType, aa.sdm).Successful)
                                        .Select(aa => new
                                            {
                                                aa.record,
                                                aa.textType,
                                                truncatedSdm = aa.sdm.Substring(0, MaxLengthForTextType(aa.textType))
                                            })
                                        .Select(aa => new
                                            {
                                                aa.truncatedSdm,
                                                aa.record
                                            });

            // The query runs lazily here, so each record is validated and cut as the loop reaches
            // it.
            foreach (var sdmToTruncate in presetSdmsToTruncate)
            {
                presetSdmField.set_ValueString(sdmToTruncate.record, sdmToTruncate.truncatedSdm);
            }
        }

        /// <summary>
        /// Applies the truncation to the form table, using the tracker field as the network id key.
        /// </summary>
        public void OnNetworkOrTextFormatChanged(Itier tier, MptDmrTrunkedNetworks trunkedNetworks)
        {
            TruncatePresetSdms(tier.CurrentProvider, tier.Messenger, trunkedNetworks, tier.CurrentProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_ISFORM_MPT_SDM], cMPTNETWORKIDUIID);
        }

        /// <summary>
        /// Applies the truncation to the main preset table of the destination provider, with a
        /// caller-chosen network id key.
        /// </summary>
        public virtual void BackwardsCompatibility(Iprovider destProvider, ITransMessage messenger, MptDmrTrunkedNetworks trunkedNetworks, string networkIdUiid)
        {
            var presetSdmsItem = destProvider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_PRESET_SDM];
            TruncatePresetSdms(destProvider, messenger, trunkedNetworks, presetSdmsItem, networkIdUiid);
        }

        /// <summary>
        /// Accepts hex that parses to 0 through 0xFFFF. Parse errors, overflow and argument errors
        /// all count as out of range. The lower bound matters because eight hex digits with the top
        /// bit set, e.g. "FFFFFFFF", parse to a negative number (-1) rather than overflowing.
        /// </summary>
        private static bool IsSyndHexInRange(string hex)
        {
            try
            {
                int value = Convert.ToInt32(hex, 16);
                return value >= 0 && value <= 0xFFFF;
            }
            catch (FormatException)
            {
                return false;
            }
            catch (OverflowException)
            {
                return false;
            }
            catch (ArgumentException)
            {
                return false;
            }
        }

        /// <summary>
        /// Maps each known text type to its maximum SDM length; any other value throws
        /// ArgumentOutOfRangeException, which also escapes from the callers that validate or
        /// truncate.
        /// </summary>
        private int MaxLengthForTextType(dsdbm_dmrTextType_t textType)
        {
            switch (textType)
            {
                case dsdbm_dmrTextType_t.DSDBM_DMR_TEXT_IS_ISO_7BIT:
                    return 52;
                case dsdbm_dmrTextType_t.DSDBM_DMR_TEXT_IS_ISO_8BIT:
                    return 46;
                case dsdbm_dmrTextType_t.DSDBM_DMR_TEXT_IS_UNICODE_16BIT:
                    return 23;
                default:
                    throw new ArgumentOutOfRangeException("textType", textType, "textType not recognized.");
            }
        }

        /// <summary>
        /// Finds the network's record through the given id key and returns its outgoing text
        /// format. The cast does not check that the stored value is a defined member.
        /// </summary>
        public virtual dsdbm_dmrTextType_t GetTextType(Iprovider provider, MptDmrTrunkedNetworks trunkedNetworks, int networkId, string networkIdUiid)
        {
            var networkRecord = trunkedNetworks.GetNetworkRecord(provider, networkId, networkIdUiid);
            var networkDetailsItem = provider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_NETWORK_DETAILS];
            var textFormat = networkDetailsItem.Fields[dsdbm_fieldid_t.DSDBM_OUTGOING_TEXT_FORMAT].get_ValueLong(networkRecord);
            return (dsdbm_dmrTextType_t)textFormat;
        }

        /// <summary>
        /// Truncates the main preset table using the network ID field, rather than the tracker
        /// field, as the id key.
        /// </summary>
        public void TruncatePresetSdmsInRaw(Iprovider provider, ITransMessage messenger, MptDmrTrunkedNetworks trunkedNetworks)
        {
            var presetSdmsItem = provider.Items[dsdbm_tableid_t.DSDBM_TABLEID_MPT_PRESET_SDM];
            TruncatePresetSdms(provider, messenger, trunkedNetworks, presetSdmsItem, "DSDBM_MPT_NETWORKS_ID");
        }
    }
}
