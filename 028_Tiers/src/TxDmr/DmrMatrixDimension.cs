/*
 * Base for one matrix dimension; subclasses supply field names, label settings and pointer
 * shifting through abstract members. A zeroth row, named by DimensionNameRowZero, sits in record 1
 * of the raw item but not in the virtual item: CopyVirtualToRaw restores it and CopyRawToVirtual
 * strips it. BackwardsCompatibilityAddZerothRecord adds that row to older data. It first shifts
 * stored references by one, then links a new alpha-label record to it. Other members rename 3-way
 * and 16-way selector positions and recompute the not-scannable flag from push-to-talk
 * assignments.
 */
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using ComVectorLib1;
using TierIds;
using Types;
using iohp_portable16WayAssignment_t = Garteno.DataSchema.iohp_portable16WayAssignment_t;
using iohp_portable3WayAssignment_t = Garteno.DataSchema.iohp_portable3WayAssignment_t;
using dsdbm_alphaLabelType_t = Garteno.DataSchema.dsdbm_alphaLabelType_t;

namespace Tiers.TxDmr
{
    public abstract class DmrMatrixDimension : ItemPair
    {
        /// <summary>
        /// Supplied by each subclass: the 3-way assignment that means this dimension, the field
        /// names used in the raw, assignment and label items, the zeroth-row label text and the
        /// alpha-label type.
        /// </summary>
        protected abstract iohp_portable3WayAssignment_t ThreeWayAssignmentType { get; }
        protected abstract string DimensionNameField { get; }
        protected abstract string DimensionNameAssignmentField { get; }
        protected abstract string BackwardsCompatibility38To39ZerothName { get; }
        protected abstract dsdbm_alphaLabelType_t AlphaLabelType { get; }
        protected abstract string LabelRefField { get; }
        protected abstract string NotScannableField { get; }

        /// <summary>
        /// Called by BackwardsCompatibilityAddZerothRecord before record 1 is inserted. The
        /// protected Increment helpers below each add one to a kind of stored reference.
        /// </summary>
        protected abstract void BackwardsCompatibilityIncrementRecordPointers(Iprovider destProvider);

        /// <summary>
        /// Reads index 1 of the raw name field's DefaultRecordValue. The copy methods compare
        /// record 1's name against it to tell whether the zeroth row is present.
        /// </summary>
        public virtual string DimensionNameRowZero(Iprovider provider)
        {
            return provider.Items[(int)RawItemNumber].Fields[DimensionNameField].DefaultRecordValue[1];
        }

        #region Updating Position Names

        /// <summary>
        /// The network ID read from record 1 of item 1107 is used as the record number in item
        /// 2009. Positions A, B and C are checked only when that record's trunked 3-way assignment
        /// equals ThreeWayAssignmentType.
        /// </summary>
        protected void Update3WayAssignmentPositionName(Iprovider provider, string oldName, string newName)
        {
            int networkId = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].ValueLong[1];
            if (provider.Items[2009].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[networkId] == (int)ThreeWayAssignmentType)
            {
                UpdateFieldIfMatch(provider, "DSDBM_3WAY_TRUNKED_VALUE_A", networkId, oldName, newName);
                UpdateFieldIfMatch(provider, "DSDBM_3WAY_TRUNKED_VALUE_B", networkId, oldName, newName);
                UpdateFieldIfMatch(provider, "DSDBM_3WAY_TRUNKED_VALUE_C", networkId, oldName, newName);
            }
        }

        /// <summary>
        /// Renames only when the local tier's 16-way assignment type is among
        /// sixteenWayAssignmentTypes. After the edit on item 2008, Persist16WayToRaw writes it back
        /// to the raw form.
        /// </summary>
        protected void Update16WayAssignmentPositionName(Iprovider provider, string fieldName, string oldName, string newName, iohp_portable16WayAssignment_t[] sixteenWayAssignmentTypes)
        {
            bool shouldUpdateName = sixteenWayAssignmentTypes.Contains(TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(provider));
            if (shouldUpdateName)
            {
                IdbItem sixteenWaySelector = provider.Items[2008];
                sixteenWaySelector.Fields[fieldName].ReplaceString(oldName, newName);
                TierSupport.gobjLocalTier.TrunkedSelectors.Persist16WayToRaw(provider);
            }
        }

