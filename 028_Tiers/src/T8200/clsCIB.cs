using ComVectorLib1;
using Microsoft.VisualBasic;
using System;
using System.Runtime.CompilerServices;
using Garteno.DataSchema;
using Types;
using XpaCore;
using XpaCore.CommonTier;

namespace Tiers.T8200
{
    /// <summary>
    /// Provides a Conventional Info Bank index (CIB)
    /// </summary>
    public class clsCIB
    {
        #region Public Methods

        /// <summary>
        /// Finds the record that contains the given channel number and zone id in the CIB table.
        /// </summary>
        /// <param name="objTier">Current Tier object.</param>
        /// <param name="lngZoneId">Zone id to locate channel within.</param>
        /// <param name="lngChannelNumber">Channel number to locate.</param>
        /// <param name="eBase">Whether to return 0 based record number (ie, the record id) or not (the actual record number).</param>
        /// <returns>Channel record number</returns>
        public int FindCibRec(Itier objTier, int lngZoneId, int lngChannelNumber, CVOptBase eBase = CVOptBase.optBaseOne)
        {
            // Thin wrapper that resolves the provider from the tier.
            return this.FindCibRecord(objTier.CurrentProvider, lngZoneId, lngChannelNumber, eBase);
        }

        /// <summary>
        /// Finds the record that contains the given channel number and zone id in the CIB table.
        /// </summary>
        /// <param name="provider">Provider (Radio instance).</param>
        /// <param name="lngZoneId">Zone id to locate channel within.</param>
        /// <param name="lngChannelNumber">Channel number to locate.</param>
        /// <param name="eBase">Whether to return 0 based record number (ie, the record id) or not (the actual record number).</param>
        /// <returns>Channel record number</returns>
        public int FindCibRecord(Iprovider provider, int lngZoneId, int lngChannelNumber, CVOptBase eBase = CVOptBase.optBaseOne)
        {
            int recNumb = 0;
            if (FindRecord(provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CONVENTIONAL_INFO_BANK], lngZoneId, lngChannelNumber, ref recNumb))
            {
                if (eBase == CVOptBase.optBaseZero)
                {
                    // CVOptValue0 turns the 1-based record number into a 0-based id; the -1 "not
                    // found" value is returned unchanged for both bases.
                    recNumb -= 1;
                }
                return recNumb;
            }

            // channel record not found.
            return -1;
        }

        /// <summary>
        /// Adds a record to the CIB table if it is not already there.
        /// </summary>
        /// <param name="objTier">Current Tier object.</param>
        /// <param name="lngZoneId">Zone id that contains the channel.</param>
        /// <param name="lngChannelId">Channel Id the zone id/channel number are associated with.</param>
        /// <param name="lngChannelNumber">Channel number of the channel to add record for.</param>
        /// <param name="addingFirstZone">True in the case that the first Zone is being added otherwise its False (Default value)</param>
        /// <returns></returns>
        public bool AddCibRecord(Itier objTier, int lngZoneId, int lngChannelId, int lngChannelNumber, bool addingFirstZone = false)
        {
            int posNr = 0;

            var prov = objTier.CurrentProvider;

            var objCIB = prov.Items[(int)dsdbm_items_main.DSDBM_ITEM_CONVENTIONAL_INFO_BANK];
            if (!FindRecord(objCIB, lngZoneId, lngChannelNumber, ref posNr))
            {
                // posNr 0 means no insert position was found, as when the table is empty, so the
                // record is appended instead.
                if (posNr != 0)
                {
                    // Inserting at posNr keeps the table sorted by zone and then channel number,
                    // which FindRecord's binary search depends on.
                    objCIB.InsertRecord(posNr);
                }
                else
                {
                    posNr = objCIB.AddRecord();
                }
                // Fields are written at posNr, which after an append holds the record number
                // returned by AddRecord.
                objCIB.Fields["DSDBM_CIB_ZONE_ID"].set_ValueLong(posNr, lngZoneId);
                objCIB.Fields["CibChannelID"].set_ValueLong(posNr, lngChannelId);
                objCIB.Fields["DSDBM_CIB_CHANNEL_NUMBER"].set_ValueLong(posNr, lngChannelNumber);
            }
            // Always returns true, including when the pair already existed and nothing was
            // written.
            return true;
        }

