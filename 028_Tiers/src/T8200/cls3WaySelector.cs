/*
 * Keeps the three-way selector settings in the current provider's portables item consistent with
 * its zones and groups tables, and vets changes to them. Read-side code unpacks stored forms into
 * editable ones: a number list of zone record indexes into zone-ID fields A, B and C, an
 * enabled-state list into three state fields, and a group record index into a zone ID and group
 * number. Set3WaySelectorValues and OnPreWriteProcessing pack the zones and the group back. Zone
 * events and some validators rerun AssignZonesTo3WaySelector to refill A, B and C. Validators show
 * a message box and return false to reject a value.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using XpaCore;
using ComVectorLib1;
using Garteno.DataSchema;
using DataSchema = Garteno.DataSchema;

namespace Tiers.T8200
{
    /// <summary>
    /// Handle 3 way selector fields
    /// </summary>
    public class cls3WaySelector
    {
        /// <summary>
        /// Field names for selector positions A, B and C. Their order matches entries 0, 1 and 2 of
        /// the packed DSDBM_3WAY_SWITCH_VALUES list in both conversion methods. It is also the
        /// order in which AssignZonesTo3WaySelector writes its three zone IDs.
        /// </summary>
        protected string[] _var3WayFields = new String[] { "DSDBM_3WAY_SWITCH_VALUE_A", "DSDBM_3WAY_SWITCH_VALUE_B", "DSDBM_3WAY_SWITCH_VALUE_C" };

        #region Pre/Post Read/Write Processing

        /// <summary>
        /// Convert the 3-way values stored in the 'DSDBM_3WAY_SWITCH_VALUES' field
        /// into separate fields of its own
        /// </summary>
        public void Get3WaySelectorValues(Itier tier, string derivedFieldId, int recordNumber)
        {
            ComVectorLib1.VLong lclNumVector = null;
            int i = 0;

            IdbItem lclItem = tier.CurrentProvider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES];

            lclNumVector = lclItem.Fields["DSDBM_3WAY_SWITCH_VALUES"].get_ValueNumList(recordNumber);
            // Only a list of exactly three entries is unpacked; any other length leaves the A, B
            // and C fields as they were for this record.
            if (lclNumVector.Count == 3)
            {
                for (i = 0; i <= _var3WayFields.Length - 1; i++)
                {
                    // Converts entry i of the packed vector, a zone record index, back to its zone
                    // ID for position A, B or C in the same order as _var3WayFields.
                    lclItem.Fields[_var3WayFields[i]].set_ValueLong(recordNumber, tier.CurrentProvider.Items[dsdbm_items_head.DSDBM_ITEMS_ZONES].Fields["ZoneId"].get_ValueLong(lclNumVector[i]));
                }
            }
        }

        /// <summary>
        /// Convert the 3-way fields into numerical values that we can store in (and read from) firmware
        /// </summary>
        public void Set3WaySelectorValues(Itier tier, string derivedFieldId, int recordNumber)
        {
            VLong lclNumVector = null;
            IdbItem lclItem = null;
            int lclZoneId = 0;
            int lclRecord = 0;

            lclItem = tier.CurrentProvider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES];

            // A fresh list is built on every call, so the stored list ends up with exactly three
            // entries, one per position, in A, B, C order.
            lclNumVector = new VLong();
            lclNumVector.Capacity = _var3WayFields.Length - 1;

            // lclRecord is the position index 0..2, not a record number; recordNumber alone
            // selects the portables row that is read and written.
            for (lclRecord = 0; lclRecord <= _var3WayFields.Length - 1; lclRecord++)
            {
                lclZoneId = lclItem.Fields[_var3WayFields[lclRecord]].get_ValueLong(recordNumber);
                // Stores the zone's record index from FindLong, not the ZoneId itself.
                // Get3WaySelectorValues converts the stored values back to zone IDs, so both
                // directions must agree on this encoding.
                lclNumVector.Add(tier.CurrentProvider.Items[dsdbm_items_head.DSDBM_ITEMS_ZONES].Fields["ZoneId"].FindLong(lclZoneId));
            }

            // Replaces the whole packed list for this record in one call.
            lclItem.Fields["DSDBM_3WAY_SWITCH_VALUES"].set_ValueNumList(recordNumber, lclNumVector);
        }

        /// <summary>
        /// Get the current value of DSDBM_3WAY_SELECTOR_ASSIGNMENT in DSDBM_ITEMS_PORTABLES table.
        /// </summary>
        private DataSchema.iohp_portable3WayAssignment_t Get3WaySelectorAssignment(Iprovider provider)
        {
            // The selector function is a single-row setting stored at record 1.
            // Validate3WayAssignment reads it as the previous assignment while a new value is
            // still pending.
            return (DataSchema.iohp_portable3WayAssignment_t)provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(1);
        }
        /// <summary>
        /// Reads the stored zone assignment mode from record 1. AssignZonesTo3WaySelector acts on
        /// SCAN_FORWARD, SCAN_REVERSE and THREE_XS.
        /// </summary>
        private DataSchema.iohp_portable3WayZoneAssignment_t Get3WaySelectorZoneAssignment(Iprovider provider)
        {
            return (DataSchema.iohp_portable3WayZoneAssignment_t)provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields["DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT"].get_ValueLong(1);
        }
        /// <summary>
        /// Runs after data is read. It first refreshes A, B and C from the zone table. Then, when a
        /// portables item exists, it fills the editable scanning zone and group fields and splits
        /// the enabled-state list.
        /// </summary>
        public void OnPostReadProcessing(Itier tier)
        {
            // Called before the existence check below; OnChangeZone makes its own check, so a
            // provider without a portables item passes through it unchanged.
            OnChangeZone(tier);

            Iprovider provider = tier.CurrentProvider;
            if (provider.Items.Exists(dsdbm_items_head.DSDBM_ITEMS_PORTABLES))
            {
                // DSDBM_3WAY_SCANNING_GROUP holds a record number in the groups table, used
                // directly as the record index for the two lookups below.
                int scanGroupIndex = provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields["DSDBM_3WAY_SCANNING_GROUP"].get_ValueLong(1);
                // OnPreWriteProcessing reads these two fields back through get_Field to rebuild
                // the group record number.
                provider.get_Field("DSDBM_3WAY_SCANNING_ZONEID").set_ValueLong(1, provider.Items[dsdbm_items_head.DSDBM_ITEMS_GROUPS].Fields["ZoneID"].get_ValueLong(scanGroupIndex));
                provider.get_Field("DSDBM_3WAY_SCANNING_GROUP_NUMBER").set_ValueLong(1, provider.Items[dsdbm_items_head.DSDBM_ITEMS_GROUPS].Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(scanGroupIndex));

                // The packed enabled-state list must hold at least three entries, one per
                // position, which are copied to the A, B and C state fields.
                ComVectorLib1.VLong activeHighStateVector = provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE"].get_ValueNumList(1);
                IdbItem dsdbmPortableItem = provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES];
                dsdbmPortableItem.Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE_A"].set_ValueLong(1, activeHighStateVector[0]);
                dsdbmPortableItem.Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE_B"].set_ValueLong(1, activeHighStateVector[1]);
                dsdbmPortableItem.Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE_C"].set_ValueLong(1, activeHighStateVector[2]);
            }
        }

        /// <summary>
        /// Reverses the scanning part of OnPostReadProcessing by turning the edited zone ID and
        /// group number back into a group record number.
        /// </summary>
        public void OnPreWriteProcessing(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;
            if (provider.Items.Exists(dsdbm_items_head.DSDBM_ITEMS_PORTABLES))
            {
                int zoneId = 0;
                int groupNumber = 0;
                int scanGroupIndex = 0;
                zoneId = provider.get_Field("DSDBM_3WAY_SCANNING_ZONEID").get_ValueLong(1);
                groupNumber = provider.get_Field("DSDBM_3WAY_SCANNING_GROUP_NUMBER").get_ValueLong(1);

                // AllMatching requires ZoneID and group number to match in the same groups record;
                // for example, zone 2 with group number 5 yields the record holding both values.
                scanGroupIndex = provider.Items[dsdbm_items_head.DSDBM_ITEMS_GROUPS].FindMatch(new String[] { "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI" }, new Object[] { zoneId, groupNumber }, MatchType.AllMatching);
                // A result of zero or less means no group matched, and the previously stored group
                // record number is kept unchanged.
                if (scanGroupIndex > 0)
                {
                    provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields["DSDBM_3WAY_SCANNING_GROUP"].set_ValueLong(1, scanGroupIndex);
                }
            }
        }

        #endregion

        #region Event Processing

        /// <summary>
        /// Adding a zone is handled exactly like changing one.
        /// </summary>
        public void OnAddZone(Itier tier)
        {
            OnChangeZone(tier);
        }

        /// <summary>
        /// Re-derives the A, B and C zone IDs from the zone table using the stored zone assignment;
        /// without a portables item nothing happens.
        /// </summary>
        public void OnChangeZone(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;
            if (provider.Items.Exists(dsdbm_items_head.DSDBM_ITEMS_PORTABLES))
            {
                AssignZonesTo3WaySelector(tier, Get3WaySelectorZoneAssignment(tier.CurrentProvider));
            }
        }

        /// <summary>
        /// After a zone is deleted, positions that held the removed zone are repaired first, and
        /// then the zone assignment is reapplied.
        /// </summary>
        public void OnPostDeleteZone(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;
            iohp_portable3WayZoneAssignment_t zoneAssignment = Get3WaySelectorZoneAssignment(tier.CurrentProvider);

            // Only THREE_XS keeps user-chosen zone IDs in A, B and C, so only that mode needs the
            // repair; AssignZonesTo3WaySelector fully recomputes the scan modes below.
            if (CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName) && zoneAssignment == iohp_portable3WayZoneAssignment_t.THREE_XS)
            {
                // The fallback is whatever ZoneID sits in the first zones record.
                int firstZoneId = provider.Items[dsdbm_items_head.DSDBM_ITEMS_ZONES].Fields["ZoneID"].get_ValueLong(1);
                foreach (string field in _var3WayFields)
                {
                    // A result of -1 means the stored zone ID is no longer in the zone table. For
                    // example, with zones 1, 2 and 4 left and position B holding 3, B is reset to
                    // the ZoneID of zone record 1.
                    if (provider.Items[dsdbm_items_head.DSDBM_ITEMS_ZONES].Fields["ZoneID"].FindLong(provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields[field].get_ValueLong(1)) == -1)
                    {
                        provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields[field].set_ValueLong(1, firstZoneId);
                    }
                }
            }

            // For THREE_XS this writes nothing, so the repair above is the only change; for the
            // scan modes it recomputes all three positions.
            AssignZonesTo3WaySelector(tier, zoneAssignment);
        }

        #endregion

        #region Validators

        /// <summary>
        /// Deals with the 'DSDBM_3WAY_SELECTOR_ASSIGNMENT' field
        /// </summary>
        public bool Validate3WayAssignment(Itier tier, DataSchema.iohp_portable3WayAssignment_t value, string uiid, int recordNumber)
        {
            // Checks a pending selector function against conflicting key and menu assignments and
            // returns false after a message to reject it. On acceptance it may update dependent
            // fields, reapplies zones when repeater mode is involved, and resets the position
            // enabled states.
            string errMsg = string.Empty;
            int[] foundIndexes = null;
            bool lclisNoneEncryptTgs = false;
            bool lclisTriModeTier = false;

            Iprovider provider = tier.CurrentProvider;

            switch (value)
            {
                // Encryption conflicts with an encryption function key or an enabled encrypt menu
                // action, but tri-mode tiers skip both conflict checks.
                case iohp_portable3WayAssignment_t.ENCRYPTION:
                    lclisTriModeTier = CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName);
                    if (!lclisTriModeTier && TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(tier.CurrentProvider, DataSchema.pcapps_functionKey_t.FunctionKey_Encryption))
                    {
                        errMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToEncryptionAsAFunctionKeyOrMenuHasAlreadyBeenAssigned;
                        tier.Messenger.MsgBox(errMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }
                    if (!lclisTriModeTier && TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, DataSchema.dsdbm_items_head.DSDBM_ITEMS_MENU, 1, 
                        DataSchema.uichwm_menuActionId_t.SPECIALFUNCTION, 
                        DataSchema.uichwm_menuActionId_t.PCAPPS_SF_ENCRYPT))
                    {
                        errMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToEncryptionAsAFunctionKeyOrMenuHasAlreadyBeenAssigned;
                        tier.Messenger.MsgBox(errMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }

                    // The warning further down appears when every applicable encryption mode is 0;
                    // it is informational and does not reject the value.
                    lclisNoneEncryptTgs = true; // if there are Talkgroups with encryption enabled then the user doesn't have to see this message 
                    // When every talkgroup matches USE_TG_ENCRYPTION = 1, only the TG encryption
                    // table decides. When some do, the talkgroup APCO mode and the TG encryption
                    // mode must all be 0. When FindMatchesLong returns false, only the talkgroup
                    // APCO mode counts.
                    if (provider.Items[dsdbm_items_head.DSDBM_ITEMS_TALKGROUPS].FindMatchesLong("DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION", 1, ref foundIndexes))
                    {
                        if (foundIndexes.Length == provider.Items[dsdbm_items_head.DSDBM_ITEMS_TALKGROUPS].RecordCount)
                        {
                            if (provider.Items[dsdbm_items_head.DSDBM_ITEMS_TG_ENCRYPTION].FindMatchesLong("DSDBM_TALKGROUP_ENCRYPT_MODE", 0, ref foundIndexes) && foundIndexes.Length == provider.Items[dsdbm_items_head.DSDBM_ITEMS_TG_ENCRYPTION].RecordCount)
                            {
                                lclisNoneEncryptTgs = false;
                            }
                        }
                        else
                        {
                            // For example, with 4 talkgroups of which 2 use TG encryption, the
                            // warning needs all 4 talkgroups at APCO mode 0 and every TG
                            // encryption record at mode 0.
                            if (provider.Items[dsdbm_items_head.DSDBM_ITEMS_TALKGROUPS].FindMatchesLong("DSDBM_NETWORK_APCO_ENCRYPT_MODE", 0, ref foundIndexes) && foundIndexes.Length == provider.Items[dsdbm_items_head.DSDBM_ITEMS_TALKGROUPS].RecordCount)
                            {
                                if (provider.Items[dsdbm_items_head.DSDBM_ITEMS_TG_ENCRYPTION].FindMatchesLong("DSDBM_TALKGROUP_ENCRYPT_MODE", 0, ref foundIndexes) && foundIndexes.Length == provider.Items[dsdbm_items_head.DSDBM_ITEMS_TG_ENCRYPTION].RecordCount)
                                {
                                    lclisNoneEncryptTgs = false;
                                }
                            }
                        }
                    }
                    else
                    {
                        if (provider.Items[dsdbm_items_head.DSDBM_ITEMS_TALKGROUPS].FindMatchesLong("DSDBM_NETWORK_APCO_ENCRYPT_MODE", 0, ref foundIndexes) && foundIndexes.Length == provider.Items[dsdbm_items_head.DSDBM_ITEMS_TALKGROUPS].RecordCount)
                        {
                            lclisNoneEncryptTgs = false;
                        }
                    }

                    if (lclisNoneEncryptTgs == false)
                    {
                        errMsg = TerminalSupportSoftwareResources.Properties.Resources.WarningEncryptionHasNotBeenEnabled;
                        tier.Messenger.MsgBox(errMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    }
                    break;

                // Talkaround is refused outright if a conventional or P25 key already carries the
                // talkaround function.
                case iohp_portable3WayAssignment_t.TALKAROUND:
                    if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(tier.CurrentProvider, DataSchema.pcapps_functionKey_t.FunctionKey_Talkaround))
                    {
                        errMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToTalkaroundAsAFunctionKeyHasAlreadyBeenAssigned;
                        tier.Messenger.MsgBox(errMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }
                    // The key lock check applies only when moving from a non-lock function. When
                    // the stored function is already TALKAROUND or a lock mode, key settings are
                    // left alone.
                    if (!IsThreeWayAssignmentSetToLock(tier))
                    {
                        if (TierSupport.gobjLocalTier.KeySettings.IsKeyLockOn(tier))
                        {
                            errMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignThe3WaySelectorToTalkaroundAndKeypadLockAsTheLeftSelectionKeyIsSetToLockunlockKeypadOrKe;
                            tier.Messenger.MsgBox(errMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                            return false;
                        }
                        // Accepting a lock-type function over a non-lock one clears the selector's
                        // key type.
                        provider.get_Field("DSDBM_3WAY_KEYTYPE").set_ValueLong(1, (int)DataSchema.iohp_threeWay_key_t.NONE);
                    }

                    break;

                case iohp_portable3WayAssignment_t.REPEATERMODE_SWITCH_NETWORK:
                    // Repeater mode switching never rejects the value; it only adjusts the
                    // selector operation in this one startup case.
                    if (provider.get_Field("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").get_ValueLong(1) == (int)iohp_startupOnChannelOrGroup_t.ON_GROUP_IN_ANY_NAC)
                    {
                        provider.get_Field("DSDBM_3WAY_SELECTOR_OPERATION").set_ValueLong(1, (int)iohp_portableSelectorOperation_t.LARGE); // Selector Must be Large given Set Repeater Mode is ANY NAC
                    }
                    break;

                // Both lock functions follow the same key lock rule as talkaround and differ only
                // in the message shown.
                case iohp_portable3WayAssignment_t.KEYPAD_LOCK:
                case iohp_portable3WayAssignment_t.NETWORK_REPEATERMODE_LOCK:
                    if (!IsThreeWayAssignmentSetToLock(tier))
                    {
                        if (TierSupport.gobjLocalTier.KeySettings.IsKeyLockOn(tier))
                        {
                            switch (value)
                            {
                                case iohp_portable3WayAssignment_t.KEYPAD_LOCK:
                                    errMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignThe3WaySelectorToKeypadLockAsTheLeftSelectionKeyIsSetToLockunlockKeypadOrKeypadLockViaRs;
                                    break;
                                case iohp_portable3WayAssignment_t.NETWORK_REPEATERMODE_LOCK:
                                    errMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignThe3WaySelectorToNetworkRepeaterModeLock;
                                    break;
                            }
                            tier.Messenger.MsgBox(errMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                            return false;
                        }
                        provider.get_Field("DSDBM_3WAY_KEYTYPE").set_ValueLong(1, (int)DataSchema.iohp_threeWay_key_t.NONE);
                    }
                    break;

                case iohp_portable3WayAssignment_t.SCANNING:

                    // cannot assign to SCANNING if the key is already used for the scanning functions (Hotkey as well)
                    if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, DataSchema.pcapps_functionKey_t.FunctionKey_ScanOnOff)
                        || TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, DataSchema.dsdbm_items_head.DSDBM_ITEMS_MENU, 1,
                        DataSchema.uichwm_menuActionId_t.SPECIALFUNCTION,
                        DataSchema.uichwm_menuActionId_t.PCAPPS_SF_ANALOG_SCAN_ON_OFF))
                    {
                        errMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToScanningAsAFunctionKeyOrMenuHasAlreadyBeenAssigned;
                        tier.Messenger.MsgBox(errMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }

                    if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, DataSchema.dsdbm_items_head.DSDBM_ITEMS_MENU, 1,
                        DataSchema.uichwm_menuActionId_t.SPECIALFUNCTION,
                        DataSchema.uichwm_menuActionId_t.PCAPPS_SF_ANALOG_SCAN_ON_OFF))
                    {
                        errMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToScanningAsAFunctionKeyOrMenuHasAlreadyBeenAssigned;
                        tier.Messenger.MsgBox(errMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }

                    // Scanning needs an available scan group; the availability check supplies the
                    // zone and group number that become the selector's scanning target.
                    ScanGroupResult scanGroupResult;
                    scanGroupResult = TierSupport.gobjLocalTier.KeySettings.ValidateScanGroupAvailabilityForFunctionKey(tier, string.Empty, false);
                    // The target is stored in the portables item so that OnPreWriteProcessing can
                    // later turn it into a group record number.
                    if (scanGroupResult.Success)
                    {
                        provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields["DSDBM_3WAY_SCANNING_ZONEID"].set_ValueLong(1, Convert.ToInt32(scanGroupResult.ZoneId));
                        provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields["DSDBM_3WAY_SCANNING_GROUP_NUMBER"].set_ValueLong(1, scanGroupResult.GroupNumber);
                    }
                    else
                    {
                        // The value is rejected without a message from this method.
                        return false;
                    }
                    break;
            }

            // This tail runs for every value that passed the switch, including values that have no
            // case of their own.
            bool setToRepeaterAssignment = (value == iohp_portable3WayAssignment_t.REPEATERMODE_SWITCH_NETWORK);
            DataSchema.iohp_portable3WayAssignment_t previousAssignment;
            
            previousAssignment = Get3WaySelectorAssignment(tier.CurrentProvider);

            // Entering or leaving repeater mode reruns zone assignment. value is passed as an
            // object, and ValidateZoneAssignment uses it only when uiid names the zone assignment
            // field; otherwise the stored zone assignment applies.
            if (setToRepeaterAssignment || previousAssignment == iohp_portable3WayAssignment_t.REPEATERMODE_SWITCH_NETWORK)
            {
                ValidateZoneAssignment(tier, uiid, recordNumber, value);
            }

            // Switching to scanning enables position A only; any other function turns all three
            // positions off.
            if (value == iohp_portable3WayAssignment_t.SCANNING)
            {
                SetEnabledOnPositionCheckboxes(provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES], dsdbm_enable_t.DSDBM_ON);
            }
            else
            {
                SetEnabledOnPositionCheckboxes(provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES], dsdbm_enable_t.DSDBM_OFF);
            }

            return true;
        }

        /// <summary>
        /// Shows an informational note, without rejecting, when LIMITED would restrict a
        /// repeater-mode selector to 3 of more than 3 zones; 5 zones trigger it, 3 do not. The key
        /// settings check gives the final verdict.
        /// </summary>
        public bool Validate3WayOperation(Itier tier, DataSchema.iohp_portableSelectorOperation_t value)
        {
            if (value == DataSchema.iohp_portableSelectorOperation_t.LIMITED &&
              Get3WaySelectorAssignment(tier.CurrentProvider) == DataSchema.iohp_portable3WayAssignment_t.REPEATERMODE_SWITCH_NETWORK &&
              tier.CurrentProvider.Items[DataSchema.dsdbm_items_head.DSDBM_ITEMS_ZONES].RecordCount > 3)
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.SettingThe3WaySelectorOperationToLimitedMeansYouCanOnlyAccess3Zones, Microsoft.VisualBasic.MsgBoxStyle.Information);
            }

            return TierSupport.gobjLocalTier.KeySettings.ValidateSelectorOperation(tier, value, TerminalSupportSoftwareResources.Properties.Resources.SettingThe3WaySelectorOperationToLimitedWillResetTheStartupConfigurationToPreviousDoYouWishToContinu);
        }

        #endregion

        /// <summary>
        /// Writes both the packed enabled-state list and the per-position fields, keeping only
        /// position A's state.
        /// </summary>
        private void SetEnabledOnPositionCheckboxes(IdbItem portableItem, DataSchema.dsdbm_enable_t firstValue)
        {
            ComVectorLib1.VLong checkBoxStates = new ComVectorLib1.VLong();
            // The packed list is always firstValue followed by two zeros.
            checkBoxStates.AddRange(new int[] { (int)firstValue, 0, 0 });


            // First checkbox should be returned, but set the rest to false -- don't want them remembered when going to another pos
            portableItem.Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE_A"].set_ValueLong(1, (int)firstValue);
            // When firstValue is ON, the B and C fields keep their current values, while the
            // packed list above still records 0 for them.
            if (firstValue == DataSchema.dsdbm_enable_t.DSDBM_OFF)
            {
                portableItem.Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE_B"].set_ValueLong(1, 0);
                portableItem.Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE_C"].set_ValueLong(1, 0);
            }
            portableItem.Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE"].set_ValueNumList(1, checkBoxStates);
        }

        /// <summary>
        /// Looks at the stored function, not the pending one, and returns true for TALKAROUND,
        /// NETWORK_REPEATERMODE_LOCK or KEYPAD_LOCK.
        /// </summary>
        private bool IsThreeWayAssignmentSetToLock(Itier tier)
        {
            DataSchema.iohp_portable3WayAssignment_t threeWayAssignment = Get3WaySelectorAssignment(tier.CurrentProvider);
            switch (threeWayAssignment)
            {
                case iohp_portable3WayAssignment_t.TALKAROUND:
                case iohp_portable3WayAssignment_t.NETWORK_REPEATERMODE_LOCK:
                case iohp_portable3WayAssignment_t.KEYPAD_LOCK:
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Deals with 'DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT'
        /// </summary>
        public void ValidateZoneAssignment(Itier tier, string uiid, int recordNumber, object value)
        {
            // Ignore compact pattern on triple channel requirement if 3WaySelectler is Scanning or Repeater Mode        
            DataSchema.iohp_portable3WayZoneAssignment_t zoneAssignment = Get3WaySelectorZoneAssignment(tier.CurrentProvider);
            // When uiid names the zone assignment field, the incoming value is the pending zone
            // assignment and overrides the stored one; for any other uiid, value is ignored.
            if (CommonGlobals.EqualsIgnoreCaseInvariant(uiid, "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT"))
            {
                zoneAssignment = (DataSchema.iohp_portable3WayZoneAssignment_t)value;
            }
            AssignZonesTo3WaySelector(tier, zoneAssignment);
        }

        /// <summary>
        /// Handle the ZONE ASSIGNMENT options, so that 3-way selector switches are using the correct zones from the Zone table
        /// </summary>
        private void AssignZonesTo3WaySelector(Itier tier, DataSchema.iohp_portable3WayZoneAssignment_t assignment)
        {
            // Collects every zone ID into a sorted, one-based list, picks three of them according
            // to the assignment, and writes them to A, B and C.
            int zoneCount = 0;
            int i = 0;
            int j = 0;
            int tempZoneId = 0;
            VLong foundZoneIds = null;
            VLong mySwitchValues = null;


            Iprovider provider = tier.CurrentProvider;
            IdbItem zonesItem = provider.Items[DataSchema.dsdbm_items_head.DSDBM_ITEMS_ZONES];
            foundZoneIds = new ComVectorLib1.VLong();
            foundZoneIds.Capacity = zonesItem.RecordCount;
            foundZoneIds.Sorted = true;
            // With one-based indexing, foundZoneIds[1] is the first sorted entry, which both scan
            // cases rely on.
            foundZoneIds.OptionBase = CVOptBase.optBaseOne;

            for (i = 1; i <= zonesItem.RecordCount; i++)
            {
                foundZoneIds.Add(zonesItem.Fields["ZoneID"].get_ValueLong(i));
            }
            // With no zones the method returns before writing anything, leaving A, B and C
            // unchanged.
            if (!foundZoneIds.Any<int>())
            {
                return;
            }
            mySwitchValues = new VLong();
            mySwitchValues.Capacity = 3;

            switch (assignment)
            {
                case DataSchema.iohp_portable3WayZoneAssignment_t.SCAN_FORWARD:
                    zoneCount = foundZoneIds.Count;
                    tempZoneId = foundZoneIds[1];
                    for (i = 1; i <= 3; i++)
                    {
                        // For each i from 1 to 3, a positive Find(i) result selects that entry;
                        // otherwise the last picked value repeats, starting with foundZoneIds[1].
                        // If no lookup succeeds, all three positions get the first sorted zone ID.
                        j = foundZoneIds.Find(i);
                        if (j > 0)
                        {
                            tempZoneId = foundZoneIds[j];
                            mySwitchValues.Add(tempZoneId);
                        }
                        else
                        {
                            mySwitchValues.Add(tempZoneId);
                        }
                    }
                    break;

                case DataSchema.iohp_portable3WayZoneAssignment_t.SCAN_REVERSE:
                    zoneCount = foundZoneIds.Count;
                    for (i = 1; i <= 3; i++)
                    {
                        // Takes the first three entries in list order and pads with the last entry
                        // when fewer exist; zones 4 and 9 give 4, 9, 9, and a single zone 6 gives
                        // 6, 6, 6.
                        if (i > zoneCount)
                        {
                            mySwitchValues.Add(foundZoneIds[zoneCount]);
                        }
                        else
                        {
                            mySwitchValues.Add(foundZoneIds[i]);
                        }
                    }
                    break;

                // THREE_XS keeps the user's choices, and the write step below is skipped for it.
                case DataSchema.iohp_portable3WayZoneAssignment_t.THREE_XS:
                    break;
            }

            // Write the new values to 3WayFields
            if (assignment != DataSchema.iohp_portable3WayZoneAssignment_t.THREE_XS)
            {
                // Values go to A, B and C in the order they were added to mySwitchValues.
                for (i = 0; i <= _var3WayFields.Length - 1; i++)
                {
                    provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields[_var3WayFields[i]].set_ValueLong(1, mySwitchValues[i]);
                }
            }
        }

        #region Event Processing
        /// <summary>
        /// Validate the selection of the given position (A, B, C) to see if turning it OFF/ON is allowed using 3-way configurations
        /// </summary>
        public bool ValidateScanningViaThreeWaySelectorPositionAssignments(Itier tier, string uiid, DataSchema.dsdbm_enable_t pendingChangeValue)
        {
            // Works on the packed enabled-state list rather than the separate A, B and C fields.
            IdbField scanningViaThreeWayStateField = tier.CurrentProvider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields["DSDBM_3WAY_SWITCH_ENABLED_STATE"];
            ComVectorLib1.VLong scanningViaThreeWayStateValue = scanningViaThreeWayStateField.get_ValueNumList(1);
            // Rejects any change that would leave all three positions ON or none ON. With ON, ON,
            // OFF, enabling gives 3; with ON, OFF, OFF, disabling gives 0. The test uses only this
            // count and the pending value.
            int countActiveHigh = scanningViaThreeWayStateValue.Where(i => i == (int)dsdbm_enable_t.DSDBM_ON).Count();

            // cannot change last item in 3-way scanning unless it is enabling the last remaining "OFF" switch
            if ((countActiveHigh == 2 && pendingChangeValue == dsdbm_enable_t.DSDBM_ON) || (countActiveHigh == 1 && pendingChangeValue == dsdbm_enable_t.DSDBM_OFF))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotHaveAllPositionsSetToEnableViaThreeWaySelector, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            // The position comes from the last character of uiid: an ending of B gives index 1,
            // and any other ending gives -1, so no entry is touched. An empty uiid makes Last()
            // throw.
            int index = "ABC".IndexOf(uiid.Last());
            if (index > -1 && index < scanningViaThreeWayStateValue.Count)
            {
                scanningViaThreeWayStateValue[index] = (int)pendingChangeValue;
            }

            return true;
        }

        /// <summary>
        /// Handle any updates to DSDBM_3WAY_SCANNING_GROUP_NUMBER because of a change in DSDBM_3WAY_SCANNING_ZONEID
        /// </summary>
        public void OnChange3WayScanningZone(Iprovider provider, int recordNumber)
        {
            // Reads the newly chosen scanning zone from record 1 and sets the group number to the
            // value GetFirstNonInZoneGroupInZone returns for that zone.
            int zoneId = provider.Items[dsdbm_items_head.DSDBM_ITEMS_PORTABLES].Fields["DSDBM_3WAY_SCANNING_ZONEID"].get_ValueLong(1);
            provider.get_Field("DSDBM_3WAY_SCANNING_GROUP_NUMBER").set_ValueLong(1, TierSupport.gobjLocalTier.ScanGroups.GetFirstNonInZoneGroupInZone(provider, zoneId));
        }
        #endregion
    }
}