        /// <summary>
        /// Uses exact, case-sensitive string equality, so a value that only contains oldName is
        /// left alone.
        /// </summary>
        private void UpdateFieldIfMatch(Iprovider provider, string fieldName, int recordNumber, string oldValue, string newValue)
        {
            IdbField dsdbm3WayTrunkedValue = provider.Items[2009].Fields[fieldName];
            if (dsdbm3WayTrunkedValue.ValueString[recordNumber] == oldValue)
            {
                dsdbm3WayTrunkedValue.ValueString[recordNumber] = newValue;
            }
        }
        #endregion
        #region Virtualisation

        /// <summary>
        /// After the base copy, a raw record 1 whose name differs from DimensionNameRowZero means
        /// the zeroth row is missing or altered. A record is then inserted at 1 with that name and
        /// ID 0.
        /// </summary>
        public override void CopyVirtualToRaw(Iprovider provider, int activeId)
        {
            base.CopyVirtualToRaw(provider, activeId);

            IdbItem item = provider.Items[(int)RawItemNumber];
            if (item.Fields[DimensionNameField].ValueString[1] != DimensionNameRowZero(provider))
            {
                // Zeroth row doesn't exists/changed
                item.InsertRecord(1);
                item.Fields[DimensionNameField].ValueString[1] = DimensionNameRowZero(provider);
                item.Fields[IdField].ValueLong[1] = 0;
            }
        }

        /// <summary>
        /// Mirror of CopyVirtualToRaw: a virtual record 1 carrying the zeroth-row name is deleted,
        /// so editors never see that row.
        /// </summary>
        public override void CopyRawToVirtual(Iprovider provider, int activeId)
        {
            base.CopyRawToVirtual(provider, activeId);

            // Remove if 38/39 zeroth row
            IdbItem item = provider.Items[(int)VirtualItemNumber];
            if (item.Fields[DimensionNameField].ValueString[1] == DimensionNameRowZero(provider))
            {
                provider.Items[(int)VirtualItemNumber].DeleteRecord(1);
            }
        }

        #endregion
        #region Backwards Compatibility

        /// <summary>
        /// References are shifted first, then record 1 is inserted and a new label record gets the
        /// zeroth name, ref item ID 0 and this dimension's type. Example: if AddRecord returns 5,
        /// the label's previous and next pointers and record 1's label reference are all set to 4.
        /// </summary>
        public void BackwardsCompatibilityAddZerothRecord(Iprovider destProvider)
        {
            BackwardsCompatibilityIncrementRecordPointers(destProvider);

            IdbItem item = destProvider.Items[(int) RawItemNumber];
            item.InsertRecord(1);

            IdbItem alphaLabelItem = destProvider.Items[73];
            int secondLastRecord = alphaLabelItem.AddRecord();
            alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(secondLastRecord, BackwardsCompatibility38To39ZerothName);
            alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(secondLastRecord, 0);
            alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(secondLastRecord, (int)AlphaLabelType);
            alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(secondLastRecord, secondLastRecord - 1);
            alphaLabelItem.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(secondLastRecord, secondLastRecord - 1);
            item.Fields[LabelRefField].set_ValueLong(1, secondLastRecord - 1);
        }

