/*
 * Keeps three sets of records in step by shared IDs: MDC1200 signalling systems (item 146), ANI
 * lists (item 26) and ANI member lists (item 27), plus the main signalling system records (item
 * 21). Records in items 26 and 27 are matched to an item 146 record by carrying its
 * DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID as their set ID. OnPostRead and OnPreWrite are the two
 * directions of one mapping: before a write, the decode and tone blanking UI values and the list
 * pointers are copied into item 21; after a read, the flags are copied back. Only item 21 records
 * whose SignallingType is 4 take part.
 */
using System.Collections.Generic;
using System.Linq;
using Types;

namespace TxDmr
{
    internal class MDC1200
    {
        /// <summary>
        /// Gives the newest ANI list and ANI member list records the ID of the newest item 146
        /// record, so all three share one set ID.
        /// </summary>
        public void PostAddProcessingMDC1200SignallingSystem(Iprovider provider)
        {
            var mdcAniListItem = provider.Items[146];
            var mdcAniListIDField = mdcAniListItem.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"];
            var aniListItem = provider.Items[26];
            var aniMemberListItem = provider.Items[27];
            // Record counts are used as the numbers of the last records, which holds when records
            // run from 1 to the count; with three item 146 records, the ID is read from record 3.
            var lastRealId = mdcAniListItem.RecordCount;
            var lastRealAniMemberListRecord = aniMemberListItem.RecordCount;
            aniListItem.Fields["DSDBM_MDC_ANI_LIST_SET_ID"].set_ValueLong(lastRealId,
                mdcAniListIDField.get_ValueLong(lastRealId));
            aniMemberListItem.Fields["DSDBM_MDC_ANI_MEMBER_LIST_SET_ID"].set_ValueLong(
                lastRealAniMemberListRecord, mdcAniListIDField.get_ValueLong(lastRealId));
        }

        /// <summary>
        /// Before a write, fills in the raw list ID, list pointer and flag fields of each type 4
        /// signalling system record, using the lists that match its NetworkSignallingID.
        /// </summary>
        public void OnPreWrite(Iprovider provider)
        {
            var aniListsItem = provider.Items[26];
            var signallingSystemItem = provider.Items[21];
            var aniListSetIDField = aniListsItem.Fields["DSDBM_MDC_ANI_LIST_SET_ID"];
            var mdcanilistidField = signallingSystemItem.Fields["NetworkSignallingID"];
            var mdcanilistidpointField = signallingSystemItem.Fields["DSDBM_NETWORK_MDC_ANI_LIST_ID"];
            var canilistidpointField = signallingSystemItem.Fields["DSDBM_NETWORK_MDC_ANI_LIST_POINTER"];
            foreach (int systemRecord in signallingSystemItem.RecordNumbers)
            {
                if (signallingSystemItem.Fields["SignallingType"].get_ValueLong(systemRecord) != 4)
                    continue;
                int mdcAniListId = mdcanilistidField.get_ValueLong(systemRecord);
                mdcanilistidpointField.set_ValueLong(systemRecord, mdcAniListId);
                IEnumerable<int> aniListRecords =
                    from aniListsRecord in aniListsItem.RecordNumbers
                    where aniListSetIDField.get_ValueLong(aniListsRecord) == mdcAniListId
                    select aniListsRecord - 1;

                // First throws InvalidOperationException when no ANI list has this set ID, so
                // every type 4 system needs a matching list before a write.
                int aniListRecord = aniListRecords.First();

                canilistidpointField.set_ValueLong(systemRecord, aniListRecord);

                // The same ID is then looked up in item 146 to find where the UI values for this
                // system are kept.
                var mdcRecordForId = GetMdc1200RecordForId(provider, mdcAniListId);

                CopyMdcDecodeEnabledAndToneBlankingToRaw(provider, mdcRecordForId, systemRecord);
            }
        }

        /// <summary>
        /// Returns the first item 146 record whose system ID equals the given value; later records
        /// with the same ID are never reached, and no match throws.
        /// </summary>
        private int GetMdc1200RecordForId(Iprovider provider, int signallingSystemId)
        {
            var mdcAniListItem = provider.Items[146];
            var mdcAniListIDField = mdcAniListItem.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"];
            IEnumerable<int> aniListRecords =
                from aniListsRecord in mdcAniListItem.RecordNumbers
                where mdcAniListIDField.get_ValueLong(aniListsRecord) == signallingSystemId
                select aniListsRecord;

            return aniListRecords.First();
        }

        /// <summary>
        /// After a read, runs the mapping of OnPreWrite in reverse for the decode and tone blanking
        /// flags, so a read followed by a write returns the same values.
        /// </summary>
        public void OnPostRead(Iprovider provider)
        {
            var signallingSystemItem = provider.Items[21];
            var mdcanilistidField = signallingSystemItem.Fields["NetworkSignallingID"];
            foreach (int systemRecord in signallingSystemItem.RecordNumbers)
            {
                if (signallingSystemItem.Fields["SignallingType"].get_ValueLong(systemRecord) != 4)
                    continue;
                int mdcAniListId = mdcanilistidField.get_ValueLong(systemRecord);
                int mdcRecordForId = GetMdc1200RecordForId(provider, mdcAniListId);

                CopyMdcDecodeEnabledAndToneBlankingToVirtual(provider,mdcRecordForId, systemRecord);
            }
        }

