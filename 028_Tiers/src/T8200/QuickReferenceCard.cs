/*
 * Computes display text for a quick reference card from the current tier's database provider: soft
 * key labels, function key labels, 3-way and 16-way selector position names, and image file paths,
 * while subclasses implement Generate to produce the card itself. Most helpers first call
 * IsTrunked, and its answer decides whether trunked tables and fields or conventional (virtual)
 * ones are read. Stored combo-list numbers become text through LookupEnumLabel, which finds the
 * number among the field's combo index strings and returns the label at the same position. In
 * zone/workgroup mode a 16-way name combines the 16-way entry with the 3-way entry and looks the
 * pair up in the virtual matrix. The class keeps no state of its own and rereads
 * tier.CurrentProvider and TierSupport.gobjLocalTier on each call.
 */
namespace Tiers.T8200
{
    using System;
    using System.Linq;
    using ComVectorLib1;
    using Microsoft.VisualBasic;
    using Garteno.DataSchema;
    using Garteno.DataSchema.Torso;
    using Tiers;
    using TerminalSupportSoftwareResources.Properties;
    using Types;
    using XpaCore;

    /// <summary>
    /// Abstract Base class for all QRC objects
    /// </summary>
    public abstract class QuickReferenceCard
    {        
        /// <summary>
        /// Constant representing the name of the first zone
        /// </summary>
        protected const string cFIRST_ZONE_LETTER = "A";

        /// <summary>
        /// Quick reference card soft key
        /// </summary>
        protected enum qrc_softKey_t
        {
            /// <summary>
            /// Left selection softkey
            /// </summary>
            LeftSelectionKey = 0,
            
            /// <summary>
            /// Up/Down softkey
            /// </summary>
            Up_Down_Key = 1,

            /// <summary>
            /// Right selection softkey
            /// </summary>
            RightSelectionKey = 2,
        }

        /// <summary>
        /// Generates a QRC 
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <param name="path">Destination for generated file</param>
        /// <param name="tierDeviceID">Network location</param>
        /// <param name="portableType">Selected Portable Type </param>
        /// <returns>True is no exceptions encountered</returns>
        public abstract bool Generate(Itier tier, string path, DeviceId tierDeviceID, PortableType portableType);

        /// <summary>
        /// Gets the current trunked network. The record in the MPT_NETWORKS database
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <returns>The record ID</returns>
        protected int GetTrunkedNetworkRecordId(Itier tier)
        {
            // Reads the ID field of record 1 of the networks item and adds one, so a stored 0
            // yields 1; the selector, 16-way and matrix queries below compare their network ID
            // fields against this value.
            return tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_MPT_NETWORKS_ITEM].Fields[dsdbmField_t.DSDBM_MPT_NETWORKS_ID].get_ValueLong(1) + 1;
        }

        /// <summary>
        /// Determines if a device is trunked or conventional
        /// </summary>
        /// <param name="tier">the current tier database</param>
        /// <returns>True if the device is trunked</returns>
        protected bool IsTrunked(Itier tier)
        {
            // A provider without the networks item is treated as conventional before any UI field
            // is read.
            if (!tier.CurrentProvider.Items.Exists(dsdbmItem_t.DSDBM_MPT_NETWORKS_ITEM))
            {
                return false;
            }

            // The startup mode is read from record 1 of the UI item, but it only matters once a
            // trunked network is confirmed to exist.
            IdbField field = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_UI].Fields[dsdbmField_t.DSDBM_SPECS_STARTUP_MODE];
            if (TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(tier.CurrentProvider))
            {
                // Both trunked and hybrid startup modes count as trunked here.
                if (field.get_ValueLong(1) == (long)dsdbm_mode_t.TIER_MODE_TRUNKED
                    || field.get_ValueLong(1) == (long)dsdbm_mode_t.TIER_MODE_HYBRID)
                {
                    return true;
                }
            }

