/*
 * Static helpers that carry configuration data between two providers, usually an older and a newer
 * layout of the same database, by reading and writing numbered items and named fields record by
 * record, with record numbers starting at 1. Some methods rebuild a destination item from scratch:
 * they empty it, pad it back to its minimum record count and then copy in values from matching
 * source records. The others rewrite individual field values in place, either resetting records to
 * defaults or moving values between renamed fields. No state is shared between methods, so each
 * call stands alone.
 */
using System;
using System.Windows.Forms;
using ComVectorLib1;
using Types;
using System.Linq;

namespace Tiers.T8200
{
    /// <summary>
    /// This module contains common backwards compatibility subroutines.
    /// </summary>
    public static class modCommonBackwardsCompatiblity
    {
        /// <summary>
        /// Regenerates the audible indicator items of the destination from the matching source records.
        /// </summary>
        /// <param name="sourceProvider"></param>
        /// <param name="destProvider"></param>
        public static void RegenDisplayIndicators(Iprovider sourceProvider, Iprovider destProvider)
        {
            // The same item numbers are read from both providers, so the source and destination
            // items are expected to share one layout.
            IdbItem displayIndicatorsToneSetItem = sourceProvider.Items[4];
            IdbItem displayIndicatorsToneSetItemMain = destProvider.Items[4];
            IdbItem displayIndicatorsBlipsItem = sourceProvider.Items[60];
            IdbItem displayIndicatorsBlipsItemMain = destProvider.Items[60];
            // The destination is emptied and then padded with new records up to MinRecords, so it
            // always ends with at least that many records even when the source has fewer.
            displayIndicatorsToneSetItemMain.EmptyItem(true);
            while (displayIndicatorsToneSetItemMain.RecordCount < displayIndicatorsToneSetItemMain.MinRecords)
                displayIndicatorsToneSetItemMain.AddRecord();
            displayIndicatorsBlipsItemMain.EmptyItem(true);
            while (displayIndicatorsBlipsItemMain.RecordCount < displayIndicatorsBlipsItemMain.MinRecords)
                displayIndicatorsBlipsItemMain.AddRecord();
            // Only indicators whose ID is in this list also have their blip record copied from
            // item 60.
            int[] cBlipIDs = new int[] { 22, 23, 25, 32, 26, 24 };
            string[] props = new string[] { "DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID" };
            // The match key is read from the refilled destination record itself. Destination
            // records with no source counterpart keep their new values, and source records with no
            // destination counterpart are dropped.
            for (int i = 1; i <= displayIndicatorsToneSetItemMain.RecordCount; i++)
            {
                int indicatorID = displayIndicatorsToneSetItemMain.Fields["DSDBM_AUDIBLE_INDICATORS_ID"].get_ValueLong(i);
                object[] values = new object[] { displayIndicatorsToneSetItemMain.Fields["DSDBM_AUDIBLE_INDICATORS_TONESET"].get_ValueLong(i), indicatorID };
                // A result of 0 is treated as no match, so matched record numbers start at 1.
                int sourceRecNum = displayIndicatorsToneSetItem.FindMatch(props, values, MatchType.ExactMatch);
                if (sourceRecNum != 0)
                {
                    displayIndicatorsToneSetItemMain.Fields["EnabledFlag"].set_ValueLong(i, displayIndicatorsToneSetItem.Fields["EnabledFlag"].get_ValueLong(sourceRecNum));
                    // ProgIndex must be copied before the blip step below reads it back. After
                    // this copy the destination index equals the source index.
                    displayIndicatorsToneSetItemMain.Fields["ProgIndex"].set_ValueLong(i, displayIndicatorsToneSetItem.Fields["ProgIndex"].get_ValueLong(sourceRecNum));
                    displayIndicatorsToneSetItemMain.Fields["DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES"].set_ValueLong(i, displayIndicatorsToneSetItem.Fields["DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES"].get_ValueLong(sourceRecNum));
                    if (cBlipIDs.Contains(indicatorID))
                    {
                        int sourceCadRecNum = displayIndicatorsToneSetItem.Fields["ProgIndex"].get_ValueLong(sourceRecNum);
                        int mainCadRecNum = displayIndicatorsToneSetItemMain.Fields["ProgIndex"].get_ValueLong(i);
                        // The blip record number is ProgIndex plus one, so a ProgIndex of 3 copies
                        // blip record 4 of the source into blip record 4 of the destination.
                        displayIndicatorsBlipsItem.CopyRecordToItem(sourceCadRecNum + 1, displayIndicatorsBlipsItemMain, mainCadRecNum + 1);
                    }
                }
            }
        }