        /// <summary>
        /// Removes a channel's entry in the CIB by deleting the record.
        /// </summary>
        /// <param name="objTier">Current Tier object.</param>
        /// <param name="lngZoneId">Zone id that contains the channel.</param>
        /// <param name="lngChannelNumber">Channel number of the channel to remove record for.</param>
        public bool RemoveChannelRecord(Itier objTier, int lngZoneId, int lngChannelNumber)
        {
            int posNr = 0;
            IdbItem objCIB = objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CONVENTIONAL_INFO_BANK];
            // Removing a pair that is not present does nothing and still returns true.
            if (FindRecord(objCIB, lngZoneId, lngChannelNumber, ref posNr))
            {
                objCIB.DeleteRecord(posNr);
            }
            return true;
        }

        /// <summary>
        /// Removes all channel records in the CIB for a given zone by deleting the records.
        /// </summary>
        /// <param name="objTier">Current Tier object.</param>
        /// <param name="lngZoneId">Zone for which records should be removed.</param>
        public bool RemoveZoneRecords(Itier objTier, int lngZoneId)
        {
            IdbItem objCIB = objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CONVENTIONAL_INFO_BANK];
            // Walks backwards so that deleting a record does not shift the records still to be
            // visited.
            for (int i = objCIB.RecordCount; i >= 1; i += -1)
            {
                int rZone = objCIB.Fields["DSDBM_CIB_ZONE_ID"].get_ValueLong(i);
                if (rZone == lngZoneId)
                {
                    objCIB.DeleteRecord(i);
                }
                else if (rZone < lngZoneId)
                {
                    // Because records are sorted by zone, a lower zone id means no more records
                    // for this zone can come before it.
                    break;
                }
            }
            return true;
        }

        /// <summary>
        /// Updates a record for zone/channel number pair with a new channel number.
        /// </summary>
        /// <param name="objTier">Current Tier Object</param>
        /// <param name="lngZoneId">Zone id containing the channel number to update.</param>
        /// <param name="lngOldChannelNumber">Previous channel number.</param>
        /// <param name="lngNewChannelNumber">New channel number.</param>
        /// <remarks>
        /// This method is only called by the channel tier when a channel number
        /// is changed. In this case, since the CIB can't simply be updated, the
        /// previous record is deleted and the new one inserted in it's place.
        /// This doesn't happen often, so is not performance intensive (the only
        /// slow point is using InsertRecord since it inserts and deletes).
        /// </remarks>
        public bool UpdateCibRecord(Itier objTier, int lngZoneId, int lngOldChannelNumber, int lngNewChannelNumber)
        {
            IdbItem objCIB = objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CONVENTIONAL_INFO_BANK];
            int posNr = 0;
            int lngChannelId = 0;

            if (FindRecord(objCIB, lngZoneId, lngOldChannelNumber, ref posNr))
            {
                lngChannelId = objCIB.Fields["CibChannelID"].get_ValueLong(posNr);
                // The old record is deleted before searching again, so the insert position is
                // computed on the table without it.
                objCIB.DeleteRecord(posNr);
                // If the new channel number already exists in the zone, the old record is dropped
                // and nothing replaces it.
                if (!FindRecord(objCIB, lngZoneId, lngNewChannelNumber, ref posNr))
                {
                    objCIB.InsertRecord(posNr);
                    objCIB.Fields["DSDBM_CIB_ZONE_ID"].set_ValueLong(posNr, lngZoneId);
                    objCIB.Fields["CibChannelID"].set_ValueLong(posNr, lngChannelId);
                    objCIB.Fields["DSDBM_CIB_CHANNEL_NUMBER"].set_ValueLong(posNr, lngNewChannelNumber);
                }
            }
            return true;
        }

        /// <summary>
        /// Builds a CIB table dynamically from the channel list.
        /// </summary>
        /// <param name="objTier">Current Tier object.</param>
        /// <remarks>
        /// This routine is called anytime the CIB on a radio is empty for any reason.
        /// It is only called in circumstances where the CIB should be empty (no CPS file loaded, no read in progress, no ICW file loaded, etc.)
        /// This method must create the CIB in channel tracker order.
        /// </remarks>
        public bool BuildCIB(Itier objTier)
        {
            IdbItem objCIB = default(IdbItem);
            IdbItem objTable = default(IdbItem);
            int i = 0;
            int iLoop = 0;

            var prov = objTier.CurrentProvider;
            objCIB = prov.Items[(int)dsdbm_items_main.DSDBM_ITEM_CONVENTIONAL_INFO_BANK];
            // An existing CIB is never rebuilt; clearing it first is the only way to force a
            // rebuild.
            if (objCIB.RecordCount != 0)
            {
                // If the CIB already has data, don't need to build it
                return true;
            }
            // The channel table is indexed first and then the CIB channel table; pairs already
            // added by the first are skipped by AddCibRecord.
            int[] iSequenceIndex = new int[] { (int)dsdbm_items_main.DSDBM_ITEM_CHANNEL, (int)dsdbm_items_main.DSDBM_ITEM_CIB_CHANNEL };

            // Speed enhancement: add CIB records in the order of the channel ID tracker... if the CVectors are stored in 16-bit ranges,
            // then the system will perform more efficiently when adding records that are close in value. AddCibRecord() has an
            // inline FindRecords call in it, which is a binary search that agrees with the cib table structure, so will avoid the
            // majority of the time required for most searches when building the table.
            for (i = 0; i <= (iSequenceIndex.Length - 1); i++)
            {
                objTable = prov.Items[iSequenceIndex[i]];
                for (iLoop = 1; iLoop <= objTable.RecordCount; iLoop++)
                {
                    // Reaching into AddCibRecord repeats the provider and item lookup and a binary
                    // search for every source record.
                    this.AddCibRecord(objTier, objTable.Fields["ZoneID"].get_ValueLong(iLoop), objTable.Fields["ChannelIDTracker"].get_ValueLong(iLoop), objTable.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(iLoop));
                }
            }
            return true;
        }

        /// <summary>
        /// Attempts to locate a zone/channel in the CIB. If found, pos is set to the
        /// zone/channel record (1-based). Otherwise, pos is set to the location where the zone channel
        /// match should be.
        /// </summary>
        /// <param name="objCib">Conventional Info Bank Item.</param>
        /// <param name="lngZoneId">Zone id.</param>
        /// <param name="lngChannelNumber">Channel number to locate.</param>
        /// <remarks>
        /// The CIB is optimized for speed by sorting the data in the table by zone, channel.
        /// This also means that the channels in each zone are stored sequentially, which optimizes for
        /// scenarios where it is desired to display all channels in a given zone.
        /// Channel numbers are also sorted ascending, so any/all seek functions may use a binary search
        /// instead, since binary search is about the fastest most commonly used O(log n) search algorithm.
        /// Refer to source of http://en.wikipedia.org/wiki/Binary_search
        /// </remarks>
        public bool FindRecord(IdbItem objCib, int lngZoneId, int lngChannelNumber, ref int lngPos)
        {
            bool blnFoundRecord = false;
            int lngMin = 1;
            int lngMax = 0;
            int lngSearch = 0;
            int lngTest = 0;
            int lngRecordId = 0;
            IdbField zoneFld = null;
            IdbField channelFld = null;

            lngMax = objCib.RecordCount;
            zoneFld = objCib.Fields["DSDBM_CIB_ZONE_ID"];
            channelFld = objCib.Fields["DSDBM_CIB_CHANNEL_NUMBER"];

            // Bounds check - if no records in the CIB, it is by definition not in the list.
            if (lngMax == 0)
            {
                return false;
            }

            // Bounds check - if 1 record only, perform one test and return.
            if (lngMin == lngMax)
            {
                lngSearch = lngMin;
                lngTest = zoneFld.get_ValueLong(lngMin);
                lngRecordId = channelFld.get_ValueLong(lngMin);
                blnFoundRecord = TestSingleRecord(lngZoneId, lngChannelNumber, lngTest, lngRecordId, lngSearch, ref lngPos);
            }
            else
            {
                // Binary search
                do
                {
                    // Midpoint rounded down, e.g. min 3 and max 6 gives 4; IsHit then narrows the
                    // range around it.
                    lngSearch = Convert.ToInt32(Conversion.Fix((lngMin + lngMax) / 2));
                    lngTest = zoneFld.get_ValueLong(lngSearch);

                    // The channel number is compared only when the zone matches; a zone miss has
                    // already moved lngMin or lngMax.
                    if (IsHit(lngZoneId, lngTest, lngSearch, ref lngMin, ref lngMax))
                    {
                        lngTest = channelFld.get_ValueLong(lngSearch);
                        if (IsHit(lngChannelNumber, lngTest, lngSearch, ref lngMin, ref lngMax))
                        {
                            // On an exact zone and channel match the loop ends early, and the
                            // check below confirms it.
                            break; // nice break from this binary search to handle the inner match as well as no match.
                        }
                    }
                    if (lngMin == lngMax)
                    {
                        // Once the range has collapsed to one record, that record is the final
                        // candidate tested below.
                        lngSearch = lngMin;
                    }
                } while (lngMin != lngMax);

                // Final test on the candidate; on a miss, lngPos is set to the insert position
                // next to it.
                if (lngZoneId == zoneFld.get_ValueLong(lngSearch) && lngChannelNumber == channelFld.get_ValueLong(lngSearch))
                {
                    lngPos = lngSearch;
                    blnFoundRecord = true;
                }
                else
                {
                    TestSingleRecord(lngZoneId, lngChannelNumber, zoneFld.get_ValueLong(lngSearch), channelFld.get_ValueLong(lngSearch), lngSearch, ref lngPos);
                }
            }
            return blnFoundRecord;
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Determines if a channel number matches another.
        /// </summary>
        /// <param name="lngVal">Value being searched for.</param>
        /// <param name="lngTest">Value being tested.</param>
        /// <param name="lngSearch">Position in search being tested.</param>
        /// <param name="lngMin">Current sub-array starting position.</param>
        /// <param name="lngMax">Current sub-array ending position.</param>
        private bool IsHit(int lngVal, int lngTest, int lngSearch, ref int lngMin, ref int lngMax)
        {
            // When the midpoint is already lngMin, stepping by one keeps the search moving; e.g.
            // min 4, max 5 gives midpoint 4, and min becomes 5.
            if (lngTest < lngVal)
            {
                // new minimum
                if (lngSearch == lngMin)
                {
                    lngMin += 1;
                }
                else
                {
                    lngMin = lngSearch;
                }
            }
            else if (lngTest == lngVal)
            {
                // it's a hit
                return true;
            }
            else if (lngTest > lngVal)
            {
                // new maximum
                lngMax = lngSearch;
            }
            return false;
        }

        /// <summary>
        /// Handles the bounds check case where there is 1 one record only. Performs all tests necessary and returns true if it has been matched, false otherwise.
        /// </summary>
        /// <param name="lngZoneId"></param>
        /// <param name="lngChannelNumber"></param>
        /// <param name="lngTestZone"></param>
        /// <param name="lngTestChannel"></param>
        /// <param name="lngSearch"></param>
        /// <param name="lngPos"></param>
        /// <returns></returns>
        private bool TestSingleRecord(int lngZoneId, int lngChannelNumber, int lngTestZone, int lngTestChannel, int lngSearch, ref int lngPos)
        {
            // The throwaway bounds let IsHit be used for a plain comparison without touching the
            // caller's search range.
            int lngMinTemp = 1;
            int lngMaxTemp = 1;

            if (IsHit(lngZoneId, lngTestZone, lngSearch, ref lngMinTemp, ref lngMaxTemp))
            {
                int lngMinChan = 1;
                int lngMaxChan = 1;
                if (IsHit(lngChannelNumber, lngTestChannel, lngSearch, ref lngMinChan, ref lngMaxChan))
                {
                    lngPos = lngSearch;
                    return true;
                }
                else
                {
                    lngPos = SetInsertPos(lngZoneId, lngChannelNumber, lngTestZone, lngTestChannel, lngSearch);
                }
            }
            else
            {
                lngPos = SetInsertPos(lngZoneId, lngChannelNumber, lngTestZone, lngTestChannel, lngSearch);
            }
            return false;
        }

        private int SetInsertPos(int lngZoneId, int lngChannelNumber, int lngTestZone, int lngTestChannel, int lngRow)
        {
            // Compares by zone first, then by channel number: the new pair goes before a larger
            // test record and after a smaller one.
            if (lngZoneId < lngTestZone)
            {
                return lngRow;
            }
            else if (lngZoneId > lngTestZone)
            {
                return lngRow + 1;
            }
            else if (lngZoneId == lngTestZone && lngChannelNumber < lngTestChannel)
            {
                return lngRow;
            }
            else if (lngZoneId == lngTestZone && lngChannelNumber > lngTestChannel)
            {
                return lngRow + 1;
            }
            // 0 is returned only for an exact match, which callers reach only after an exact
            // comparison has already failed.
            return 0;
        }
        #endregion
    }
}