        /// <summary>
        /// Adds increment to the reference item ID of each item-73 record with the given label
        /// type; other types are untouched. Example: increment 1 turns reference 3 into 4.
        /// </summary>
        private void BackwardsCompatibilityAdjustAlphaLabelRecordPointers(Iprovider destProvider, dsdbm_alphaLabelType_t alphaLabelType, int increment)
        {
            IdbItem alphaLab = destProvider.Items[73];
            IdbField alphaLabelTypeField = alphaLab.Fields["DSDBM_ALPHA_LABEL_TYPE"];
            IdbField refItemIdField = alphaLab.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"];

            IEnumerable<int> wayAlphaLabels = alphaLab.RecordNumbers.Where(record => alphaLabelTypeField.get_ValueLong(record) == (int)alphaLabelType);

            foreach (int wayAlphaLabel in wayAlphaLabels)
            {
                refItemIdField.set_ValueLong(wayAlphaLabel, refItemIdField.get_ValueLong(wayAlphaLabel) + increment);
            }
        }

        protected void BackwardsCompatibilityIncrementAlphaLabelRecordPointers(Iprovider destProvider, dsdbm_alphaLabelType_t alphaLabelType)
        {
            BackwardsCompatibilityAdjustAlphaLabelRecordPointers(destProvider, alphaLabelType, 1);
        }

        protected void BackwardsCompatibilityIncrement3WayPointers(Iprovider destprovider)
        {
            BackwardsCompatibilityAdjust3WayPointers(destprovider, 1);
        }

        protected void BackwardsCompatibilityIncrement16WayPointers(Iprovider destProvider)
        {
            BackwardsCompatibilityAdjust16WayPointers(destProvider, 1);
        }

        /// <summary>
        /// Targets item-220 records whose 3-way assignment is DISPLAY_RSSI or SWITCH_MODE and whose
        /// settings type is 1. Every entry of each one's switch-value list gets increment, and the
        /// list is written back. Example: with increment 1, [2, 3, 4] becomes [3, 4, 5].
        /// </summary>
        protected void BackwardsCompatibilityAdjust3WayPointers(Iprovider destprovider, int increment)
        {
            IdbItem targetItem = destprovider.Items[220];
            IdbField selectorAssignmentField = targetItem.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"];
            IdbField selectorSettingsTypeField = targetItem.Fields["DSDBM_SELECTOR_SETTINGS_TYPE"];
            var ofInterest = new HashSet<iohp_portable3WayAssignment_t>
                             {
                                    iohp_portable3WayAssignment_t.IOHP_PORTABLE3_DISPLAY_RSSI,
                                    iohp_portable3WayAssignment_t.IOHP_PORTABLE3_SWITCH_MODE
                             };
            IEnumerable<int> rowsToChange = targetItem.RecordNumbers.Where(record => ofInterest.Contains((iohp_portable3WayAssignment_t)selectorAssignmentField.get_ValueLong(record)) && selectorSettingsTypeField.get_ValueLong(record) == 1);

            IdbField selectorSwitchPointers = targetItem.Fields["DSDBM_3WAY_SWITCH_VALUES"];
            foreach (int rowToChange in rowsToChange)
            {
                VLong values = selectorSwitchPointers.get_ValueNumList(rowToChange);
                for (int i = 0; i <= values.Count - 1; i++)
                {
                    values[i] += increment;
                }
                selectorSwitchPointers.set_ValueNumList(rowToChange, values);
            }
        }