        /// <summary>
        /// Copies the decode enabled and tone blanking values from the UI fields of an item 146
        /// record into the raw fields of an item 21 record;
        /// CopyMdcDecodeEnabledAndToneBlankingToVirtual does the reverse and the two must name the
        /// same field pairs.
        /// </summary>
        public virtual void CopyMdcDecodeEnabledAndToneBlankingToRaw(Iprovider provider, int mdc1200Record, int networkRecord)
        { 
            var mdcAniListItem = provider.Items[146];
            var mainTspItem = provider.Items[21];
            var enabled_Ui = mdcAniListItem.Fields["DSDBM_NETWORK_MDC_DECODE_ENABLED_UI"];
            var networkEnabled = mainTspItem.Fields["DSDBM_NETWORK_MDC_DECODE_ENABLED"];
            networkEnabled.set_ValueLong(networkRecord, enabled_Ui.get_ValueLong(mdc1200Record));

            var toneBlankingEnabledUi = mdcAniListItem.Fields["DSDBM_MDC_TONE_BLANKING_ENABLED_UI"];
            var toneBlankingEnabled = mainTspItem.Fields["DSDBM_MDC_TONE_BLANKING_ENABLED"];
            toneBlankingEnabled.set_ValueLong(networkRecord,
                toneBlankingEnabledUi.get_ValueLong(mdc1200Record));
        }

        private void CopyMdcDecodeEnabledAndToneBlankingToVirtual(Iprovider provider, int mdc1200Record, int networkRecord)
        {
            var mdcAniListItem = provider.Items[146];
            var signallingSystemItem = provider.Items[21];
            var enabled_Ui = mdcAniListItem.Fields["DSDBM_NETWORK_MDC_DECODE_ENABLED_UI"];
            var networkEnabled = signallingSystemItem.Fields["DSDBM_NETWORK_MDC_DECODE_ENABLED"];
            enabled_Ui.set_ValueLong(mdc1200Record, networkEnabled.get_ValueLong(networkRecord));

            var toneBlankingEnabledUi = mdcAniListItem.Fields["DSDBM_MDC_TONE_BLANKING_ENABLED_UI"];
            var toneBlankingEnabled = signallingSystemItem.Fields["DSDBM_MDC_TONE_BLANKING_ENABLED"];
            toneBlankingEnabledUi.set_ValueLong(mdc1200Record, toneBlankingEnabled.get_ValueLong(networkRecord));
        }

        /// <summary>
        /// After a delete, reads the set ID held in record 1 of item 1107 and empties the member
        /// list records, then the list records, that carry that ID.
        /// </summary>
        public void PostDeleteMDC1200SignallingSystem(Itier tier)
        {
            var provider = tier.CurrentProvider;
            var dsdbBlankPointersItem = provider.Items[1107];
            var mdcBlankPointRecord = dsdbBlankPointersItem.Fields["DSDBM_CURRENT_MDC_ANILIST_SET_ID"]
                .get_ValueLong(1);
            var aniListItem = provider.Items[26];
            var aniMemberListItem = provider.Items[27];
            aniMemberListItem.EmptyItemByFilterLong("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID", mdcBlankPointRecord, true);
            aniListItem.EmptyItemByFilterLong("DSDBM_MDC_ANI_LIST_SET_ID", mdcBlankPointRecord, true);
        }
        /// <summary>
        /// Rebuilds both list items from scratch: one ANI list and one member list record per item
        /// 146 record, in that item's record order, each set to that record's ID.
        /// </summary>
        public void RebuildAniListsOnBackwardsCompatability(Iprovider provider)
        {
            var mdcAniListItem = provider.Items[146];
            var mdcAniListIDField = mdcAniListItem.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"];
            var aniListItem = provider.Items[26];
            var aniListSetIDField = aniListItem.Fields["DSDBM_MDC_ANI_LIST_SET_ID"];
            var aniMemberListItem = provider.Items[27];
            var aniMemberListSetIDField = aniMemberListItem.Fields["DSDBM_MDC_ANI_MEMBER_LIST_SET_ID"];
            // Both items are emptied first so that the loop does not add to existing records and
            // leave two entries with the same set ID.
            aniListItem.EmptyItem(true);
            aniMemberListItem.EmptyItem(true);
            foreach (int mdcRecord in mdcAniListItem.RecordNumbers)
            {
                int aniListId = mdcAniListIDField.get_ValueLong(mdcRecord);
                int aniListRecord = aniListItem.AddRecord();
                aniListSetIDField.set_ValueLong(aniListRecord, aniListId);
                int aniMemberlistRecord = aniMemberListItem.AddRecord();
                aniMemberListSetIDField.set_ValueLong(aniMemberlistRecord, aniListId);
            }
        }
    }
}
