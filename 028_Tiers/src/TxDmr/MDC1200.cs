/*
 * Keeps the MDC1200 signalling data in step across four provider items: the item 146 view, the ANI
 * list sets (item 26), the ANI member lists (item 27) and the network signalling records (item
 * 21). OnPostRead copies the decode-enabled and tone-blanking flags from each type 4 network
 * signalling record into the matching item 146 record. OnPreWrite copies them back and also stores
 * each record's ANI list id and a zero-based pointer to its list set. The add, delete and rebuild
 * methods keep the set ids in items 26 and 27 tied to signalling system ids. TxDmrComboItems fills
 * combo lists by dispatching on a field's mapping id.
 */
using System.Collections.Generic;
using System.Linq;
using Garteno.CalibrationParametersReader.IDB;
using VectorComLib;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using Types;

namespace Tiers.TxDmr
{
    /// <summary>
    /// Holds no state; every method reads and writes provider items directly, so the same instance
    /// serves any provider passed in.
    /// </summary>
    class MDC1200
    {
        /********************************************************************/
        /******************** FPP and Calibration Support *******************/
        /********************************************************************/

        #region Trigger Functions - Actively Called From Widget Controls and UiProperties

        public void PostAddProcessingMDC1200SignallingSystem(Iprovider provider)
        {
            IdbItem itemMDC1200 = provider.Items[146];     // Named view do not get confused with the signalling system item.
            IdbField mdc1200SystemId = itemMDC1200.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"];

            IdbItem itemANI = provider.Items[26];
            IdbItem itemMemberANI = provider.Items[27];

            // RecordCount is used as a record number, so this reads the last record of item 146,
            // which is expected to be the one just added; with 3 records it reads record 3.
            int aniRecord = itemMDC1200.RecordCount;
            int membersRecord = itemMemberANI.RecordCount;

            // The ANI list set record is addressed by item 146's count, not item 26's own count,
            // so the two items are expected to hold the same number of records, as
            // RebuildAniListsOnBackwardsCompatibility leaves them.
            itemANI.Fields["DSDBM_MDC_ANI_LIST_SET_ID"].set_ValueLong(aniRecord, mdc1200SystemId.get_ValueLong(aniRecord));
            // The member list record is the last one in item 27, but it is tagged with the system
            // id read from item 146's last record.
            itemMemberANI.Fields["DSDBM_MDC_ANI_MEMBER_LIST_SET_ID"].set_ValueLong(membersRecord, mdc1200SystemId.get_ValueLong(aniRecord));


        }

        public void OnPreWrite(Iprovider provider)
        {
            IdbItem aniListsSetsItem = provider.Items[26];
            IdbItem networkSigItem = provider.Items[21];
            IdbField aniListSetIDField = aniListsSetsItem.Fields["DSDBM_MDC_ANI_LIST_SET_ID"];
            IdbField networkSigMDCId = networkSigItem.Fields["NetworkSignallingID"];
            IdbField networkSigRawMDCAniListsId = networkSigItem.Fields["DSDBM_NETWORK_MDC_ANI_LIST_ID"];                  // Raw convert from MDC ANI List Id
            IdbField networkSigRawMDCAniListsPointer = networkSigItem.Fields["DSDBM_NETWORK_MDC_ANI_LIST_POINTER"];             // Raw convert from MDC ANI List Pointer

            foreach (int networkSigRecordNumber in networkSigItem.RecordNumbers)
            {
                // Find the MDC1200 style signalling systems
                if (networkSigItem.Fields["SignallingType"].get_ValueLong(networkSigRecordNumber) == 4)
                {
                    // For these records the network signalling id also serves as the ANI list set
                    // id.
                    int mdcAniListId = networkSigMDCId.get_ValueLong(networkSigRecordNumber);

                    networkSigRawMDCAniListsId.set_ValueLong(networkSigRecordNumber, mdcAniListId);

                    // Parse the ANI Lists in ascending order to finding the first matching mdc signalling system id
                    var parser = from aniListsRecord in aniListsSetsItem.RecordNumbers where (aniListSetIDField.get_ValueLong(aniListsRecord) == mdcAniListId) select aniListsRecord - 1;

                    // First throws InvalidOperationException when no ANI list set carries this id,
                    // leaving the raw id already written and the pointer unchanged.
                    int aniListsPointer = parser.First();

                    networkSigRawMDCAniListsPointer.set_ValueLong(networkSigRecordNumber, aniListsPointer);

                    // This lookup also throws if item 146 has no record with the id.
                    int dummyMdc1200Record = GetMdc1200RecordForId(provider, mdcAniListId);

                    // Runs after the pointer is stored, so the UI flags in item 146 overwrite the
                    // raw flags for every type 4 record on each write.
                    CopyMdcDecodeEnabledAndToneBlankingToRaw(provider, dummyMdc1200Record, networkSigRecordNumber);
                }
            }
        }