        /// <summary>
        /// For each item-220 selector assigned DISPLAY_RSSI, SWITCH_MODE_16_WAY or TWO_LEVEL, the
        /// item-218 16-way pointer records sharing its network ID get increment on pointer 1.
        /// Pointer 2 also changes, but only for TWO_LEVEL. Records are matched by network ID and
        /// record type, not by selector record.
        /// </summary>
        protected void BackwardsCompatibilityAdjust16WayPointers(Iprovider destProvider, int increment)
        {
            IdbItem sixteenWaySelectorPointers = destProvider.Items[218];
            IdbItem sixteenwaySelectors = destProvider.Items[220];

            IdbField selectorAssignmentField = sixteenwaySelectors.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT"];
            IdbField networkIdField = sixteenwaySelectors.Fields["DSDBM_MPT_DMR_NETWORK_ID"];
            IdbField pointer1 = sixteenWaySelectorPointers.Fields["DSDBM_16_WAY_POINTER_1"];
            IdbField pointer2 = sixteenWaySelectorPointers.Fields["DSDBM_16_WAY_POINTER_2"];
            IdbField sixteenWayNetworkId = sixteenWaySelectorPointers.Fields["DSDBM_MPT_DMR_16_WAY_NETWORK_ID"];
            IdbField sixteenWayRecordType = sixteenWaySelectorPointers.Fields["DSDBM_16_WAY_RECORD_TYPE"];

            var ofInterest = new HashSet<iohp_portable16WayAssignment_t>
                             {
                                 iohp_portable16WayAssignment_t.IOHP_PORTABLE_16_DISPLAY_RSSI,
                                 iohp_portable16WayAssignment_t.IOHP_PORTABLE_16_SWITCH_MODE_16_WAY,
                                 iohp_portable16WayAssignment_t.IOHP_PORTABLE_16_TWO_LEVEL
                             };

            IEnumerable<int> selectorsOfInterest = sixteenwaySelectors.RecordNumbers.Where(record => ofInterest.Contains((iohp_portable16WayAssignment_t)selectorAssignmentField.get_ValueLong(record)));

            foreach (int selector in selectorsOfInterest)
            {
                int networkId = networkIdField.get_ValueLong(selector);
                iohp_portable16WayAssignment_t selectorAssigment = (iohp_portable16WayAssignment_t)selectorAssignmentField.get_ValueLong(selector);

                IEnumerable<int> changePointers = sixteenWaySelectorPointers.RecordNumbers.Where(sixteenwayRecord => sixteenWayNetworkId.get_ValueLong(sixteenwayRecord) == networkId && sixteenWayRecordType.get_ValueLong(sixteenwayRecord) == (int)DmrTxDmrTrunkedSelectorPointers.DmrTrunkedMatrixSelectorType.IOHP_MATRIX_SELECTOR_16WAY);

                foreach (int pointer in changePointers)
                {
                    pointer1.set_ValueLong(pointer, pointer1.get_ValueLong(pointer) + increment);
                    if (selectorAssigment == iohp_portable16WayAssignment_t.IOHP_PORTABLE_16_TWO_LEVEL)
                    {
                        pointer2.set_ValueLong(pointer, pointer2.get_ValueLong(pointer) + increment);
                    }
                }
            }
        }
        #endregion

        /// <summary>
        /// Skips the first dimension record, the zeroth row. A record is scannable (flag 0) only if
        /// some push-to-talk assignment in item 171 has the same name and network ID; otherwise the
        /// flag is 1. Example: row X on network 2 with assignments for X only on network 3 gets 1.
        /// </summary>
        public void UpdateNotScannableField(Iprovider provider)
        {
            IdbItem assignmentItem = provider.Items[171];
            IdbItem dimensionItem = provider.Items[(int) RawItemNumber];

            // Filtered once, so each dimension record checks the same push-to-talk list.
            var pttAssignments = assignmentItem.RecordNumbers
                .Where(recordNumber => assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].ValueLong[recordNumber] == (int)MatrixElementType.PushToTalk)
                .ToArray();

            foreach (int recordNumber in dimensionItem.RecordNumbers.Skip(1))
            {
                string dimensionName = dimensionItem.Fields[DimensionNameField].ValueString[recordNumber];
                int networkId = dimensionItem.Fields[IdField].ValueLong[recordNumber];

                int notScannable = 1; 
                if (pttAssignments.Any(assignmentRecordNumber => assignmentItem.Fields[DimensionNameAssignmentField].ValueString[assignmentRecordNumber] == dimensionName
                                            && assignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].ValueLong[assignmentRecordNumber] == networkId))
                {
                    notScannable = 0;
                }
                dimensionItem.Fields[NotScannableField].ValueLong[recordNumber] = notScannable;
            }
        }
    }
}