        /// <summary>
        /// Resets certain string tables which were not being backwards compatible
        /// </summary>
        /// <param name="destProvider"></param>
        /// <param name="itemNumbes"></param>
        public static void RegenStringTables(Iprovider destProvider, int[] itemNumbes)
        {
            IdbPartition headPartition = destProvider.HeadPartition;
            // Without a head partition nothing is cleared. An empty item list also leaves the
            // provider unchanged.
            if (headPartition != null)
            {
                foreach (int itemNum in itemNumbes)
                {
                    headPartition.ClearItemValues(itemNum, false);
                    IdbItem item = headPartition.Items[itemNum];
                    // Clearing can leave fewer than MinRecords records, so records are added until
                    // the minimum is met again.
                    while (item.RecordCount < item.MinRecords)
                    {
                        item.AddRecord();
                    }
                }
            }
        }
    
        public static void RemovePublicAddressFromKeySettings(Iprovider objProvider)
        {
            int[] regnRecNums = null;
            IdbItem keySettingsItem = objProvider.Items[12];
            // FindMatchesLong fills the array only when it returns true, so the loop runs only
            // when at least one record holds 5. Each of those records is then set to 0.
            if (keySettingsItem.Fields["DSDBM_FN_PROXY_ACTION_TYPE"].FindMatchesLong(5, ref regnRecNums))
            {
                for (int regnRow = 0; (regnRow <= (regnRecNums.Length - 1)); regnRow++)
                {
                    keySettingsItem.Fields["DSDBM_FN_PROXY_ACTION_TYPE"].set_ValueLong(regnRecNums[regnRow], 0);
                }
            }
        }

        public static void RemovePublicAddressFromProgIO(Iprovider objProvider)
        {
            int[] regnRecNums = null;
            IdbItem progIOItem = objProvider.Items[56];
            if (progIOItem.Fields["DigitalIOOutputAction"].FindMatchesLong(23, ref regnRecNums))
            {
                string[] readBackProps = new string[] { "DigitalIOOutputAction", "DigitalIOOutputPinID", "DigitalIOOutputSignalType" };
                for (int regnRow = 0; (regnRow <= (regnRecNums.Length - 1)); regnRow++)
                {
                    // The pin ID is read before the reset loop below, which also restores
                    // DigitalIOOutputPinID to its default. The matching input record is then found
                    // by the old pin.
                    int affectedPinID = progIOItem.Fields["DigitalIOOutputPinID"].get_ValueLong(regnRecNums[regnRow]);
                    int regnCol = 0;
                    while ((regnCol <= (readBackProps.Length - 1)))
                    {
                        IdbField readBackField = progIOItem.Fields[readBackProps[regnCol]];
                        // Each of these three fields gets its per-record default back, converted
                        // to an int.
                        readBackField.set_ValueLong(regnRecNums[regnRow], Convert.ToInt32(readBackField.get_DefaultRecordValue(regnRecNums[regnRow])));
                        regnCol += 1;
                    }
                    IdbField readBackField2 = progIOItem.Fields["DigitalIOOutputLabel"];
                    readBackField2.set_ValueString(regnRecNums[regnRow], readBackField2.get_DefaultRecordValue(regnRecNums[regnRow]));

                    IdbItem progIOItem2 = objProvider.Items[55];
                    string[] readBackProps2 = new string[] { "DigitalIOInputDirection", "DigitalIOInputActiveState", "DigitalIOInputDebounceTime", "DSDBM_MPT_GPIO_OP_MODE" };
                    int affectedRecordNum;
                    // The input record in item 55 that shares the output's pin ID is found here.
                    // Its direction, active state, debounce time, operating mode and label are
                    // then restored to defaults.
                    affectedRecordNum = progIOItem2.FindRecNumOfId("DigitalIOInputPinID", affectedPinID, (CVOptBase)1);
                    regnCol = 0;
                    while ((regnCol <= (readBackProps2.Length - 1)))
                    {
                        IdbField readBackField = progIOItem2.Fields[readBackProps2[regnCol]];
                        readBackField.set_ValueLong(affectedRecordNum, Convert.ToInt32(readBackField.get_DefaultRecordValue(affectedRecordNum)));
                        regnCol += 1;
                    }
                    IdbField readBackField3 = progIOItem2.Fields["DigitalIOInputLabel"];
                    readBackField3.set_ValueString(affectedRecordNum, readBackField3.get_DefaultRecordValue(affectedRecordNum));

                }
            }
        }