        /// <summary>
        /// Returns the first mdc1200 signalling system record whose id matches
        /// the signallingSystemId that was provided.
        /// </summary>
        private int GetMdc1200RecordForId(Iprovider provider, int signallingSystemId)
        {
            IdbItem itemMDC1200 = provider.Items[146];     // Named view do not get confused with the signalling system item.
            IdbField mdc1200SystemId = itemMDC1200.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"];

            // Unlike the pointer in OnPreWrite, the record number is returned unchanged, with no
            // subtraction.
            var parser = from aniListsRecord in itemMDC1200.RecordNumbers where (mdc1200SystemId.get_ValueLong(aniListsRecord) == signallingSystemId) select aniListsRecord;

            // Throws InvalidOperationException if no record matches; callers do not catch it.
            return parser.First();
        }
        
        /// <summary>
        /// This is the reverse of OnPreWrite, but it only moves the two flags into item 146; the
        /// raw ANI list id and pointer are left as read.
        /// </summary>
        public void OnPostRead(Iprovider provider)
        {
            IdbItem networkSigItem = provider.Items[21];
            IdbField networkSigMDCId = networkSigItem.Fields["NetworkSignallingID"];

            foreach (int networkSigRecordNumber in networkSigItem.RecordNumbers)
            {
                // Find the MDC1200 style signalling systems
                if (networkSigItem.Fields["SignallingType"].get_ValueLong(networkSigRecordNumber) == 4)
                {
                    int mdcAniListId = networkSigMDCId.get_ValueLong(networkSigRecordNumber);                   // in signalling system list this is the id to the ANI list in the mdc list
                    int dummyMdc1200Record = GetMdc1200RecordForId(provider, mdcAniListId);                     // Find the corresponding mdc1200

                    CopyMdcDecodeEnabledAndToneBlankingToVirtual(provider, dummyMdc1200Record, networkSigRecordNumber); // Copy the NetworkMdcDecodeEnabled 
                }
            }
        }

        /// <summary>
        /// Copies the two flags from an item 146 record into a network signalling record, value for
        /// value with no conversion. Because it is virtual, a subclass can change what OnPreWrite
        /// writes.
        /// </summary>
        virtual public void CopyMdcDecodeEnabledAndToneBlankingToRaw(Iprovider provider, int mdc1200Record, int networkRecord)
        {
            IdbItem rawMdc1200Items = provider.Items[146];     // Named view do not get confused with the signalling system item.
            IdbItem rawSigSystemItem = provider.Items[21];
            IdbField mdcDecodeField = rawMdc1200Items.Fields["DSDBM_NETWORK_MDC_DECODE_ENABLED_UI"];
            IdbField networkSigMDCDecodeEnabledField = rawSigSystemItem.Fields["DSDBM_NETWORK_MDC_DECODE_ENABLED"];

            networkSigMDCDecodeEnabledField.set_ValueLong(networkRecord, mdcDecodeField.get_ValueLong(mdc1200Record));

            IdbField toneBlankingEnabledUiField = rawMdc1200Items.Fields["DSDBM_MDC_TONE_BLANKING_ENABLED_UI"];
            IdbField toneBlankingEnabledfield = rawSigSystemItem.Fields["DSDBM_MDC_TONE_BLANKING_ENABLED"];

            toneBlankingEnabledfield.set_ValueLong(networkRecord, toneBlankingEnabledUiField.get_ValueLong(mdc1200Record));
        }

        /// <summary>
        /// Does the opposite of CopyMdcDecodeEnabledAndToneBlankingToRaw, filling the item 146
        /// fields from the network signalling record.
        /// </summary>
        private void CopyMdcDecodeEnabledAndToneBlankingToVirtual(Iprovider provider, int mdc1200Record, int networkRecord)
        {
            IdbItem rawMdc1200Items = provider.Items[146];     // Named view do not get confused with the signalling system item.
            IdbItem rawSigSystemItem = provider.Items[21];
            IdbField mdcDecodeField = rawMdc1200Items.Fields["DSDBM_NETWORK_MDC_DECODE_ENABLED_UI"];
            IdbField networkSigMDCDecodeEnabledField = rawSigSystemItem.Fields["DSDBM_NETWORK_MDC_DECODE_ENABLED"];

            mdcDecodeField.set_ValueLong(mdc1200Record, networkSigMDCDecodeEnabledField.get_ValueLong(networkRecord));

            IdbField toneBlankingEnabledUiField = rawMdc1200Items.Fields["DSDBM_MDC_TONE_BLANKING_ENABLED_UI"];
            IdbField toneBlankingEnabledfield = rawSigSystemItem.Fields["DSDBM_MDC_TONE_BLANKING_ENABLED"];

            toneBlankingEnabledUiField.set_ValueLong(mdc1200Record, toneBlankingEnabledfield.get_ValueLong(networkRecord));
        }

