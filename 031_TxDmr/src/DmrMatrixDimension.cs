/*
 * Abstract base for a matrix dimension that is held as a raw item and a virtual item, with
 * subclasses supplying the field names, label type and pointer adjustments. When copying to raw,
 * it puts a row-zero record at position 1 of the raw item, and when copying back it drops that
 * record from the virtual item. The BackwardsCompatibility Add and Remove ZerothRecord methods
 * insert or delete that raw record. They also shift by one the record pointers held in alpha
 * labels, 3-way switch values and 16-way pointer records, using the protected helpers here. Other
 * members rename a position in the 3-way or 16-way selector assignments, and recompute each raw
 * record's not-scannable flag from current-operating-mode assignments.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using XpaCore;
using ComVectorLib1;

namespace TxDmr
{
    public abstract class DmrMatrixDimension : ItemPair
    {
        /// <summary>
        /// Update3WayAssignmentPositionName compares this with the trunked 3-way selector
        /// assignment, and renames the A/B/C values only on a match.
        /// </summary>
        protected abstract iohp_portable3WayAssignment_t ThreeWayAssignmentType { get; }
        /// <summary>
        /// Field in the raw and virtual items holding each record's dimension name; raw record 1 is
        /// expected to carry DimensionNameRowZero.
        /// </summary>
        protected abstract String DimensionNameField { get; }
        /// <summary>
        /// Field of the assignment item that UpdateNotScannableField compares with each raw
        /// record's dimension name.
        /// </summary>
        protected abstract String DimensionNameAssignmentField { get; }
        /// <summary>
        /// Label text given to the alpha label record that BackwardsCompatibilityAddZerothRecord
        /// creates.
        /// </summary>
        protected abstract String BackwardsCompatibility38To39ZerothName { get; }
        protected abstract dsdbm_alphaLabelType_t AlphaLabelType { get; }
        /// <summary>
        /// Field of raw record 1 that BackwardsCompatibilityAddZerothRecord sets to the new alpha
        /// label's record number minus one.
        /// </summary>
        protected abstract String LabelRefField { get; }
        /// <summary>
        /// Field that UpdateNotScannableField writes 0 or 1 into for each raw record after the
        /// first.
        /// </summary>
        protected abstract String NotScannableField { get; }
        /// <summary>
        /// Called by BackwardsCompatibilityRemoveZerothRecord after raw record 1 is deleted; the
        /// protected Decrement helpers below are available to build it.
        /// </summary>
        protected abstract void BackwardsCompatibilityDecrementRecordPointers(Iprovider destprovider);
        /// <summary>
        /// Called by BackwardsCompatibilityAddZerothRecord before raw record 1 is inserted; the
        /// protected Increment helpers below are available to build it.
        /// </summary>
        protected abstract void BackwardsCompatibilityIncrementRecordPointers(Iprovider destProvider);

        
        /// <summary>
        /// Returns the field's default value for record 1 rather than any stored value, so the
        /// result does not depend on what the raw item currently holds.
        /// </summary>
        public virtual String DimensionNameRowZero(Iprovider provider)
        {
            return provider.Items[(int)RawItemNumber].Fields[DimensionNameField].get_DefaultRecordValue(1);
        }
        /// <summary>
        /// The current trunked network id from the MPT3 settings item is used as the record number
        /// into the LOB entry item; only when that record's trunked selector assignment equals
        /// ThreeWayAssignmentType are values A, B and C checked, and each one that equals oldName
        /// becomes newName.
        /// </summary>
        protected void Update3WayAssignmentPositionName(Iprovider provider, String oldName, String newName)
        {
            int trunkedTxNetworkId = provider.Items[(int)dsdbi_items.DSDBI_MPT3_SETTINGS].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            if (provider.Items[(int)dsdbi_items.DSDBI_LOB_ENTRY_ITEM].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].get_ValueLong(trunkedTxNetworkId) == (int)this.ThreeWayAssignmentType)
            {
                UpdateFieldIfMatch(provider, "DSDBM_3WAY_TRUNKED_VALUE_A", trunkedTxNetworkId, oldName, newName);
                UpdateFieldIfMatch(provider, "DSDBM_3WAY_TRUNKED_VALUE_B", trunkedTxNetworkId, oldName, newName);
                UpdateFieldIfMatch(provider, "DSDBM_3WAY_TRUNKED_VALUE_C", trunkedTxNetworkId, oldName, newName);
            }
        }
        /// <summary>
        /// Acts only when the 16-way assignment type reported by the local tier's trunked selectors
        /// is one of the given types; with no types passed, Contains is false and nothing changes.
        /// After the replace, Persist16WayToRaw is called on the same provider.
        /// </summary>
        protected void Update16WayAssignmentPositionName(Iprovider provider, String fieldName, String oldName, String newName, params iohp_portable16WayAssignment_t[] sixteenWayAssignmentTypes)
        {
            if (sixteenWayAssignmentTypes.Contains(TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(provider)))
            {
                IdbItem lobEntryItem = provider.Items[(int)dsdbi_items.DSDBI_LOB_ENTRY_ITEM];
                lobEntryItem.Fields[fieldName].ReplaceString(oldName, newName);

                TierSupport.gobjLocalTier.TrunkedSelectors.Persist16WayToRaw(provider);
            }
        }

        /// <summary>
        /// Uses exact string equality, so a value that differs from oldValue in case or spacing is
        /// left as it is.
        /// </summary>
        private void UpdateFieldIfMatch(Iprovider provider, String fieldName, int recordNumber, String oldValue, String newValue)
        {
            IdbField mptLobEntryPortableItem = provider.Items[(int)dsdbi_items.DSDBI_LOB_ENTRY_ITEM].Fields[fieldName];
            if (mptLobEntryPortableItem.get_ValueString(recordNumber) == oldValue)
            {
                mptLobEntryPortableItem.set_ValueString(recordNumber, newValue);
            }
        }
        
        /// <summary>
        /// After the base copy, if raw record 1 does not already hold the row-zero name, a record
        /// is inserted at position 1 with that name and id 0. Example: raw names [A, B] get a new
        /// first record named DimensionNameRowZero; calling again finds it at record 1 and inserts
        /// nothing, so repeats do not stack.
        /// </summary>
        public override void CopyVirtualToRaw(Iprovider provider, int activeId)
        {
            base.CopyVirtualToRaw(provider, activeId);

            IdbItem rawItem = provider.Items[(int)RawItemNumber];

            if (rawItem.Fields[DimensionNameField].get_ValueString(1) != DimensionNameRowZero(provider))
            {
                rawItem.InsertRecord(1);
                rawItem.Fields[DimensionNameField].set_ValueString(1, DimensionNameRowZero(provider));
                rawItem.Fields[IdField].set_ValueLong(1, 0);
            }
        }
        /// <summary>
        /// Mirror of CopyVirtualToRaw: after the base copy, virtual record 1 is deleted if it
        /// carries the row-zero name. Only record 1 is checked, so the same name at any other
        /// record stays.
        /// </summary>
        public override void CopyRawToVirtual(Iprovider provider, int activeId)
        {
            base.CopyRawToVirtual(provider, activeId);

            IdbItem virtualItem = provider.Items[(int)VirtualItemNumber];

            if (virtualItem.Fields[DimensionNameField].get_ValueString(1) == DimensionNameRowZero(provider))
            {
                provider.Items[(int)VirtualItemNumber].DeleteRecord(1);
            }
        }
   
        /// <summary>
        /// Pointers are incremented first, before record 1 exists, and then the raw record is
        /// inserted and given a fresh alpha label with ref id 0. The label's prev and next, and raw
        /// LabelRefField, all get the new record number minus one; e.g. if AddRecord returns 5, all
        /// three store 4.
        /// </summary>
        public void BackwardsCompatibilityAddZerothRecord(Iprovider destProvider)
        {
            this.BackwardsCompatibilityIncrementRecordPointers(destProvider);

            IdbItem rawItem = destProvider.Items[(int)RawItemNumber];
            rawItem.InsertRecord(1);

            IdbItem alphaLabelItem = destProvider.Items[(int)dsdbi_items.DSDBI_ALPHA_LABEL_ITEM];
            int alphaLabelRecordNumber = alphaLabelItem.AddRecord();
            alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(alphaLabelRecordNumber, BackwardsCompatibility38To39ZerothName);
            alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(alphaLabelRecordNumber, 0);
            alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(alphaLabelRecordNumber, (int)AlphaLabelType);
            alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(alphaLabelRecordNumber, alphaLabelRecordNumber - 1);
            alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(alphaLabelRecordNumber, alphaLabelRecordNumber - 1);

            rawItem.Fields[LabelRefField].set_ValueLong(1, alphaLabelRecordNumber - 1);
        }

        /// <summary>
        /// Reverse order to the add: raw record 1 is deleted first, and then the subclass
        /// decrements its pointers.
        /// </summary>
        public void BackwardsCompatibilityRemoveZerothRecord(Iprovider destProvider)
        {
            destProvider.Items[(int)RawItemNumber].DeleteRecord(1);
            this.BackwardsCompatibilityDecrementRecordPointers(destProvider);
        }

        /// <summary>
        /// Adds increment to the ref item id of every alpha label whose type equals alphaLabelType,
        /// while labels of other types keep their refs; e.g. with increment 1 a ref of 3 becomes 4.
        /// </summary>
        private void BackwardsCompatibilityAdjustAlphaLabelRecordPointers(Iprovider destProvider, dsdbm_alphaLabelType_t alphaLabelType, int increment)
        {
            IdbItem destItem = destProvider.Items[(int)dsdbi_items.DSDBI_ALPHA_LABEL_ITEM];
            IdbField alphaLabelTypeField = destItem.Fields["DSDBM_ALPHA_LABEL_TYPE"];
            IdbField alphaLabelRefField = destItem.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"];

            // The filter reads only the type field and the loop writes only the ref field, so
            // evaluating it lazily during the loop does not change which records match.
            IEnumerable<int> records = destItem.RecordNumbers.Where(record => alphaLabelTypeField.get_ValueLong(record) == (int)alphaLabelType);
            foreach (int record in records)
            {
                alphaLabelRefField.set_ValueLong(record, alphaLabelRefField.get_ValueLong(record) + increment);
            }
        }

        protected void BackwardsCompatibilityIncrementAlphaLabelRecordPointers(Iprovider destProvider, dsdbm_alphaLabelType_t alphaLabelType)
        {
            this.BackwardsCompatibilityAdjustAlphaLabelRecordPointers(destProvider, alphaLabelType, 1);
        }

        protected void BackwardsCompatibilityDecrementAlphaLabelRecordPointers(Iprovider destProvider, dsdbm_alphaLabelType_t alphaLabelType)
        {
            this.BackwardsCompatibilityAdjustAlphaLabelRecordPointers(destProvider, alphaLabelType, -1);
        }

        protected void BackwardsCompatibilityDecrement16WayPointers(Iprovider destprovider)
        {
            this.BackwardsCompatibilityAdjust16WayPointers(destprovider, -1);
        }
        protected void BackwardsCompatibilityIncrement3WayPointers(Iprovider destprovider)
        {
            this.BackwardsCompatibilityAdjust3WayPointers(destprovider, 1);
        }
        protected void BackwardsCompatibilityDecrement3WayPointers(Iprovider destprovider)
        {
            this.BackwardsCompatibilityAdjust3WayPointers(destprovider, -1);            
        }
        protected void BackwardsCompatibilityIncrement16WayPointers(Iprovider destProvider)
        {
            this.BackwardsCompatibilityAdjust16WayPointers(destProvider, 1);
        }

        /// <summary>
        /// Picks LOB entry records that are user-assigned and whose 3-way selector assignment is
        /// workgroups or zones, and adds increment to every entry of their switch value list; e.g.
        /// [0, 2, 5] with +1 becomes [1, 3, 6]. Records with any other assignment or settings type
        /// are left as they are.
        /// </summary>
        protected void BackwardsCompatibilityAdjust3WayPointers(Iprovider destprovider, int increment)
        {
            IdbItem destItem = destprovider.Items[(int)dsdbi_items.DSDBI_LOB_ENTRY_ITEM];
            IdbField selectorAssignmentField = destItem.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"];
            IdbField selectorSettingsTypeField = destItem.Fields["DSDBM_SELECTOR_SETTINGS_TYPE"];
            HashSet<iohp_portable3WayAssignment_t> ofInterest = new HashSet<iohp_portable3WayAssignment_t>();
            ofInterest.Add(iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS);
            ofInterest.Add(iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES);
            IEnumerable<int> lobRecordsToBeAdjusted = destItem.RecordNumbers.Where(record =>
                ofInterest.Contains((iohp_portable3WayAssignment_t)selectorAssignmentField.get_ValueLong(record))
                && selectorSettingsTypeField.get_ValueLong(record) == (int)iohp_nonTrunkedPortableAssignmentType_t.IOHP_USER_ASSIGNED);

            IdbField switchValuesField = destItem.Fields["DSDBM_3WAY_SWITCH_VALUES"];
            foreach (int record in lobRecordsToBeAdjusted)
            {
                VLong records = switchValuesField.get_ValueNumList(record);
                // CVLib doesn't have an implmenetation of the foreach loop
                for (int i = 0; i < records.Count; ++i)
                {
                    records[i] = records[i] + increment;
                }
                switchValuesField.set_ValueNumList(record, records);
            }
        }

        /// <summary>
        /// For each LOB entry record whose 16-way assignment is zones-and-workgroups, workgroups or
        /// zones, finds the sixteen-way pointer-type records with the same network id. It adds
        /// increment to pointer 1 in each, and also to pointer 2 only for zones-and-workgroups. A
        /// sixteen-way record is adjusted once for every matching LOB record that shares its
        /// network id.
        /// </summary>
        protected void BackwardsCompatibilityAdjust16WayPointers(Iprovider destProvider, int increment)
        { 
            IdbItem mptDmrItem = destProvider.Items[(int)dsdbi_items.DSDBI_SIXTEEN_WAY_ITEM];
            IdbItem destItem = destProvider.Items[(int)dsdbi_items.DSDBI_LOB_ENTRY_ITEM];

            IdbField selectorAssignmentField = destItem.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT"];
            IdbField networkIdField = destItem.Fields["DSDBM_MPT_DMR_NETWORK_ID"];
            IdbField recordPointer1 = mptDmrItem.Fields["DSDBM_16_WAY_POINTER_1"];
            IdbField recordPointer2 = mptDmrItem.Fields["DSDBM_16_WAY_POINTER_2"];
            IdbField sixteenWayNetworkId = mptDmrItem.Fields["DSDBM_MPT_DMR_16_WAY_NETWORK_ID"];
            IdbField sixteenWayRecordType = mptDmrItem.Fields["DSDBM_16_WAY_RECORD_TYPE"];

            HashSet<iohp_portable16WayAssignment_t> ofInterest = new HashSet<iohp_portable16WayAssignment_t>();
            ofInterest.Add(iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS);
            ofInterest.Add(iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS);
            ofInterest.Add(iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES);
            
            IEnumerable<int> lobRecordsToBeAdjusted = destItem.RecordNumbers.Where(record => ofInterest.Contains((iohp_portable16WayAssignment_t)selectorAssignmentField.get_ValueLong(record)));
            foreach(int lobRecord in lobRecordsToBeAdjusted)
            {
                int networkId = networkIdField.get_ValueLong(lobRecord);
                iohp_portable16WayAssignment_t ioHPportable16WayAssignment = (iohp_portable16WayAssignment_t)selectorAssignmentField.get_ValueLong(lobRecord);

                IEnumerable<int> sixteenwayRecords = mptDmrItem.RecordNumbers.Where(
                    sixteenwayRecord => sixteenWayNetworkId.get_ValueLong(sixteenwayRecord) == networkId
                        && sixteenWayRecordType.get_ValueLong(sixteenwayRecord) == (int)sixteenWayRecordType_t.DSDB_SIXTEEN_WAY_RECORD_TYPE_POINTERS);
                foreach (int sixteenwayRecord in sixteenwayRecords)
                {
                    recordPointer1.set_ValueLong(sixteenwayRecord, recordPointer1.get_ValueLong(sixteenwayRecord) + increment);
                    if (ioHPportable16WayAssignment == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS)
                    {
                        recordPointer2.set_ValueLong(sixteenwayRecord, recordPointer2.get_ValueLong(sixteenwayRecord) + increment);
                    }
                }
            }
        }

        /// <summary>
        /// Skips the first raw record number, which CopyVirtualToRaw keeps for the row-zero record.
        /// Each other record gets 0 when some current-operating-mode assignment has the same
        /// dimension name and a network id equal to the record's IdField; otherwise it gets 1.
        /// Example: a raw record ("Zone A", 7) with such an assignment for "Zone A" and 7 gets 0.
        /// </summary>
        public void UpdateNotScannableField(Iprovider provider)
        {
            IdbItem assignmentItem = provider.Items[(int)dsdbi_items.DSDBI_MPT3_ASSIGNMENT_ITEM];
            IdbItem rawItem = provider.Items[(int)RawItemNumber];
            // Filtered once into an array, so the element type check is not repeated for every raw
            // record.
            int[] currentOperationalModeAssignmentRecords = assignmentItem.RecordNumbers.Where(recordNumber => assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber) == (int)iohp_matrixElement_t.IOHP_CURRENT_OPERATING_MODE).ToArray();
            foreach (int recordNumber in rawItem.RecordNumbers.Skip(1))
            {
                String dimensionName = rawItem.Fields[DimensionNameField].get_ValueString(recordNumber);
                int networkId = rawItem.Fields[IdField].get_ValueLong(recordNumber);
                int boolVal = 1;

                if (currentOperationalModeAssignmentRecords.Any(
                    assignmentRecordNumber => assignmentItem.Fields[DimensionNameAssignmentField].get_ValueString(assignmentRecordNumber) == dimensionName
                    && assignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(assignmentRecordNumber) == networkId))
                {
                    boolVal = 0;
                }

                rawItem.Fields[NotScannableField].set_ValueLong(recordNumber, boolVal);
            }
        }
    }
}