        public static void Copy16WaySelectorFieldsOldToNew(Iprovider oldProvider, Iprovider newProvider)
        {
            // Only the old provider is checked for item 218, so an old layout without it makes the
            // call a no-op.
            if(!oldProvider.Items.Exists(218))
            {
                return;
            }
            IdbItem item16WayOld = oldProvider.Items[218];
            IdbItem item16WayNew = newProvider.Items[218];

            // Only records present in both items are copied. For example, with 10 old and 16 new
            // records, only records 1 to 10 are written and new records 11 to 16 keep their
            // values.
            for (int recNum = 1,
                loopTo = Math.Min(item16WayOld.RecordCount, item16WayNew.RecordCount); recNum <= loopTo; recNum++)
            {
                // CIZ number maps to POINTER_1 and zone label reference maps to POINTER_2. The
                // reverse method uses the same pairing.
                item16WayNew.Fields["DSDBM_16_WAY_POINTER_1"].set_ValueLong(recNum, item16WayOld.Fields["DSDBM_16_WAY_CIZ_NUMBER"].get_ValueLong(recNum));
                item16WayNew.Fields["DSDBM_16_WAY_POINTER_2"].set_ValueLong(recNum, item16WayOld.Fields["DSDBM_16_WAY_ZONE_LABEL_REF"].get_ValueLong(recNum));
            }
        }

        public static void Copy16WaySelectorFieldsNewToOld(Iprovider newProvider, Iprovider oldProvider)
        {
            if (!oldProvider.Items.Exists(218))
            {
                return;
            }
            IdbItem item16WayOld = oldProvider.Items[218];
            IdbItem item16WayNew = newProvider.Items[218];

            // The range is the smaller record count, as in the old-to-new copy.
            for (int recNum = 1,
                loopTo = Math.Min(item16WayOld.RecordCount, item16WayNew.RecordCount); recNum <= loopTo; recNum++)
            {
                item16WayOld.Fields["DSDBM_16_WAY_CIZ_NUMBER"].set_ValueLong(recNum, item16WayNew.Fields["DSDBM_16_WAY_POINTER_1"].get_ValueLong(recNum));
                item16WayOld.Fields["DSDBM_16_WAY_ZONE_LABEL_REF"].set_ValueLong(recNum, item16WayNew.Fields["DSDBM_16_WAY_POINTER_2"].get_ValueLong(recNum));
            }

        }

        public static void AccommodateBirdieKillerFieldRenaming(Iprovider sourceProvider, Iprovider destinationProvider)
        {
            // The loop bound is the source field's record count. The destination field is written
            // at the same record numbers, so its values carry over position by position under the
            // new field name.
            for (int i = 1; i <= sourceProvider.get_Field("IsUserDefined_t9k").RecordCount; i++)
            {
                destinationProvider.get_Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").set_ValueLong(i, sourceProvider.get_Field("IsUserDefined_t9k").get_ValueLong(i));
            }
        }

        public static void ReverseBirdieKillerFieldRenaming(Iprovider sourceProvider, Iprovider destinationProvider)
        {
            // This is the reverse of the renaming above: each birdie channel value is written back
            // into IsUserDefined_t9k at the same record number.
            for (int i = 1; i <= sourceProvider.get_Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").RecordCount; i++)
            {
                destinationProvider.get_Field("IsUserDefined_t9k").set_ValueLong(i, sourceProvider.get_Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").get_ValueLong(i));
            }
        }
    }
}
