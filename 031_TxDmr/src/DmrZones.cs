/*
 * Supplies the zone-specific field names, item numbers and selector types that the shared
 * matrix-dimension base class works with, and adds the zone rules for deleting and renaming.
 * Deletion runs through guards in a fixed order: cross-network assignments, then 3-way and 16-way
 * selector positions on portables, then startup, home and membership references. Each guard shows
 * a message and returns false. Only when every guard passes are the zone's matrix view assignment
 * rows removed. Renaming trims and validates the new name, then pushes it into assignments,
 * selectors and subscriptions. The three OnChange...Zone methods pick a default workgroup for a
 * newly chosen zone, and the two record-pointer overrides shift stored zone references by one.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using XpaCore;
using static TxDmr.TierSupport;
using TerminalSupportSoftwareResources;
using Microsoft.VisualBasic;
using Garteno.XpaPublicInterface;

namespace TxDmr
{
    /// <summary>
    /// Each property below returns a fixed name or enum value, so the base class reads and writes
    /// zone data through these members rather than through literals of its own.
    /// </summary>
    internal class DmrZones : DmrMatrixDimension
    { 
        #region Constructor
        #endregion

        #region public properties
        // These are all used to remove the duplicate code from this and the cmra style Matrix logic.
        // if we used reflection, or other advanced techniques we may be able to make this a one size fits all
        public override string IdField { get { return "DSDBM_MPT_DMR_ZONES_NETWORK_ID"; } }
        public override dsdbm_items_main RawItemNumber { get { return dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_MATRIX_ZONES; } }
        public override dsdbm_items_main VirtualItemNumber { get { return dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_MATRIX_ZONES_MATRIX_VIEW_ASSIGNMENT; } }
        protected override iohp_portable3WayAssignment_t ThreeWayAssignmentType { get { return iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES; } }        
        protected override dsdbm_alphaLabelType_t AlphaLabelType { get { return dsdbm_alphaLabelType_t.DSDBM_ALT_MPT_DMR_ZONES; } }
        protected override string DimensionNameField { get { return "DSDBM_VIRTUAL_MATRIX_ZONE_NAME"; } }
        protected override string DimensionNameAssignmentField { get { return "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"; } }
        protected override string LabelRefField { get { return "DSDBM_MPT_DMR_ZONES_LABEL_REF"; } }
        protected override string NotScannableField { get { return "DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE"; } }

        /// <summary>
        /// Supplied to the base class for its backwards-compatibility handling; the text comes from
        /// the resource file.
        /// </summary>
        protected override string BackwardsCompatibility38To39ZerothName
        {
            get { return TerminalSupportSoftwareResources.Properties.Resources.DontUseThisItsForBackwardsCompatibilityOnlyCurrentZone; }
        }        
        #endregion

        #region public functions
        /// <summary>
        /// Returns true only when the zone at zoneRecordNumber in the virtual zone item may be
        /// deleted. In that case it has already removed the zone's matrix view assignment records,
        /// so calling it changes data even though it reads like a check.
        /// </summary>
        public bool ValidateDeleteZone(Itier tier, int zoneRecordNumber)
        {
            // The zone's network id, used below to find cross-network assignments and the matching
            // trunked network record.
            Int32 deletedRecord = tier.CurrentProvider.Items[(Int32)this.VirtualItemNumber].Fields[this.IdField].get_ValueLong(zoneRecordNumber);
            string deletedZoneName = tier.CurrentProvider.Items[(Int32)this.VirtualItemNumber].Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].get_ValueString(zoneRecordNumber);

            // First guard: any assignment of this zone from another network blocks deletion before
            // anything else is checked.
            if (gobjLocalTier.DmrAssignments.GetCrossNetworkAssignmentsForZone(tier.CurrentProvider, deletedRecord, deletedZoneName).Any())
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotRemoveZoneDueToCrossNetworkAssignments, MsgBoxStyle.Exclamation);
                return false;
            }

            // Selector checks run only for portables; other tiers go straight to the subscription
            // guard.
            if (CommonGlobals.IsPortable(tier))
            {
                IdbItem DmrNetworkIdTrunked = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_TRUNKED];
                // Finds the trunked record whose network id equals the zone's network id; both the
                // 3-way and the 16-way checks read that record.
                int currentTrunkedNetwork = DmrNetworkIdTrunked.Fields["DSDBM_MPT_DMR_NETWORK_ID_TRUNKED"].FindLong(deletedRecord);
                // The 3-way selector is only searched when it is set to assign zones; with any
                // other assignment type a zone name is not looked for there.
                if (DmrNetworkIdTrunked.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].get_ValueLong(currentTrunkedNetwork) == (Int32)iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES)
                {
                    if (gobjLocalTier.TrunkedSelectors.IsValueAssignedToAny3WayPosition(DmrNetworkIdTrunked, currentTrunkedNetwork, deletedZoneName))
                    {
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotRemoveZoneDueToThreeWaySelectorAssignment, MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
                iohp_portable16WayAssignment_t assignmentType = gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider);
                // 16-way positions are checked only in manual channel list mode. The field
                // searched depends on the assignment type: plain zones use
                // DSDBM_16_WAY_OPTION_TRUNKED, and zones with workgroups use the filter field.
                if (gobjLocalTier.TrunkedSelectors.GetSelectorAssignmentMode(tier.CurrentProvider) == pcapps_chanListTypeSelect_t.PCAPPS_CHAN_LIST_MANUAL)
                {
                    if ((assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES && gobjLocalTier.TrunkedSelectors.IsValueAssignedTo16WayPostionForCurrentNetwork(tier.CurrentProvider, deletedZoneName, "DSDBM_16_WAY_OPTION_TRUNKED"))
                        || (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS && gobjLocalTier.TrunkedSelectors.IsValueAssignedTo16WayPostionForCurrentNetwork(tier.CurrentProvider, deletedZoneName, "DSDBM_16_WAY_OPTION_FILTER_TRUNKED")))
                    {
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotRemoveZoneDueToSixteenWaySelectorAssignment, MsgBoxStyle.Exclamation);
                        return false;
                    }                    
                }
            }
            // IsZoneSubscribed returns true only when the name appears in none of the startup
            // zone, home zone or membership zone fields, so false here means the zone is still
            // referenced.
            if (!this.IsZoneSubscribed(tier.CurrentProvider, deletedZoneName))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotRemoveZoneDueToWorkgroupSubscription, MsgBoxStyle.Exclamation);
                return false;
            }

            IdbItem assignments = tier.CurrentProvider.Items[(Int32)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_MATRIX_VIEW_ASSIGNMENT];
            // All matrix view assignment rows that name this zone. They are removed only after
            // every guard above has passed, so a refused deletion leaves them intact.
            int[] foundZoneAssignmentRecordNumbers = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].FindMatchesString(deletedZoneName);
            // Deleting from the highest record number down means that if a deletion renumbers
            // later records, the numbers still waiting in the list are unaffected.
            foreach (int deleteRecordNum in foundZoneAssignmentRecordNumbers.Reverse())
            {
                assignments.DeleteRecord(deleteRecordNum);
            }

            return true;
        }

        /// <summary>
        /// Returns false and changes nothing when the trimmed name fails the matrix's
        /// dimension-name check; otherwise rewrites every reference to the old name. The zone
        /// record's own name field is not written here.
        /// </summary>
        public bool OnChangeZoneName(Itier tier, int recordNr, string value)
        {
            value = value.Trim();
            if (gobjLocalTier.Matrix.IsNewDimensionMemberNameValid(tier, MatrixDimension.ZONE, value))
            {
                // The old name must be read before any reference is rewritten, because it is the
                // search key for every replacement below.
                string originalName = tier.CurrentProvider.Items[(Int32)this.VirtualItemNumber].Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].get_ValueString(recordNr);
                gobjLocalTier.Matrix.UpdateAssignmentDimensionMemberNames(tier.CurrentProvider, MatrixDimension.ZONE, originalName, value);

                if (CommonGlobals.IsPortable(tier))
                {
                    this.Update3WayAssignmentPositionName(tier.CurrentProvider, originalName, value);
                    // Both 16-way option fields are passed with their assignment type: the filter
                    // field for zones with workgroups, and the plain field for zones alone.
                    this.Update16WayAssignmentPositionName(tier.CurrentProvider, "DSDBM_16_WAY_OPTION_FILTER_TRUNKED", originalName, value, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS);
                    this.Update16WayAssignmentPositionName(tier.CurrentProvider, "DSDBM_16_WAY_OPTION_TRUNKED", originalName, value, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES);
                }
                
                // Runs on every tier type, unlike the selector updates above.
                UpdateZoneSubscriptions(tier.CurrentProvider, originalName, value);
                                    
                return true;
            }
            return false;
        }

        /// <summary>
        /// Startup, home and subscription changes share one helper and differ only in which item
        /// and workgroup field receive the default workgroup.
        /// </summary>
        public bool OnChangeStartupZone(Iprovider provider, string zoneName, int recordNumber)
        {
            return this.CanAssociatedWorkgroupFieldBeSet(provider, zoneName, recordNumber, (int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_STARTUP_CONFIG, "DSDBM_DMR_STARTUP_WORKGROUP_NAME");            
        }

        public bool OnChangeHomeZone(Iprovider provider, string zoneName, int recordNumber)
        {
            return this.CanAssociatedWorkgroupFieldBeSet(provider, zoneName, recordNumber, (int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_STARTUP_CONFIG, "DSDBM_DMR_HOME_WORKGROUP_NAME");            
        }

        /// <summary>
        /// Subscription writes into the membership item rather than the startup config.
        /// </summary>
        public bool OnChangeSubscriptionZone(Iprovider provider, string zoneName, int recordNumber)
        {
            return this.CanAssociatedWorkgroupFieldBeSet(provider, zoneName, recordNumber, (int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_WORKGROUPPERCHANNELZONEMEMBERSHIP, "DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME");            
        }
        #endregion

        #region private functions
        /// <summary>
        /// Asks the workgroup logic which workgroups are offered for this zone at this record, then
        /// writes the first one into the workgroup field. Example: a list of W1, W2 sets the field
        /// to W1 and returns true. An empty list returns false and leaves the field untouched.
        /// </summary>
        private bool CanAssociatedWorkgroupFieldBeSet(Iprovider provider, string zonename, int recordNumber, int workgroupItem, string workgroupUiid)
        {
            List<string> workgroups = new List<string>();
            gobjLocalTier.DmrWorkgroups.GetWorkgroupsComboItems(provider, workgroups, workgroupUiid, recordNumber, zonename);
            if (workgroups.Count > 0)
            {
                provider.Items[workgroupItem].Fields[workgroupUiid].set_ValueString(recordNumber, workgroups.First());
                return true;
            }
            return false;
        }  

        /// <summary>
        /// Startup and home zones are rewritten only on the current network's record, while the
        /// membership zone field is replaced across the whole field in one call.
        /// </summary>
        private void UpdateZoneSubscriptions(Iprovider provider, string originalName, string newName)
        {
            IdbItem startup = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_STARTUP_CONFIG];
            IdbItem membership = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_WORKGROUPPERCHANNELZONEMEMBERSHIP];
            IdbField startupZone = startup.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"];
            IdbField homeZone = startup.Fields["DSDBM_DMR_HOME_ZONE_NAME"];
            // The cast gives access to GetCurrentNetworkRecordNumber on the trunked networks
            // object.
            int currentNetwork = ((XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks)gobjLocalTier.TrunkedNetworks).GetCurrentNetworkRecordNumber(provider);
            if (startupZone.get_ValueString(currentNetwork) == originalName)
            {
                startupZone.set_ValueString(currentNetwork, newName);
            }
            if (homeZone.get_ValueString(currentNetwork) == originalName)
            {
                homeZone.set_ValueString(currentNetwork, newName);
            }
            membership.Fields["DSDBM_GROUP_MEMBERSHIP_ZONE_NAME"].ReplaceString(originalName, newName);
        }

        /// <summary>
        /// Counts matches over all records of the three fields, not only the current network.
        /// Example: one startup match, no home match and two membership matches give 3, so the
        /// result is false.
        /// </summary>
        private bool IsZoneSubscribed(Iprovider provider, string zoneName)
        {
            IdbItem startup = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_STARTUP_CONFIG];
            IdbItem membership = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_WORKGROUPPERCHANNELZONEMEMBERSHIP];
            int totalMatches = startup.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].CountMatchesString(zoneName)
                + startup.Fields["DSDBM_DMR_HOME_ZONE_NAME"].CountMatchesString(zoneName)
                + membership.Fields["DSDBM_GROUP_MEMBERSHIP_ZONE_NAME"].CountMatchesString(zoneName);

            return totalMatches == 0;
        }

        /// <summary>
        /// Shifts the zone alpha-label pointers, and every DSDBM_MATRIX_ZONE_REF in the matrix
        /// assignment item, down by one; a reference of 3 becomes 2. The increment override below
        /// is its exact inverse.
        /// </summary>
        protected override void BackwardsCompatibilityDecrementRecordPointers(Iprovider destprovider)
        {
            BackwardsCompatibilityDecrementAlphaLabelRecordPointers(destprovider, dsdbm_alphaLabelType_t.DSDBM_ALT_MPT_DMR_ZONES);
            IdbItem mptMatrixDmrMatrixAssignment = destprovider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_MATRIX_ASSIGNMENT];
            IdbField field = mptMatrixDmrMatrixAssignment.Fields["DSDBM_MATRIX_ZONE_REF"];
            foreach (int record in mptMatrixDmrMatrixAssignment.RecordNumbers)
            {
                field.set_ValueLong(record, field.get_ValueLong(record) - 1);
            }
        }

        /// <summary>
        /// Same walk as the decrement but adding one to each reference, so 2 becomes 3.
        /// </summary>
        protected override void BackwardsCompatibilityIncrementRecordPointers(Iprovider destprovider)
        {
            BackwardsCompatibilityIncrementAlphaLabelRecordPointers(destprovider, dsdbm_alphaLabelType_t.DSDBM_ALT_MPT_DMR_ZONES);
            IdbItem mptMatrixDmrMatrixAssignment = destprovider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_MATRIX_ASSIGNMENT];
            IdbField field = mptMatrixDmrMatrixAssignment.Fields["DSDBM_MATRIX_ZONE_REF"];
            foreach (int record in mptMatrixDmrMatrixAssignment.RecordNumbers)
            {
                field.set_ValueLong(record, field.get_ValueLong(record) + 1);
            }
        }
        #endregion
    }
}
