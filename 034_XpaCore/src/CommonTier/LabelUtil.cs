/*
 * Manages user-visible record labels: it builds a unique default label for a record, checks
 * whether a label is unique, and moves labels between an item's virtual label field and the shared
 * alpha label table. CopyLabelsToAlphaLabelItem appends one alpha label record per item record,
 * writes a zero-based pointer back into the item's reference field, and chains the new records
 * into a circular list. CopyLabelsFromAlphaLabelItem follows those reference fields back to fill
 * the virtual field. The overloads that take an item number look the item up in the provider and
 * then delegate.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;

namespace XpaCore.CommonTier
{
    public class LabelUtil
    {

        /// <summary>
        /// Returns a label for record lngRecNr that no other record of objItem holds in
        /// strLabelField, starting from strSuggested. A suggestion that is too long is replaced
        /// first by the abbreviated format of lngNumber and then by the bare number. On a clash the
        /// number is incremented, the native format is applied and the method recurses, so each
        /// retry is shortened and rechecked the same way. Example: if another record holds the
        /// label for 3 and lngNumber is 3, the next try is the native format of 4.
        /// </summary>
        public virtual string GetNewLabel(int lngRecNr, Types.IdbItem objItem, string strSuggested, string strLabelField, string strNativeLabel, string strAbbreviatedLabel, int lngNumber)
        {
            int i = 0;
            string strValue = String.Empty;
            bool lblMatchesTmpLabel = false;
            int intLabelMaxLength = 0;

            Types.IdbField objField = objItem.Fields[strLabelField];
            // The field's Max is used as the label's maximum length in characters.
            intLabelMaxLength = Convert.ToInt32(objField.Max);
            if (strSuggested.Length > intLabelMaxLength)
            {
                strSuggested = String.Format(strAbbreviatedLabel, lngNumber);
                if (strSuggested.Length > intLabelMaxLength)
                {
                    strSuggested = lngNumber.ToString();
                }
            }

            // Records are 1-based. The record being labelled is skipped so that its own current
            // value never counts as a clash, and binary comparison makes the check case-sensitive.
            for (i = 1; i <= objField.RecordCount; i++)
            {
                if (i != lngRecNr)
                {
                    strValue = objField.get_ValueString(i);
                    if (Strings.StrComp(strSuggested, strValue, Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                    {
                        lblMatchesTmpLabel = true;
                        break;
                    }
                }
            }

            if (lblMatchesTmpLabel)
            {
                lngNumber++;
                strSuggested = String.Format(strNativeLabel, lngNumber);
                // Each consecutive number already in use adds one level of recursion, which ends
                // at the first free label.
                return GetNewLabel(lngRecNr, objItem, strSuggested, strLabelField, strNativeLabel, strAbbreviatedLabel, lngNumber);
            }

            return strSuggested;
        }

        public virtual void CopyLabelsToAlphaLabelItem(Types.Iprovider provider, Garteno.DataSchema.dsdbm_items_main item, string virtualLabelFieldName, string referenceFieldName, Garteno.DataSchema.dsdbm_alphaLabelType_t labelType)
        {
            // Resolves the item from its number and copies without skipping blank labels.
            CopyLabelsToAlphaLabelItem(provider, provider.Items[(int)item], virtualLabelFieldName, referenceFieldName, labelType, false);
        }

        public virtual void CopyLabelsToAlphaLabelItem(Types.Iprovider provider, Types.IdbItem item, string virtualLabelFieldName, string referenceFieldName, Garteno.DataSchema.dsdbm_alphaLabelType_t labelType)
        {
            CopyLabelsToAlphaLabelItem(provider, item, virtualLabelFieldName, referenceFieldName, labelType, false);
        }

        /// <summary>
        /// Each call appends new alpha label records, and nothing here deletes records that are
        /// already in the table. With ignoreBlanks set, records whose label is null or empty get no
        /// alpha record and keep their reference value unchanged.
        /// </summary>
        public virtual void CopyLabelsToAlphaLabelItem(Types.Iprovider provider, Types.IdbItem item, string virtualLabelFieldName, string referenceFieldName, Garteno.DataSchema.dsdbm_alphaLabelType_t labelType, bool ignoreBlanks)
        {
            //This method copies the labels from a virtual field into the alpha label database
            int recordCount, previousAlphaRecord; 
            // -1 marks a value that is not set yet: recordCount becomes the first new alpha record
            // number, and previousAlphaRecord becomes the record added on the previous iteration.
            recordCount = -1; previousAlphaRecord = -1;
            //Local constants for convenience
            Types.IdbItem alphaLabelItem = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_ALPHA_LABELS];
            Types.IdbField virtualLabelField = item.Fields[virtualLabelFieldName];
            Types.IdbField referenceField = item.Fields[referenceFieldName];

            IEnumerable<int> itemRecordNumbers;
            if (ignoreBlanks)
            {
                itemRecordNumbers = item.RecordNumbers.Where(record => !string.IsNullOrEmpty(virtualLabelField.get_ValueString(record)));
            }
            else
            {
                itemRecordNumbers = item.RecordNumbers;
            }

            // Only proceed if records remain
            if (itemRecordNumbers.Count() != 0)
            {
                // First and last are found before the loop so the list head can be published and
                // the ring closed during it.
                int lastItemRecord = itemRecordNumbers.Last();
                var firstItemRecord = itemRecordNumbers.First();

                foreach (int itemRecord in itemRecordNumbers)
                {
                    //Create a new record in the alpha label table
                    int newAlphaRecord = alphaLabelItem.AddRecord();
                    //Keep a record number
                    if (recordCount == -1)
                        recordCount = newAlphaRecord;
                    //If first item record, set first for label type
                    if (itemRecord == firstItemRecord)
                    {
                        // The global list pointer for this label type is in record labelType + 1
                        // and receives the zero-based number of the first new alpha record.
                        provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_GLOBAL_LIST_POINTERS].Fields["DSDBM_GLOBAL_LIST_POINTER"].set_ValueLong((int)labelType + 1, newAlphaRecord - 1);
                    }
                    //Set the reference to the item record in the new alpha label record
                    referenceField.set_ValueLong(itemRecord, newAlphaRecord - 1);
                    //Copy the virtual label and reference to the alpha label
                    alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(newAlphaRecord, virtualLabelField.get_ValueString(itemRecord));
                    // Item and alpha references are stored zero-based, which is why every stored
                    // record number has 1 subtracted.
                    alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(newAlphaRecord, itemRecord - 1);
                    alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(newAlphaRecord, (int)labelType);
                    //Assign the links for the alpha records
                    if (previousAlphaRecord != -1)
                    {
                        // Links the new record back to the previous one and the previous one
                        // forward to the new one, building a doubly linked chain in iteration
                        // order.
                        alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(newAlphaRecord, previousAlphaRecord - 1);
                        alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(previousAlphaRecord, newAlphaRecord - 1);
                    }
                    //Complete the set with links between last and first items
                    if (itemRecord == lastItemRecord)
                    {
                        // Closes the ring: the first record's previous link points at the last
                        // record and the last record's next link points at the first. Example:
                        // alpha records 5, 6 and 7 store pointers 4, 5 and 6, so record 5's
                        // previous becomes 6 and record 7's next becomes 4. A single record points
                        // to itself both ways.
                        alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(recordCount, newAlphaRecord - 1);
                        alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(newAlphaRecord, recordCount - 1);
                    }
                    previousAlphaRecord = newAlphaRecord;
                }
            }
        }

        public virtual void CopyLabelsFromAlphaLabelItem(Types.Iprovider provider, Garteno.DataSchema.dsdbm_items_main item, string virtualLabelFieldName, string referenceFieldName)
        {
            CopyLabelsFromAlphaLabelItem(provider, provider.Items[(int)item], virtualLabelFieldName, referenceFieldName);
        }

        public virtual void CopyLabelsFromAlphaLabelItem(Types.Iprovider provider, Types.IdbItem item, string virtualLabelFieldName, string referenceFieldName)
        {
            Types.IdbField alphaLabelField = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_ALPHA_LABELS].Fields[dsdbm_fieldid_t.DSDBM_ALPHA_LABEL_LABEL];
            // Each record's zero-based reference becomes a 1-based alpha record by adding 1. A
            // reference of 0 or less leaves that record's virtual label unchanged.
            for (var record = 1; record <= item.RecordCount; record++)
            {
                int alphaLabelsReferenceRecord = item.Fields[referenceFieldName].get_ValueLong(record);
                if (alphaLabelsReferenceRecord > 0)
                {
                    item.Fields[virtualLabelFieldName].set_ValueString(record, alphaLabelField.get_ValueString(alphaLabelsReferenceRecord + 1));
                }
            }
        }

        public virtual bool IsLabelUnique(Types.Itier tier, Garteno.DataSchema.dsdbm_items_main itemNumber, string labelFieldUiid, string label, int recordNumberToIgnore)
        {
            Types.IdbItem item = tier.CurrentProvider.Items[(int)itemNumber];
            
            // On a clash the user is warned, with the item's description filled in, before false
            // is returned.
            if (!IsLabelUnique(item, labelFieldUiid, label, recordNumberToIgnore))
            {
                tier.Messenger.MsgBox(Resources._MustHaveUniqueLabels, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, item.Description);
                return false;
            }

            return true;
        }

        public virtual bool IsLabelUnique(Types.IdbItem item, string labelFieldUiid, string label, int recordNumberToIgnore)
        {
            // A match needs exact, case-sensitive string equality. recordNumberToIgnore is
            // excluded so that a record being edited does not clash with itself.
            IEnumerable<int> matchingLabelRecords =
              from record in item.RecordNumbers
              where record != recordNumberToIgnore
              where item.Fields[labelFieldUiid].get_ValueString(record) == label
              select record;

            return (!matchingLabelRecords.Any());
        }
    }
}