            // Reached when no trunked network exists or the startup mode is anything other than
            // trunked or hybrid.
            return false;
        }

        /// <summary>
        /// Resolves a key action identifier into the display name
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <param name="key">Soft key to resolve</param>
        /// <returns>The soft key label</returns>
        protected string ResolveSoftKeyDisplayName(Itier tier, qrc_softKey_t key)
        {
            // IsTrunked is evaluated once and decides both which menu field is read and whether
            // the custom trunked labels can replace the combo text.
            Iprovider provider = tier.CurrentProvider;
            bool trunked = IsTrunked(tier);
            string uiid;
            switch (key)
            {
                case qrc_softKey_t.LeftSelectionKey:
                    // The left key's label depends on the stored access menu value, read from
                    // record 1 of the trunked or the conventional field.
                    uiid = trunked ? dsdbmField_t.DSDBM_MPT_LSK_ACCESS_MENU : dsdbmField_t.DSDBM_CONV_LSK_ACCESS_MENU;

                    int lskAccessMenuValue = tier.CurrentProvider[uiid].get_ValueLong(1);
                    if (trunked)
                    {
                        // For trunked zone and workgroup menus the label comes from the custom
                        // label fields of the head partition's UI item; any other value falls
                        // through to the combo label.
                        switch ((uichwm_mptLskAccessMenu_t)lskAccessMenuValue)
                        {
                            case uichwm_mptLskAccessMenu_t.UICHWM_MPT_LSK_MENU_ZONES:
                                return tier.CurrentProvider.HeadPartition.Items[dsdbmItem_t.DSDBM_UI].Fields[dsdbmField_t.DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL].get_ValueString(1);
                            case uichwm_mptLskAccessMenu_t.UICHWM_MPT_LSK_MENU_WORKGROUPS:
                                return tier.CurrentProvider.HeadPartition.Items[dsdbmItem_t.DSDBM_UI].Fields[dsdbmField_t.DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL].get_ValueString(1);
                        }
                    }

                    // For example, a conventional stored value of 2 returns the label at the
                    // position where "2" sits in that field's combo index array.
                    return LookupEnumLabel(tier.CurrentProvider, uiid, lskAccessMenuValue);
                case qrc_softKey_t.RightSelectionKey:
                    // The right key's label depends on the keypad lock RSK enable flag rather than
                    // on a menu field.
                    dsdbm_enable_t rightSelectionEnabled =                        
                        (dsdbm_enable_t)provider[dsdbmField_t.DSDBM_KEYPAD_LOCK_RSK].get_ValueLong(1);
                    
                    if (rightSelectionEnabled == dsdbm_enable_t.DSDBM_ENABLE_ON)
                    {
                        if (trunked)
                        {
                            return LookupEnumLabel(provider, dsdbmField_t.DSDBM_CONV_LSK_ACCESS_MENU, (int)uichwm_convLskAccessMenu_t.UICHWM_CONV_LSK_MENU_MODIFY);
                        }

                        return LookupEnumLabel(provider, dsdbmField_t.DSDBM_MPT_LSK_ACCESS_MENU, (int)uichwm_mptLskAccessMenu_t.UICHWM_MPT_LSK_MENU_MODIFY);                        
                    }

                    // When the flag is off, the label is the value at record 20 of the softkey
                    // strings field in the head partition's UI item.
                    IdbItem item = tier.CurrentProvider.HeadPartition.Items[dsdbmItem_t.DSDBM_UI];
                    return item.Fields[dsdbmField_t.DSDBM_SOFTKEY_STRINGS_STRING].get_ValueString(20);
                case qrc_softKey_t.Up_Down_Key:
                    // The up/down key follows the same pattern as the left key, using the quick
                    // access menu fields instead.
                    uiid = trunked ? dsdbmField_t.DSDBM_MPT_QUICK_ACCESS_MENU : dsdbmField_t.DSDBM_CONV_QUICK_ACCESS_MENU;
                    int upDownKeyValue = provider[uiid].get_ValueLong(1);
                    if (trunked)
                    {
                        // The four trunked scroll menu values each map to their own custom label
                        // field; other values fall through to the combo label.
                        switch ((uichwm_mptQuickAccessMenu_t)upDownKeyValue)
                        {
                            case uichwm_mptQuickAccessMenu_t.UICHWM_MPT_QUICKACCESS_MENU_SCROLL_WORKGROUPS_MENU:
                                return tier.CurrentProvider.HeadPartition.Items[dsdbmItem_t.DSDBM_UI].Fields[dsdbmField_t.DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL].get_ValueString(1);
                            case uichwm_mptQuickAccessMenu_t.UICHWM_MPT_QUICKACCESS_MENU_SCROLL_ZONES_MENU:
                                return tier.CurrentProvider.HeadPartition.Items[dsdbmItem_t.DSDBM_UI].Fields[dsdbmField_t.DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL].get_ValueString(1);
                            case uichwm_mptQuickAccessMenu_t.UICHWM_MPT_QUICKACCESS_MENU_SCROLL_WORKGROUPS:
                                return tier.CurrentProvider.HeadPartition.Items[dsdbmItem_t.DSDBM_UI].Fields[dsdbmField_t.DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL].get_ValueString(1);
                            case uichwm_mptQuickAccessMenu_t.UICHWM_MPT_QUICKACCESS_MENU_SCROLL_ZONES:
                                return tier.CurrentProvider.HeadPartition.Items[dsdbmItem_t.DSDBM_UI].Fields[dsdbmField_t.DSDBM_CUSTOM_SCROLL_ZONE_LABEL].get_ValueString(1);
                        }
                    }

                    return LookupEnumLabel(provider, uiid, upDownKeyValue);
                // A key value outside the three listed keys yields an empty label.
                default:
                    return string.Empty;
            }
        }

        /// <summary>
        /// Resolves an image name into its full path
        /// </summary>
        /// <param name="image">Image name</param>
        /// <returns>The image path </returns>
        protected string ResolveImagePath(string image)
        {
            // From the IDE the name is resolved three directories above the current working
            // directory, inside an images folder; otherwise it is joined to the executable's
            // startup folder, so "logo.png" becomes StartupPath\logo.png.
            if (CommonGlobals.IsExecutingFromIDE())
            {
                return System.IO.Path.GetFullPath(string.Format("..\\..\\..\\images\\{0}", image));
            }
            else
            {
                return System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, image);
            }
        }

        /// <summary>
        /// Resolves an UIID combo list enumeration to its current display value
        /// </summary>
        /// <param name="provider">Provider instance</param>
        /// <param name="uiid">UIID ot lookup</param>
        /// <param name="recordNumber">Record number to read from</param>
        /// <returns>The display value for an enumeration value</returns>
        protected string ResolveUiidDisplayName(Iprovider provider, string uiid, int recordNumber)
        {
            // Unlike the soft key lookups this reads the stored value from the given record number
            // rather than record 1, then uses the same combo lookup.
            int value = provider[uiid].get_ValueLong(recordNumber);
            return LookupEnumLabel(provider, uiid, value);
        }

        /// <summary>
        /// ComboItemArray and ComboIndexArray are read as parallel arrays: the value is converted
        /// to its string form, located in the index array, and the label at that position is
        /// returned; with indexes {"0","5","7"} and labels {"Off","Low","High"}, value 5 gives
        /// "Low".
        /// </summary>
        private string LookupEnumLabel(Iprovider provider, string uiid, int value)
        {
            string[] comboLabels = provider[uiid].ComboItemArray;
            // An empty label list, or a value absent from the index array, both yield the literal
            // "Undefined"; the index array is only read when labels exist.
            if (comboLabels.Length > 0)
            {
                string[] comboValues = provider[uiid].ComboIndexArray;
                int enumIndex = Array.IndexOf<string>(comboValues, Convert.ToString(value));
                if (enumIndex >= 0)
                {
                    return comboLabels[enumIndex];
                }
            }

            return "Undefined";
        }

        /// <summary>
        /// Resolves a function key to its current display name
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <param name="functionKeyIndex">Zero based index of the function key to resolve</param>
        /// <returns>The function key label</returns>
        protected string ResolveFunctionKeyDisplayName(Itier tier, int functionKeyIndex)
        {
            // When trunked the zero-based index is shifted by six, so index 2 reads entry 8 of the
            // function key UI table.
            if (this.IsTrunked(tier))
            {
                functionKeyIndex = functionKeyIndex + 6; // Map index to tren index
            }

            var currentKey = tier.CurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI[functionKeyIndex];
            // The primary action and the long-press action each contribute at most one label.
            var primaryAction = currentKey.DSDBM_PRIMARY_ACTION;
            var secondaryAction = currentKey.DSDBM_LONGPRESS_ACTION;

            // KeySettings supplies the default label when an action has no custom label text.
            var keySettings = TierSupport.gobjLocalTier.KeySettings;
            var uiItem = tier.CurrentProvider.Head().DSDBM_UI.DbItem;

            // Actions equal to DSDBM_APPS_NOT_DEFINED are dropped; for each remaining action, the
            // first CustomLabelPairs entry keyed by that action names a UI field whose record 1
            // text is the custom label, and a null or empty value falls back to the KeySettings
            // label, giving zero, one or two labels.
            var actions = new[] { primaryAction, secondaryAction }
                .Where(action => action != pcapps_functionKey_t.DSDBM_APPS_NOT_DEFINED)
                .Select(action => new
                {
                    action,
                    customLabels = from c in XpaCore.CommonTier.FunctionKeys.CustomLabelPairs
                                   where c.Key == action
                                   select uiItem[c.Value].get_ValueString(1)
                })
                .Select(a => new
                {
                    a,
                    customLabel = a.customLabels.FirstOrDefault()
                })
                .Select(a => !string.IsNullOrEmpty(a.customLabel)
                    ? a.customLabel
                    : keySettings.GetFunctionKeyLabel(tier.CurrentProvider, a.a.action));
            // The query is deferred, so Any and the later Join each run the lookups; with no
            // defined action the card shows Resources.None.
            if (!actions.Any())
                return Resources.None;

            // Two labels appear as "primary / long-press", for example "Scan / Call".
            return string.Join(" / ", actions);
        }

        /// <summary>
        /// Resolves a 3WS position to its current display name
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <param name="positionIndex">One based CIB record index of the position to resolve</param>
        /// <returns>The position display name</returns>
        protected string Resolve3wsPositionDisplayName(Itier tier, int positionIndex)
        {
            // The name stays Resources.None when the assignment type matches no case or a
            // conventional zone ID cannot be resolved.
            string name = Resources.None;
            string fieldName = null;

            bool usingTrunked = this.IsTrunked(tier);
            IdbItem item = null;
            // The field suffix is the letter at positionIndex counting from "A", so positionIndex
            // 3 reads DSDBM_3WAY_TRUNKED_VALUE_C from the trunk selector, or
            // DSDBM_3WAY_SWITCH_VALUE_C from the virtual selector when conventional.
            if (usingTrunked)
            {
                item = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_TRUNK_SELECTOR];
                fieldName = "DSDBM_3WAY_TRUNKED_VALUE_" + Strings.Chr(Strings.Asc("A") - 1 + positionIndex);
            }
            else
            {
                item = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_VIRTUAL_SELECTOR];
                fieldName = "DSDBM_3WAY_SWITCH_VALUE_" + Strings.Chr(Strings.Asc("A") - 1 + positionIndex);
            }

            // The assignment type decides whether the field's record 1 holds a zone ID, a name, or
            // a number matched against the networks table.
            switch (this.GetThreeWaySelectorAssignmentType(tier))
            {
                case iohp_portable3WayAssignment_t.IOHP_PORTABLE_3WAY_ASSIGNMENT_ZONE:
                    {
                        // Trunked doesn't have a zone ID, so return the name instead
                        if (usingTrunked)
                        {
                            return item.Fields[fieldName].get_ValueString(1);
                        }

                        // Conventionally the field holds a zone ID that must be mapped through the
                        // zones table to reach its label.
                        int zoneId = item.Fields[fieldName].get_ValueLong(1);
                        int zoneIdx = -1;
                        // A zone ID of -1 means unassigned; the index stays -1, so no label is
                        // read.
                        if (zoneId > -1)
                        {
                            // The index found for the zone ID is used as the record number for the
                            // zone label field; a result of -1 leaves the name as Resources.None.
                            zoneIdx = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_ZONES].Fields[dsdbmField_t.DSDBM_ZONE_ID].FindLong(zoneId);
                        }

                        if (zoneIdx != -1)
                        {
                            name = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_ZONES].Fields[dsdbmField_t.DSDBM_ZONE_LABEL].get_ValueString(zoneIdx);
                        }

                        break;
                    }
                case iohp_portable3WayAssignment_t.IOHP_PORTABLE_3WAY_ASSIGNMENT_WORKGROUP:
                    {
                        // For workgroup assignments the field's record 1 text is itself the
                        // display name, trunked or not.
                        name = item.Fields[fieldName].get_ValueString(1);
                        break;
                    }

                case iohp_portable3WayAssignment_t.IOHP_PORTABLE_3WAY_ASSIGNMENT_APPS_DEFINED:
                    {
                        // Apps-defined positions go through two lookups: selector records of the
                        // trunked index type on the current network supply a number from the
                        // position field, and the networks record whose ID tracker equals the
                        // first such number supplies the label.
                        int networkId = this.GetTrunkedNetworkRecordId(tier);

                        // Each matching position value must parse as an integer, since int.Parse
                        // throws otherwise.
                        var networkNumbersQuery = from recordNr in item.RecordNumbers
                                                  where item.Fields["DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED"].get_ValueLong(recordNr) == (int)iohp_portable3WayControlType_t.IOHP_PORTABLE_3WAY_SELECTOR_INDEX_TRUNKED
                                                     && item.Fields["DSDBM_MPT_DMR_NETWORK_ID_TRUNKED"].get_ValueLong(recordNr) == networkId
                                                  select int.Parse(item.Fields[fieldName].get_ValueString(recordNr));

                        IdbItem mptNetworks = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_MPT_NETWORKS];
                        // networkNumbersQuery is deferred, so its First is re-evaluated for every
                        // networks record compared; it throws if no selector record matches.
                        var networkQuery = from recordNr in mptNetworks.RecordNumbers
                                           where mptNetworks.Fields[dsdbmField_t.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(recordNr) == networkNumbersQuery.First()
                                           select new { num = recordNr, label = mptNetworks.Fields[dsdbmField_t.DSDBM_MPT_NETWORK_LABEL].get_ValueString(recordNr) };

                        var labels = from a in networkQuery
                                     select a.label;

                        // First throws when no networks record carries the tracked ID, so a
                        // matching record must exist for the card to be generated.
                        name = labels.First();
                        break;
                    }
            }

            return name;
        }

        /// <summary>
        /// Resolves zone/group name for 3WS type key
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <returns>the zone/group name string UIID, based on radio type trunked or conventional</returns>
        protected string GetThreeWaySelectorAssignmentUiid(Itier tier)
        {
            // When CommonGlobals.IsDmrProgTier accepts the tier name, IsTrunked picks between the
            // trunked and virtual assignment fields; any other tier reads the single generic
            // assignment field.
            if (CommonGlobals.IsDmrProgTier(tier.CurrentTierInfo.TierName))
            {
                return this.IsTrunked(tier) ? dsdbmField_t.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED : dsdbmField_t.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL;
            }

            return dsdbmField_t.DSDBM_3WAY_SELECTOR_ASSIGNMENT;
        }

        /// <summary>
        /// Gets the current Three Way selector assignment type
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <returns>The current 3WS assignment type</returns>
        protected iohp_portable3WayAssignment_t GetThreeWaySelectorAssignmentType(Itier tier)
        {
            string uiid = this.GetThreeWaySelectorAssignmentUiid(tier);
            // Record 1 of the chosen field is cast directly to the assignment enum;
            // Resolve3wsPositionDisplayName and IsThreeWaySelectorUsingZonesOrWorkgroups both rely
            // on this.
            return (iohp_portable3WayAssignment_t)tier.CurrentProvider[uiid].get_ValueLong(1);
        }

        /// <summary>
        /// Determines if the current Three Way selector is assigned to zones and workgroups
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <returns>True if using zones/workgroups, false otherwise</returns>
        protected bool IsThreeWaySelectorUsingZonesOrWorkgroups(Itier tier)
        {
            iohp_portable3WayAssignment_t assignment = this.GetThreeWaySelectorAssignmentType(tier);
            // Apps-defined and any other assignment values return false.
            return assignment == iohp_portable3WayAssignment_t.IOHP_PORTABLE_3WAY_ASSIGNMENT_ZONE
                || assignment == iohp_portable3WayAssignment_t.IOHP_PORTABLE_3WAY_ASSIGNMENT_WORKGROUP;
        }

        /// <summary>
        /// Determines if the current 16 Way selector is assigned to zones and workgroups
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <returns>True if using zones/workgroups, false otherwise</returns>
        protected bool Is16WsUsingZonesOrWorkgroups(Itier tier)
        {
            IdbField assignment = null;            
            // The same trunked/virtual split as the 3-way selector decides which 16-way assignment
            // field's record 1 is tested.
            if (this.IsTrunked(tier))
            {
                assignment = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_TRUNK_SELECTOR].Fields[dsdbmField_t.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED];
            }
            else
            {
                assignment = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_VIRTUAL_SELECTOR].Fields[dsdbmField_t.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL];
            }

            return assignment.get_ValueLong(1) == (int)iohp_portable16WayAssignment_t.IOHP_PORTABLE_16WAY_ASSIGNMENT_ZONE
                || assignment.get_ValueLong(1) == (int)iohp_portable16WayAssignment_t.IOHP_PORTABLE_16WAY_ASSIGNMENT_WORKGROUP;
        }

        /// <summary>
        /// Gets the display name for a trunked 16 way assignment
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <param name="position">16WS position value</param>
        /// <returns>The display name for the given position</returns>
        private string Get16WayTrunkedDisplayName(Itier tier, int position)
        {
            // The 16-way names records are filtered by the given position and the current network,
            // and the first match's trunked option text is returned; First throws if no record
            // matches both.
            int networkId = this.GetTrunkedNetworkRecordId(tier);

            var sixteenWaySelector = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_16_WAY_NAMES];
            var namesQuery = from record in sixteenWaySelector.RecordNumbers
                             where sixteenWaySelector.Fields[dsdbmField_t.DSDBM_16_WAY_POSITION].get_ValueLong(record) == position
                                && sixteenWaySelector.Fields["DSDBM_MPT_DMR_16_WAY_NETWORK_ID"].get_ValueLong(record) == networkId
                             select new { num = record, name = sixteenWaySelector.Fields["DSDBM_16_WAY_OPTION_TRUNKED"].get_ValueString(record) };

            var names = from a in namesQuery
                        select a.name;
            return names.First();
        }

        /// <summary>
        /// Resolves a 16WS position to its current display name
        /// </summary>
        /// <param name="tier">Tier instance</param>
        /// <param name="position">Position to resolve</param>
        /// <param name="threeWsIndex">The three way selector index</param>
        /// <returns>The selector display name</returns>
        protected string Resolve16WsPositionDisplayName(Itier tier, int position, int threeWsIndex)
        {
            // Conventionally the name stays empty unless a conventional channel or group record
            // resolves it.
            string name = string.Empty;
            string fieldName;

            if (this.IsTrunked(tier))
            {
                var system = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_SYSTEM];
                // The zone/workgroup UI flag is read from record 1 of the system item and compared
                // against the enabled value.
                bool zoneAndWorkgroupEnabled =
                    (system.Fields[dsdbmField_t.DSDBM_MPT_USE_ZONE_WORKGROUP_UI].get_ValueLong(1)
                    == (int)uichwm_vsel16Way_t.STD_LNG_VAL_ENABLED);

                // Unless the flag is enabled and both the 3-way and 16-way selectors use zones or
                // workgroups, the plain 16-way trunked name is returned.
                if (!zoneAndWorkgroupEnabled || !this.IsThreeWaySelectorUsingZonesOrWorkgroups(tier) || !this.Is16WsUsingZonesOrWorkgroups(tier))
                {
                    return Get16WayTrunkedDisplayName(tier, position);
                }

                // The virtual matrix holds one record per network, zone name and workgroup name
                // combination, with an optional replacement name.
                IdbItem vsm = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_VIRTUAL_MATRIX];

                string zoneName = null;
                string workgroupName = null;

                IdbField assignmentField = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_TRUNK_SELECTOR].Fields[dsdbmField_t.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED];
                // With a zone assignment the 16-way position names the zone and the 3-way position
                // the workgroup; with a workgroup assignment the roles swap, e.g. 16-way position
                // 4 giving the workgroup and 3-way position 2 the zone.
                if (assignmentField.get_ValueLong(1) == (int)iohp_portable16WayAssignment_t.IOHP_PORTABLE_16WAY_ASSIGNMENT_ZONE)
                {
                    zoneName = this.Get16WayTrunkedDisplayName(tier, position);                    
                    workgroupName = this.Resolve3wsPositionDisplayName(tier, threeWsIndex);
                }
                else if (assignmentField.get_ValueLong(1) == (int)iohp_portable16WayAssignment_t.IOHP_PORTABLE_16WAY_ASSIGNMENT_WORKGROUP)
                {
                    zoneName = this.Resolve3wsPositionDisplayName(tier, threeWsIndex);
                    workgroupName = this.Get16WayTrunkedDisplayName(tier, position);
                }

                int networkId = this.GetTrunkedNetworkRecordId(tier);
                IdbField networkIdField = vsm.Fields[dsdbmField_t.DSDBM_MATRIX_NETWORK_ID];
                IdbField assignmentZoneNameField = vsm.Fields[dsdbmField_t.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME];
                IdbField assignmentWorkgroupNameField = vsm.Fields[dsdbmField_t.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME];
                IdbField assignmentNameField = vsm.Fields[dsdbmField_t.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME];
                IdbField replaceWorkgroupNameField = vsm.Fields[dsdbmField_t.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME];

                // A matrix record qualifies only when its network ID equals the current network
                // record ID and both its zone and workgroup names equal the pair resolved above.
                var assignQueries = from assignmentRecord in vsm.RecordNumbers
                                    where networkIdField.get_ValueLong(assignmentRecord) == networkId
                                    where assignmentZoneNameField.get_ValueString(assignmentRecord) == zoneName
                                       && assignmentWorkgroupNameField.get_ValueString(assignmentRecord) == workgroupName
                                    select new { assignmentRecord, assignmentName = assignmentNameField.get_ValueString(assignmentRecord) };

                // When the replace flag of the matching record equals 1 the assignment name is
                // shown; otherwise the workgroup name is kept.
                var assignments = from a in assignQueries
                                  select
                                  replaceWorkgroupNameField.get_ValueLong(a.assignmentRecord) == 1 ? a.assignmentName : workgroupName;

                // Count and First each run the deferred query; with no matching matrix record the
                // name is empty.
                if (assignments.Count() > 0)
                {
                    return assignments.First();
                }

                return string.Empty;
            }
            else
            {
                // Conventionally the 3-way position letter counts from cFIRST_ZONE_LETTER, so
                // threeWsIndex 1 reads DSDBM_3WAY_SWITCH_VALUE_A, whose record 1 holds the
                // selected zone ID.
                fieldName = "DSDBM_3WAY_SWITCH_VALUE_" + Strings.Chr(Strings.Asc(cFIRST_ZONE_LETTER) - 1 + threeWsIndex);

                int zoneId = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_VIRTUAL_SELECTOR].Fields[fieldName].get_ValueLong(1);

                IdbItem currentItem = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_16_WAY_NAMES];
                // Records are numbered from 1, and the method returns at the first record whose
                // zone ID and position both match.
                for (int recordNr = 1; recordNr <= currentItem.RecordCount; recordNr++)
                {
                    if (zoneId == currentItem.Fields[dsdbmField_t.DSDBM_16_WAY_ZONE_ID].get_ValueLong(recordNr) &&
                        (currentItem.Fields[dsdbmField_t.DSDBM_16_WAY_POSITION].get_ValueLong(recordNr) == position))
                    {
                        // The meaning of pointer 1 depends on the channel type: for conventional
                        // channels it locates a CIB record within the zone, for groups it is the
                        // group number.
                        int pointer1 = currentItem.Fields[dsdbmField_t.DSDBM_16_WAY_POINTER_1].get_ValueLong(recordNr);
                        int recordNum;

                        switch (currentItem.Fields[dsdbmField_t.DSDBM_16_WAY_CHANNEL_TYPE].get_ValueLong(recordNr))
                        {
                            case (int)CommonGlobals.channelType_t.Conventional:
                                // FindCibRec is given the zone ID, pointer 1 and the one-based
                                // option, and its result is used as the record number for the
                                // channel label field.
                                recordNum = TierSupport.gobjLocalTier.CibTable.FindCibRec(tier, zoneId, pointer1, CVOptBase.optBaseOne);
                                name = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_CHANNEL_LABELS].Fields[dsdbmField_t.DSDBM_CIB_CHAN_LABEL].get_ValueString(recordNum);
                                break;
                            case (int)CommonGlobals.channelType_t.Group:
                                IdbItem idbGroup = tier.CurrentProvider.Items[dsdbmItem_t.DSDBM_GROUPS];
                                recordNum = 1;
                                // The groups table is scanned for the first record in the same
                                // zone whose group number equals pointer 1; with no such record
                                // the name stays empty.
                                for (; recordNum <= idbGroup.RecordCount; recordNum++)
                                {
                                    if (idbGroup.Fields[dsdbmField_t.DSDBM_GROUP_ZONE_ID].get_ValueLong(recordNum) == zoneId &&
                                        idbGroup.Fields[dsdbmField_t.DSDBM_GROUP_GROUP_NUMBER_UI].get_ValueLong(recordNum) == pointer1)
                                    {
                                        name = idbGroup.Fields[dsdbmField_t.DSDBM_GROUP_LABEL].get_ValueString(recordNum);
                                        break;
                                    }
                                }
                                break;
                        }

                        // Any other channel type returns the empty name, ending the search at the
                        // first matching 16-way record.
                        return name;
                    }
                }

                // No 16-way record exists for this zone and position, so the card shows an empty
                // name.
                return string.Empty;
            }
        }
    }
}