        #endregion
        #region Trigger Functions - Called From Select Dialogs Directly
        /// <summary>
        /// Uses the set id currently held by item 1107 to empty every ANI member list and ANI list
        /// set record with that id.
        /// </summary>
        public void PostDeleteMDC1200SignallingSystem(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;

            IdbItem itemModifyMdcAniListWizard = provider.Items[1107];     
            IdbField modifyMdcSystemField = itemModifyMdcAniListWizard.Fields["DSDBM_CURRENT_MDC_ANILIST_SET_ID"];
            
            // Item 1107 is read only at record 1.
            int systemIdToDelete = modifyMdcSystemField.get_ValueLong(1);

            // Both filters use the same id, so the member lists and the list sets of that system
            // are removed together.
            provider.Items[27].EmptyItemByFilterLong("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID", systemIdToDelete, true);
            provider.Items[26].EmptyItemByFilterLong("DSDBM_MDC_ANI_LIST_SET_ID", systemIdToDelete, true);
        }
        #endregion
        #region Supporting Functions
        /// <summary>
        /// Discards all ANI list sets and member lists, then creates one of each for every item 146
        /// record, in record order. For systems with ids 5, 7 and 9, items 26 and 27 each end with
        /// three records tagged 5, 7 and 9.
        /// </summary>
        public void RebuildAniListsOnBackwardsCompatibility(Iprovider provider)
        {
            IdbItem signallingSystemItem = provider.Items[146];     // Named view do not get confused with the signalling system item.
            IdbField mdc1200SystemId = signallingSystemItem.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"];
            IdbItem aniListItem = provider.Items[26];
            IdbField aniListSetID = aniListItem.Fields["DSDBM_MDC_ANI_LIST_SET_ID"];
            IdbItem membersItem = provider.Items[27];
            IdbField membetListSetID = membersItem.Fields["DSDBM_MDC_ANI_MEMBER_LIST_SET_ID"];

            // Clear the data before adding
            aniListItem.EmptyItem(true);
            // Both items are emptied before the loop, so stale sets cannot survive and the record
            // counts end equal to item 146's count.
            membersItem.EmptyItem(true);

            foreach (int signallingSystemRecord in signallingSystemItem.RecordNumbers)
            {
                int mdc1200Id = mdc1200SystemId.get_ValueLong(signallingSystemRecord);

                // Create a new raw record ani list and member list
                int newAniListRecord = aniListItem.AddRecord();
                aniListSetID.set_ValueLong(newAniListRecord, mdc1200Id);

                int newMembersRecord = membersItem.AddRecord();
                // Each new record gets only its set id; other fields keep whatever AddRecord gives
                // them.
                membetListSetID.set_ValueLong(newMembersRecord, mdc1200Id);
            }
        }
        #endregion

    }

    /// <summary>
    /// Maps a field's mapping id to the tier helper that fills its combo list.
    /// </summary>
    internal static class TxDmrComboItems
    {
        /// <summary>
        /// Returns true when the mapping id has a case, even if comboItems is null and nothing is
        /// filled; it returns false only for ids it does not know.
        /// </summary>
        public static bool GetComboItemsByUIID(Itier tier, Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
        {
            // The switch depends only on the field's MappingID, never on uiid itself, so every
            // field sharing a mapping id gets the same list source.
            switch (provider.get_Field(uiid).MappingID)
            {
                case 1000:

                    // A null list is skipped rather than passed on, so the method can still report
                    // a known mapping id without filling anything.
                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetWorkgroupAssignmentNamesForCurrentNetwork(provider, comboItems, recordNumber);

                    break;

                case 1001:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetIndividualTalkgroupPrefixComboItems(provider, comboItems);

                    break;

                case 1003:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetConventionalChannelOrGroupComboItems(provider, comboItems, recordNumber);

                    break;

                case 1004:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetCrossNetworkNetworksComboItems(provider, comboItems);

                    break;

                case 1005:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetCrossNetworkWorkgroupsComboItems(provider, recordNumber, comboItems);

                    break;

                case 1006:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetCrossNetworkZonesComboItems(provider, recordNumber, comboItems);

                    break;


                case 1007:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetIndividualTalkgroupIdentComboItems(provider, comboItems, recordNumber);

                    break;

                case 1002:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetDialStrings(provider, comboItems);

                    break;

                case 1009:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.TrunkedSelectors.Get3WayComboItems(provider, comboItems, recordNumber);

                    break;

                case 1010:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayComboItems(provider, comboItems, recordNumber, false);

                    break;

                case 1011:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayFilterComboItems(provider, comboItems);

                    break;

                case 1013:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.GetScanGroupComboItems(provider, comboItems);

                    break;

                case 1014:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.GetZonesComboItems(provider, comboItems, uiid, recordNumber);

                    break;

                // Both mapping ids fill the list from the same workgroup helper.
                case 1015:
                case 1019:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.DmrWorkgroups.GetWorkgroupsComboItems(provider, comboItems, uiid, recordNumber);

                    break;

                case 1016:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetNumComboItems(provider, comboItems, uiid, recordNumber);

                    break;

                case 1018:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetConventionalZoneComboItems(provider, comboItems, recordNumber);

                    break;

                case 1200:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.TrunkedChannelProfiles.GetTrunkedProfileComboItems(provider, comboItems);

                    break;

                default:
                    // Unknown ids leave comboItems untouched and report the id as unhandled.
                    return false;
            }

            return true;
        }
    }
}
