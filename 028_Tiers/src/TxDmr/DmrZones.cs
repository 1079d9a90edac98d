/*
 * Manages the DMR zone dimension of a trunked matrix by supplying item and column identifiers to
 * its base dimension class and by guarding and propagating edits to zones. Deleting a zone runs a
 * chain of reference checks, each of which can stop with a message and return false; only after
 * all pass are the zone's assignment records removed. Renaming pushes the new name into matrix
 * assignments, portable selector positions, startup, home, GPS and subscription references. Before
 * a write, GPS default zone names become zero-based zone record references, and after a read those
 * references become names again.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Types;
using XpaCore;
using TierSupport;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.TxDmr
{
    /// <summary>
    /// The class declares no fields; most members only return identifiers, and the handlers act on
    /// the provider or tier passed in through the gobjLocalTier services.
    /// </summary>
    internal class DmrZones : DmrMatrixDimension
    {
        /// <summary>
        /// Column holding each zone's network id; ValidateDeleteZone reads it from the virtual zone
        /// item to scope its checks and deletions to that network.
        /// </summary>
        public override string IdField
        {
            get { return "DSDBM_MPT_DMR_ZONES_NETWORK_ID"; }
        }

        public override dsdbm_items_main RawItemNumber
        {
            get { return dsdbm_items_main.DSDBM_ITEM_RU_DMR_ZONE; }
        }

        public override dsdbm_items_main VirtualItemNumber
        {
            get { return dsdbm_items_main.DSDBM_ITEM_VI_DMR_ZONE; }
        }

        protected override iohp_portable3WayAssignment_t ThreeWayAssignmentType
        {
            get { return iohp_portable3WayAssignment_t.IOT_PORTABLE3WAYASSIGNMENT_ZONE; }
        }

        protected override dsdbm_alphaLabelType_t AlphaLabelType
        {
            get { return dsdbm_alphaLabelType_t.DSDBM_ALPHALABEL_TYPE_DMR; }
        }

        /// <summary>
        /// Zone name column of the virtual zone item, the same column ValidateDeleteZone and
        /// OnChangeZoneName read directly.
        /// </summary>
        protected override string DimensionNameField
        {
            get { return DSDBM_MPT_DMR_ZONESRow.DSDBM_VIRTUAL_MATRIX_ZONE_NAMEColumn.Name; }
        }
        protected override string DimensionNameAssignmentField
        {
            get { return DSDBM_MPT_DMR_ZONESRow.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAMEColumn.Name; }
        }

        protected override string LabelRefField
        {
            get { return DSDBM_MPT_DMR_ZONESRow.DSDBM_MPT_DMR_ZONES_LABEL_REFColumn.Name; }
        }

        /// <summary>
        /// Given as a literal column name, unlike the neighbouring overrides, which take names from
        /// the schema row classes.
        /// </summary>
        protected override string NotScannableField
        {
            get { return "DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE"; }
        }

        protected override string BackwardsCompatibility38To39ZerothName
        {
            get { return Resources.DontUseThisItsForBackwardsCompatibilityOnlyCurrentZone; }
        }

        /// <summary>
        /// Validate the deletion of DMR zones.
        /// </summary>
        public bool ValidateDeleteZone(Itier tier, int zoneRecordNumber)
        {
            // networkId and zoneName together identify the zone; IsZoneSubscribed later matches on
            // the name alone.
            var networkId =
                tier.CurrentProvider.Items[(int) VirtualItemNumber].Fields[IdField].get_ValueLong(zoneRecordNumber);
            
            // Used only by the GPS check near the end.
            var networkRecordNumber = gobjLocalTier
                .TrunkedNetworks.GetNetworkRecordNumber(tier.CurrentProvider, networkId);

            var zoneName =
                tier.CurrentProvider.Items[(int) VirtualItemNumber].Fields[
                    DSDBM_MPT_DMR_ZONESRow.DSDBM_VIRTUAL_MATRIX_ZONE_NAMEColumn.Name].get_ValueString
                    (zoneRecordNumber);

            // Each check shows its own message and returns false at once, so later checks and the
            // assignment cleanup never run once one fails.
            if (gobjLocalTier.DmrAssignments.GetCrossNetworkAssignmentsForZone(tier.CurrentProvider,networkId,zoneName).Any())
            {
                tier.Messenger.MsgBox(Resources.CannotRemoveZoneDueToCrossNetworkAssignments, MsgBoxStyle.Exclamation);
                return false;
            }
            
            

            // Selector checks apply only to portable radios.
            if (CommonGlobals.IsPortable(tier))
            {
                IdbItem dmrNetworkItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_TX_DMR_NETWORK];
                int networkIndex = dmrNetworkItem.Fields[DSDBM_MPT_TRUNKED_SELECTOR_DMRRow.DSDBM_MPT_DMR_NETWORK_ID_TRUNKEDColumn.Name].FindLong(networkId);

                // The 3-way selector blocks deletion only when the network's selector is set to
                // zone assignment and this name sits in one of its positions; with any other
                // assignment type its positions are not examined.
                if (dmrNetworkItem.Fields[DSDBM_MPT_TRUNKED_SELECTOR_DMRRow.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKEDColumn.Name].get_ValueLong(networkIndex) == (int)(iohp_portable3WayAssignment_t.IOT_PORTABLE3WAYASSIGNMENT_ZONE) &&
                    gobjLocalTier.TrunkedSelectors.IsValueAssignedToAny3WayPosition(dmrNetworkItem, networkIndex, zoneName))
                {
                    tier.Messenger.MsgBox(Resources.CannotRemoveZoneDueToThreeWaySelectorAssignment, MsgBoxStyle.Exclamation);
                    return false;
                }

                iohp_portable16WayAssignment_t sixteenWayAssignment =gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider);

                // 16-way positions are checked only in trunked selection mode, and the assignment
                // type picks the column: matrix TR checks the trunked option column, matrix FG the
                // filter option column, and any other type skips the check.
                if (gobjLocalTier.TrunkedSelectors.GetSelectorAssignmentMode(tier.CurrentProvider) == pcapps_chanListTypeSelect_t.SELECTION_TRUNKED)
                {

                    if ((sixteenWayAssignment == iohp_portable16WayAssignment_t.IOT_PORTABLE16WAYASSIGNMENT_MATRIX_TR &&
                         gobjLocalTier.TrunkedSelectors.IsValueAssignedTo16WayPostionForCurrentNetwork(tier.CurrentProvider, zoneName,
                             DSDBM_MPT_TRUNKED_SELECTOR_DMRRow.DSDBM_16_WAY_OPTION_TRUNKEDColumn.Name)) ||
                        (sixteenWayAssignment == iohp_portable16WayAssignment_t.IOT_PORTABLE16WAYASSIGNMENT_MATRIX_FG  &&
                         gobjLocalTier.TrunkedSelectors.IsValueAssignedTo16WayPostionForCurrentNetwork(tier.CurrentProvider, zoneName,
                             DSDBM_MPT_TRUNKED_SELECTOR_DMRRow.DSDBM_16_WAY_OPTION_FILTER_TRUNKEDColumn.Name)))
                    {
                        tier.Messenger.MsgBox(Resources.CannotRemoveZoneDueToSixteenWaySelectorAssignment, MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }

            // IsZoneSubscribed returns true only when the name appears in no startup, home or
            // subscription field, so InUse is true when at least one such reference exists.
            bool InUse = !IsZoneSubscribed(tier.CurrentProvider, zoneName);            


            if (InUse)
            {
                tier.Messenger.MsgBox(Resources.CannotRemoveZoneDueToWorkgroupSubscription, MsgBoxStyle.Exclamation);
                return false;
            }

            
            // No message is shown here when the GPS check fails.
            if(!gobjLocalTier.Gps.ValidateDeleteZoneForGps(tier, networkRecordNumber, zoneName))
            {
                return false;
            }

            IdbItem dmrZoneAssignmentItem = tier.CurrentProvider.Items[
                (int)dsdbm_items_main.DSDBM_ITEM_VI_DMR_ZONE_ASSIGNMENT];


            // Keeps only assignment records whose zone name matches and whose network id equals
            // this zone's, so a same-named zone in another network keeps its assignments.
            int[] assignedZoneMatches =
                dmrZoneAssignmentItem.Fields[DSDBM_MPT_DMR_ZONESRow.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAMEColumn.Name].FindMatchesString(zoneName)
                    .Where(record => dmrZoneAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(record) == networkId).ToArray();

            // Deleting from the highest record number down means that, if removing a record
            // renumbers later ones, the matches still waiting are unaffected; matches 2 and 5 are
            // deleted as 5, then 2.
            foreach (int record in assignedZoneMatches.Reverse())
            {
                dmrZoneAssignmentItem.DeleteRecord(record);
            }


            // Reaching here means every check passed and this network's assignments for the zone
            // are already gone.
            return true;
        }

        /// <summary>
        /// On change zone name.
        /// </summary>
        public bool OnChangeZoneName(Itier tier, int recordNr, string value)
        {
            // Trimming first makes validation and every propagated reference use the same name,
            // e.g. " North " is checked and stored as "North".
            value = value.Trim();
            if (gobjLocalTier.Matrix.IsNewDimensionMemberNameValid(tier, MatrixDimension.ZONE, value))
            {
                // The zone record is not written in this method, so this yields the name being
                // replaced; it must be read before the updates below, which find references by it.
                var originalName =
                    tier.CurrentProvider.Items[(int)VirtualItemNumber]
                        .Fields[DSDBM_MPT_DMR_ZONESRow.DSDBM_VIRTUAL_MATRIX_ZONE_NAMEColumn.Name].get_ValueString(
                            recordNr);

                gobjLocalTier.Matrix.UpdateAssignmentDimensionMemberNames(tier.CurrentProvider, MatrixDimension.ZONE,
                                                                          originalName, value);

                // Portable radios also hold the name in 3-way positions and in both 16-way
                // columns: the filter column under matrix FG and the trunked column under matrix
                // TR.
                if (CommonGlobals.IsPortable(tier))
                {
                    Update3WayAssignmentPositionName(tier.CurrentProvider, originalName, value);

                    Update16WayAssignmentPositionName(tier.CurrentProvider,
                                                      DSDBM_MPT_TRUNKED_SELECTOR_DMRRow.
                                                          DSDBM_16_WAY_OPTION_FILTER_TRUNKEDColumn.Name, originalName,
                                                      value, iohp_portable16WayAssignment_t.IOT_PORTABLE16WAYASSIGNMENT_MATRIX_FG);

                    Update16WayAssignmentPositionName(tier.CurrentProvider,
                                                      DSDBM_MPT_TRUNKED_SELECTOR_DMRRow.DSDBM_16_WAY_OPTION_TRUNKEDColumn.
                                                          Name, originalName, value,
                                                      iohp_portable16WayAssignment_t.IOT_PORTABLE16WAYASSIGNMENT_MATRIX_TR);
                }

                // Renames startup, home, GPS default and subscription references last.
                UpdateZoneReferences(tier.CurrentProvider, originalName, value);

                return true;
            }

            // An invalid name changes nothing.
            return false;
        }

        /// <summary>
        /// On change startup zone.
        /// </summary>
        public bool OnChangeStartupZone(Iprovider provider, string zoneName, int recordNumber)
        {
            // Startup and home share the startup/home item but use different workgroup columns;
            // each of these handlers only chooses the item and column.
            return CanAssociatedWorkgroupFieldBeSet(provider, zoneName, recordNumber,
                (int)dsdbm_items_main.DSDBM_ITEM_RU_DMR_STARTUP_HOME,
                DSDBM_MPT_D_RU_RADIO_UNITRow.DSDBM_DMR_STARTUP_WORKGROUP_NAMEColumn.Name);
        }

        /// <summary>
        /// On change home zone.
        /// </summary>
        public bool OnChangeHomeZone(Iprovider provider, string zoneName, int recordNumber)
        {
            return CanAssociatedWorkgroupFieldBeSet(provider, zoneName, recordNumber,
                (int)dsdbm_items_main.DSDBM_ITEM_RU_DMR_STARTUP_HOME,
                DSDBM_MPT_D_RU_RADIO_UNITRow.DSDBM_DMR_HOME_WORKGROUP_NAMEColumn.Name);
        }

        /// <summary>
        /// On change subscription zone.
        /// </summary>
        public bool OnChangeSubscriptionZone(Iprovider provider, string zoneName, int recordNumber)
        {
            return CanAssociatedWorkgroupFieldBeSet(provider, zoneName, recordNumber,
                (int)dsdbm_items_main.DSDBM_ITEM_RU_DMR_ZONE_SUBSCRIPTIONS,
                DSDBM_MPT_SUBSCRIBE_DMRRow.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAMEColumn.Name);
        }

        /// <summary>
        /// On change GPS default workgroup.
        /// </summary>
        public bool OnChangeGpsDefaultZoneName(Iprovider provider, string zoneName, int recordNumber)
        {
            return CanAssociatedWorkgroupFieldBeSet(provider, zoneName, recordNumber,
                (int)dsdbm_items_main.DSDBM_ITEM_VI_GPS_SETTINGS,
                DSDBM_MPT_DATA_PARAMETERSRow.DSDBM_GPS_DEFAULT_WORKGROUP_NAMEColumn.Name);
        }

        /// <summary>
        /// Asks DmrWorkgroups for the workgroups offered for this zone, using one column name for
        /// both the lookup and the write. With at least one candidate, the column at recordNumber
        /// is set to the first and true is returned; with none, the field keeps its value and false
        /// is returned.
        /// </summary>
        private bool CanAssociatedWorkgroupFieldBeSet(Iprovider provider, string zonename, int recordNumber,
            int workgroupItem, string workgroupUiid)
        {
            var workgroups = new List<string>();
            gobjLocalTier.DmrWorkgroups.GetWorkgroupsComboItems(provider, workgroups, workgroupUiid, recordNumber, zonename);
            if (workgroups.Count > 0)
            {
                provider.Items[workgroupItem].Fields[workgroupUiid].set_ValueString(recordNumber, workgroups.First());
                return true;
            }

            return false;
        }

        /// <summary>
        /// On pre-write data processing.
        /// </summary>
        public void OnPreWriteProcessing(Iprovider provider)
        {
            // Only the GPS default zone of each data-parameter row is converted before writing.
            var torso = provider.Torso();
            PopulateRawZoneRef(
                provider,
                torso.DSDBM_MPT_DATA_PARAMETERS,
                row => row.DSDBM_GPS_DEFAULT_ZONE_NAME,
                row => row.DSDBM_MPT_DATA_PARAMS_NETWORK_ID,
                (row, zoneRef) => row.DSDBM_GPS_DEFAULT_ZONE_REF = zoneRef);
        }

        /// <summary>
        /// Populate the raw zone ref using the zone name from the data.
        /// The zone ref is doing a 1 based offset of the record number.
        /// </summary>
        public void PopulateRawZoneRef<RowType>(
            Iprovider provider, DataSchemaItem<RowType> item,
            Func<RowType, string> getZoneName,
            Func<RowType, int> getNetworkId,
            Action<RowType, int> setZoneRef
            ) where RowType : Row, new()
        {

            // For each row, the whole zone table is searched for the first zone with the row's
            // network id and zone name, and its record number is taken.
            foreach (var row in item)
            {
                var zoneRef =
                    (from zonesRow in provider.Torso().DSDBM_MPT_DMR_ZONES
                     where zonesRow.DSDBM_MPT_DMR_ZONES_NETWORK_ID == getNetworkId(row)
                     where zonesRow.DSDBM_VIRTUAL_MATRIX_ZONE_NAME == getZoneName(row)
                     select zonesRow.RecordNumber)
                        .FirstOrDefault();
                // Record numbers are treated as one-based, so record 3 is stored as 2. With no
                // match, FirstOrDefault gives 0, which is also stored as 0, the same value as
                // record 1, so a missing name reads back as the first zone's name.
                int zeroBasedZoneRef = zoneRef > 0 ? zoneRef - 1 : 0;
                setZoneRef(row, zeroBasedZoneRef);
            }
        }

        /// <summary>
        /// Inverse of OnPreWriteProcessing: turns each data-parameter row's stored GPS default zone
        /// ref back into a zone name.
        /// </summary>
        public void OnPostReadProcessing(Iprovider provider)
        {
            var torso = provider.Torso();

            PopulateVirtualZoneName(
                provider,
                torso.DSDBM_MPT_DATA_PARAMETERS,
                row => row.DSDBM_GPS_DEFAULT_ZONE_REF,
                (row, zoneName) => row.DSDBM_GPS_DEFAULT_ZONE_NAME = zoneName);
        }

        public void PopulateVirtualZoneName<RowType>(
            Iprovider provider, DataSchemaItem<RowType> item,
            Func<RowType, int> getRef,
            Action<RowType, string> setZoneName
            ) where RowType : Row, new()
        {
            var vi_zone =
                provider.Torso().DSDBM_MPT_DMR_ZONES;

            foreach (var row in item)
            {
                // Adds back the one subtracted when the ref was built, so ref 2 selects record 3
                // of the whole zone table; the row's network id is not consulted.
                int zoneRef = getRef(row) + 1;
                var zoneName = vi_zone[zoneRef].DSDBM_VIRTUAL_MATRIX_ZONE_NAME;
                setZoneName(row, zoneName);
            }
        }

        private void UpdateZoneReferences(Iprovider provider, string originalName, string newName)
        {
            var torso = provider.Torso();
            // Only the current network's radio unit and data-parameter rows are renamed, both
            // indexed by its network record number.
            int networkRecordNumber = gobjLocalTier.TrunkedNetworks.GetCurrentNetworkRecordNumber(provider);

            var zoneSettingsRow = torso.DSDBM_MPT_D_RU_RADIO_UNIT[networkRecordNumber];
            if (zoneSettingsRow.DSDBM_DMR_STARTUP_ZONE_NAME == originalName)
            {
                zoneSettingsRow.DSDBM_DMR_STARTUP_ZONE_NAME = newName;
            }
            if (zoneSettingsRow.DSDBM_DMR_HOME_ZONE_NAME == originalName)
            {
                zoneSettingsRow.DSDBM_DMR_HOME_ZONE_NAME = newName;
            }

            var dataParameters = torso.DSDBM_MPT_DATA_PARAMETERS[networkRecordNumber];
            if (dataParameters.DSDBM_GPS_DEFAULT_ZONE_NAME == originalName)
            {
                dataParameters.DSDBM_GPS_DEFAULT_ZONE_NAME = newName;
            }

            // Subscription zone names are replaced across the whole field, not only for the
            // current network.
            var subscriptionsItem = torso.DSDBM_DMR_ZONES_SUBSCRIPTIONS.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME;
            subscriptionsItem.ReplaceString(originalName, newName);
        }

        private bool IsZoneSubscribed(Iprovider provider, string zoneName)
        {
            IdbItem startupHomeItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_RU_DMR_STARTUP_HOME];
            IdbItem subscriptionsItem = provider.Items[(int) dsdbm_items_main.DSDBM_ITEM_RU_DMR_ZONE_SUBSCRIPTIONS];

            // Sums occurrences of the name in the startup, home and subscription fields across all
            // records, matching on name alone; a total of 0 gives true.
            var count =
                startupHomeItem.Fields[DSDBM_MPT_D_RU_RADIO_UNITRow.DSDBM_DMR_STARTUP_ZONE_NAMEColumn.Name]
                    .CountMatchesString(zoneName)
                + startupHomeItem.Fields[DSDBM_MPT_D_RU_RADIO_UNITRow.DSDBM_DMR_HOME_ZONE_NAMEColumn.Name]
                    .CountMatchesString(zoneName)
                + subscriptionsItem.Fields[DSDBM_MPT_SUBSCRIBE_DMRRow.DSDBM_GROUP_MEMBERSHIP_ZONE_NAMEColumn.Name]
                    .CountMatchesString(zoneName);
            return count == 0;

        }

        /// <summary>
        /// Shifts stored record pointers up by one: first the DMR alpha labels, then every matrix
        /// assignment's zone ref, e.g. 0 becomes 1 and 4 becomes 5. A second call would shift them
        /// again, giving 2 and 6.
        /// </summary>
        protected override void BackwardsCompatibilityIncrementRecordPointers(Iprovider destprovider)
        {
            BackwardsCompatibilityIncrementAlphaLabelRecordPointers(destprovider,
                dsdbm_alphaLabelType_t.DSDBM_ALPHALABEL_TYPE_DMR);

            IdbItem matrixAssignmentItem =
                destprovider.Items[(int) dsdbm_items_main.DSDBM_ITEM_VI_MATRIX_ASSIGNMENT];

            IdbField zoneRefField =
                matrixAssignmentItem.Fields[DSDBM_MPT_MATRIX_ASSIGNMENTRow.DSDBM_MATRIX_ZONE_REFColumn.Name];

            foreach (var record in matrixAssignmentItem.RecordNumbers)
            {
                zoneRefField.set_ValueLong(record, zoneRefField.get_ValueLong(record) + 1);
            }
        }
    }
}
