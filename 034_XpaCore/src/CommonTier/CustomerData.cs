/*
 * Converts fixed customer-data records in item 35 to and from single-record fields of item 1035,
 * and labels and limits user-added records. After a read, each fixed type in _fixedFields has the
 * first record of that type copied, tab-trimmed, into its mapped field, and those records are then
 * deleted. Before a write, one record per type is reinserted at the record number equal to its
 * enum value, with the value tab-padded to the field's Max. The add check reserves a number of
 * slots derived from the enum size, and the post-add and post-insert hooks give new records a
 * label.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using XpaCore;
using Garteno.DataSchema;

namespace XpaCore.CommonTier
{
    public class CustomerData
    {
        /// <summary>
        /// Maps each fixed customer-data type to a field name on item 1035. Its keys drive both the
        /// read pass and the write pass.
        /// </summary>
        Dictionary<dsdbm_customerData_t, string> _fixedFields = new Dictionary<dsdbm_customerData_t, string>()
        {
            { dsdbm_customerData_t.DSDBM_CUSTOMER_DATA_UNIT_ID,"DSDBM_CUSTOMER_DATA_VIRTUAL_UNIT_ID" },
            { dsdbm_customerData_t.DSDBM_CUSTOMER_DATA_ADDRESS_BOOK_VERSION,"DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION" },
            { dsdbm_customerData_t.DSDBM_CUSTOMER_DATA_CHANNEL_TABLE_VERSION,"DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION" },
            { dsdbm_customerData_t.DSDBM_CUSTOMER_DATA_PLATFORM_PROFILE_VERSION,"DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION" }
        };
        public const string GridId = "CustomerData";

        public virtual void OnPostReadProcessing(Iprovider provider)
        {
            if (!provider.Items.Exists(35))
            {
                return;
            }
            IdbItem customerDataItem = provider.Items[35];
            IdbItem virtualItem = provider.Items[1035];

            // With no records there is nothing to move. Otherwise First below throws
            // InvalidOperationException when no record has a given type, so each fixed type must
            // then be present.
            if (customerDataItem.RecordCount == 0)
            {
                return;
            }

            List<int> processedRecords = new List<int>();

            foreach (var fixedDataType in _fixedFields.Keys)
            {
                IdbField virtualField = virtualItem.Fields[_fixedFields[fixedDataType]];
                int record = customerDataItem.RecordNumbers.Where(
                         delegate(int recordNumber)
                         {
                             return
                                 (
                                     customerDataItem.Fields["DSDBM_CUSTOMER_DATA_TYPE"].get_ValueLong(recordNumber)
                                     == (int)(fixedDataType)
                                 );
                         }
                    ).First();
                // Lose the "\t" chars the value was padded with
                virtualField.set_ValueString(1, customerDataItem.Fields["DSDBM_CUSTOMER_DATA_VALUE"].get_ValueString(record).TrimEnd(new char[] { '\t' }));
                // Processed records are deleted together after the loop.
                processedRecords.Add(record);
            }
            // Remove all custom data records from the raw partition
            customerDataItem.DeleteRecords(processedRecords);
        }

         /// <summary>
         /// Types are inserted in ascending enum order, at record numbers equal to their values.
         /// For example, the value "A12" with a Max of 8 is stored as "A12" followed by five tab
         /// characters, which OnPostReadProcessing strips again.
         /// </summary>
         public virtual void OnPreWriteProcessing(Iprovider provider)
        {
            if (!provider.Items.Exists(35))
            {
                return;
            }
            IdbItem customerDataItem = provider.Items[35];
            IdbItem virtualItem = provider.Items[1035];

             // Get count of "\t" needed to fill in.
             int maxValueLength = (int)customerDataItem.Fields["DSDBM_CUSTOMER_DATA_VALUE"].Max;

             foreach (var fixedDataType in _fixedFields.Keys.OrderBy(e => (int)e))
            {
                IdbField virtualField = virtualItem.Fields[_fixedFields[fixedDataType]];
                customerDataItem.InsertRecord((int)fixedDataType);
                customerDataItem.Fields["DSDBM_CUSTOMER_DATA_VALUE"].set_ValueString((int)fixedDataType,virtualField.get_ValueString(1).PadRight(maxValueLength,'\t'));
                // The label is the enum text for the type, taken from the type field's
                // GetEnumString. It is written before the type value itself is set.
                customerDataItem.Fields["DSDBM_CUSTOMER_DATA_LABEL"].set_ValueString((int)fixedDataType,customerDataItem.Fields["DSDBM_CUSTOMER_DATA_TYPE"].GetEnumString((int)fixedDataType));
                customerDataItem.Fields["DSDBM_CUSTOMER_DATA_TYPE"].set_ValueLong((int)fixedDataType, (int)fixedDataType);
            }
        }

        /// <summary>
        /// Allows an add only while RecordCount is below MaxRecords minus (enum value count - 1).
        /// For example, with MaxRecords 20 and five enum values, maxRecord is 16, so the 17th
        /// record is refused with a message.
        /// </summary>
        public virtual bool ValidateAddCustomerDataRecord(Itier tier)
        {
             IdbItem customerData = tier.CurrentProvider.Items[35];
             // fixed field count is equal to number of enums minus 1 for unknown enum.
            int verifyUnitsSize = System.Enum.GetValues(typeof(dsdbm_customerData_t)).Length - 1;
            int maxRecord = customerData.MaxRecords - verifyUnitsSize;
            if (customerData.RecordCount < maxRecord)
                {
                return true;
            }
            tier.Messenger.MsgBox(
                            TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOf_Tk0_AllowedForThe_Tk1_Is_Tk2_,
                            Microsoft.VisualBasic.MsgBoxStyle.Exclamation,
                            new string[] { customerData.Description, tier.CurrentTierInfo.Description, maxRecord.ToString() }
                        );
            return false;
        }

        public virtual void OnPostAddProcessing(Iprovider provider, LabelUtil labelUtil)
        {
            // Treats the last record as the newly added one.
            OnPostInsertProcessing(provider, provider.Items[35].RecordCount,labelUtil);
        }

        /// <summary>
        /// Formats a starting label from the record number, lets LabelUtil.GetNewLabel derive the
        /// final label from it and the two format resources, and stores the result on that record.
        /// </summary>
        public virtual void OnPostInsertProcessing(Iprovider provider, int newRecordNumber, LabelUtil labelUtil)
        {
            IdbItem customerData = provider.Items[35];

            string label = String.Format(TerminalSupportSoftwareResources.Properties.Resources.Label__Tk0_, newRecordNumber);
            string newLabel = labelUtil.GetNewLabel(newRecordNumber,customerData,
                label,
                "DSDBM_CUSTOMER_DATA_LABEL",
                TerminalSupportSoftwareResources.Properties.Resources.Label__Tk0_,
                TerminalSupportSoftwareResources.Properties.Resources.Label_Tk0_,
                1);

            customerData.Fields["DSDBM_CUSTOMER_DATA_LABEL"].set_ValueString(newRecordNumber,newLabel);
        }
    }
}
