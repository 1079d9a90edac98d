/*
 * Holds the record limits of a standard (non-enhanced) terminal and checks tables against them.
 * The constructor fills a lookup keyed by item number: one entry per list table and, for most, a
 * second entry for a related member or dependent table. GetLimit returns a fixed limit from this
 * lookup, or the database item's MaxRecords when the terminal is enhanced, the item is not listed,
 * or its limit is USE_DATABASE_LIMIT. When the enhanced flag is switched off,
 * ValidateEnhancedTerminal re-checks every listed item and reports all exceeded ones in one
 * message.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Security.Policy;
using System.Text;
using TerminalSupportSoftwareResources;
using TM9000;
using Types;
using XpaCore;
using XpaGlobals;
using Properties = TerminalSupportSoftwareResources.Properties;

namespace Tx9400
{
    public class clsSpecifications
    {
        /// <summary>
        /// Marks an entry whose limit is the database item's MaxRecords instead of a fixed number.
        /// </summary>
        internal const int USE_DATABASE_LIMIT = -1;
        private IDictionary<int, StandardLimit> _limitLookup;

        /// <summary>
        /// After this, no item counts as limited and GetLimit returns MaxRecords until entries are
        /// added again.
        /// </summary>
        internal void ClearLimitLookup()
        {
            _limitLookup = new Dictionary<int, StandardLimit>();
        }

        /// <summary>
        /// One limit entry: the table counted, its display names, its fixed record limit and,
        /// optionally, a second table whose record count is checked against its own limit.
        /// </summary>
        internal struct StandardLimit
        {
            public int ItemToCheck;
            public string ItemName;
            public string ItemNamePlural;
            public int RecordLimit;
            public int RawItem;
            public int DependentItemToCheck;
            public string DependentItemName;            
            public int DependentItemRecordLimit;
        }

        public clsSpecifications()
        {
            BuildLimitLookup();
        }

        /// <summary>
        /// The terminal is enhanced only when the first signaling system info record holds 1 in the
        /// enhanced terminal field; any other value counts as standard.
        /// </summary>
        public bool IsEnhanced(Itier objTier)
        {
            return objTier.CurrentProvider.Items[(int)XpaPublicTable.DSDBM_SIGNALING_SYSTEM_INFO].Fields[clsXpaUiId.s_EnhancedTerminalName].get_ValueLong(XpaGlobalField.DSDBM_FIRST_RECORD) == 1;
        }

        /// <summary>
        /// Turning enhanced on is accepted after an information message. Turning it off is accepted
        /// only if every current count fits the standard limits.
        /// </summary>
        public bool ValidateEnhancedTerminal(Itier tier, bool enabled)
        {
            if (enabled)
            {
                tier.Messenger.MsgBox(Properties.Resources.YouNeedTheEnhancedTerminalSFEOnTheTerminalToUseThisFeature, Microsoft.VisualBasic.MsgBoxStyle.Information);
                
                return true;
            }

            return ValidateAllStandardLimits(tier);
        }

        private void BuildLimitLookup()
        {
            _limitLookup = new Dictionary<int, StandardLimit>();

            // A call with a dependent adds two entries. For example, call lists get a limit of 50
            // with unit ids checked at 1000, and the talkgroup list members key gets its own entry
            // that counts units against 1000.
            AddRestrictedItem((int)XpaPublicTable.DSDBM_TALKGROUP_LISTS, Properties.Resources.CallList,
                Properties.Resources.CallLists,
                50,
                (int)XpaPublicTable.DSDBM_TALKGROUP_LIST_MEMBERS, (int)XpaPublicTable.DSDBM_UNITS, Properties.Resources.UnitIds,
                1000);
            AddRestrictedItem((int)XpaPublicTable.DSDBM_CHANNEL_PROFILES, Properties.Resources.ChannelProfiles, 50);
            AddRestrictedItem((int)XpaPublicTable.DSDBM_ZONE_LIST, Properties.Resources.Zone,
                Properties.Resources.Zones,
                50,
                (int)XpaPublicTable.DSDBM_ZONE_CHANNELS, (int)XpaPublicTable.DSDBM_CHANNELS, Properties.Resources.Channels,
                1000);
            // Talkgroup lists have no fixed count; their limit is the database MaxRecords.
            AddRestrictedItem((int)XpaPublicTable.DSDBM_TALKGROUP_LIST, Properties.Resources.TalkgroupList,
                Properties.Resources.TalkgroupLists,
                USE_DATABASE_LIMIT,
                (int)XpaPublicTable.DSDBM_TALKGROUPS, (int)XpaPublicTable.DSDBM_TALKGROUP_PROFILES, Properties.Resources.Talkgroups,
                1000);
            AddRestrictedItem((int)XpaPublicTable.DSDBM_MESSAGE_LISTS, Properties.Resources.MessageList,
                Properties.Resources.MessageLists,
                50,
                (int)XpaPublicTable.DSDBM_MESSAGE_LIST_MEMBERS, (int)XpaPublicTable.DSDBM_MESSAGE_FAST, Properties.Resources.MessageListMembers,
                250);
            AddRestrictedItem((int)XpaPublicTable.DSDBM_PHONE_CALL_LIST, Properties.Resources.PhoneCallList,
                Properties.Resources.PhoneCallLists,
                30,
                (int)XpaPublicTable.DSDBM_PHONE_CALL_LIST_MEMBERS, (int)XpaPublicTable.DSDBM_CONTACTS, Properties.Resources.PhoneCallListMembers,
                250);
            AddRestrictedItem((int)XpaPublicTable.DSDBM_SITE_LIST, Properties.Resources.SiteList,
                Properties.Resources.SiteLists,
                50,
                (int)XpaPublicTable.DSDBM_SITES, (int)XpaPublicTable.DSDBM_SITE_LIST_MEMBERS, Properties.Resources.SiteListMembers,
                1300);
            AddRestrictedItem((int)XpaPublicTable.DSDBM_STATUS_LIST, Properties.Resources.StatusList,
                Properties.Resources.StatusLists,
                50,
                (int)XpaPublicTable.DSDBM_STATUS_LIST_MEMBERS, (int)XpaPublicTable.DSDBM_STATUS_FAST, Properties.Resources.StatusListMembers,
                250);
            AddRestrictedItem((int)XpaPublicTable.DSDBM_CONTROL_CHANNEL_LIST, Properties.Resources.ControlChannelList,
                Properties.Resources.ControlChannelLists,
                50,
                (int)XpaPublicTable.DSDBM_CONTROL_CHANNEL_LIST_ID, (int)XpaPublicTable.DSDBM_CONTROL_CHANNELS, Properties.Resources.ControlChannels,
                2000);
        }

        /// <summary>
        /// For example, channel profiles give 50 on a standard terminal and the item's MaxRecords
        /// on an enhanced one; an unlisted item always gives MaxRecords.
        /// </summary>
        public int GetLimit(Itier tier, int itemNumber)
        {
            if (_limitLookup.ContainsKey(itemNumber) && !IsEnhanced(tier)
                && _limitLookup[itemNumber].RecordLimit != USE_DATABASE_LIMIT)
            {
                return _limitLookup[itemNumber].RecordLimit;
            }
            else return tier.CurrentProvider.Items[itemNumber].MaxRecords;
        }

        private bool IsLimitedItem(int itenNumber)
        { 
            return _limitLookup.ContainsKey(itenNumber);
        }

        internal virtual bool ValidateAllStandardLimits(Itier tier)
        {
            // Despite its name, this query holds the failing entries. It is deferred: Any runs it
            // and FormatLimitedItems runs it again. Each run validates with onUntick true, which
            // shows no message, so only the combined message appears.
            var recordIsWithinLimits = _limitLookup.Where(kv => !ValidateStandardLimit(tier, kv.Key, true));

            if(recordIsWithinLimits.Any())
            {
                
                tier.Messenger.MsgBox(Properties.Resources.Info_MaximumLimitsExceededForStandardTerminal,
                    Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Environment.NewLine, FormatLimitedItems(tier, recordIsWithinLimits));
                return false;
            }
            return true;
        }

        internal virtual bool ValidateStandardLimit(Itier tier, int itemNumber, bool onUntick = false)
        {
            // Re-checking existing data allows a count equal to the limit, while an add needs room
            // for one more. With a limit of 50, adding passes at 49 records and fails at 50; the
            // untick check passes at 50 and fails at 51.
            int adjust = onUntick ? 1 : 0;
            bool isValid = false;

            // An unlisted item always passes. An enhanced terminal also passes, except on the
            // untick re-check, where the standard limit applies.
            if (!IsLimitedItem(itemNumber) | ((IsEnhanced(tier) & !onUntick)))
            {
                isValid = true;
            }
            else
            {
                var limitedItem = _limitLookup[itemNumber];

                // StandardLimit is a struct, so this changes only the local copy and the lookup
                // keeps USE_DATABASE_LIMIT.
                if (limitedItem.RecordLimit == USE_DATABASE_LIMIT)
                {
                    limitedItem.RecordLimit = tier.CurrentProvider.Items[itemNumber].MaxRecords;
                }

                if (tier.CurrentProvider.Items[limitedItem.ItemToCheck].RecordCount < limitedItem.RecordLimit + adjust)
                {
                    isValid = true;

                    // The dependent table is checked only on add. For example, a call list is
                    // refused when the unit table already holds 1000 records, even if fewer than
                    // 50 call lists exist.
                    if (limitedItem.DependentItemToCheck != 0
                        && tier.CurrentProvider.Items[limitedItem.DependentItemToCheck].RecordCount >= limitedItem.DependentItemRecordLimit + adjust &&
                        !onUntick)
                    {
                        tier.Messenger.MsgBox(string.Format(Properties.Resources.Info_MaximumDependentReached_CannotAddAnother,
                           (object)limitedItem.ItemName, (object)limitedItem.DependentItemName, (object)limitedItem.ItemNamePlural, limitedItem.DependentItemRecordLimit, (object)Environment.NewLine),
                           Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        isValid = false;
                    }
                }
                else if (!onUntick)
                {
                    tier.Messenger.MsgBox(string.Format(Properties.Resources.Info_MaximumNumberAllowedForStandardIs,
                        (object)limitedItem.ItemNamePlural, (object)tier.CurrentTierInfo.Description, limitedItem.RecordLimit, (object)Environment.NewLine),
                        Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                }
            }

            return isValid;
        }

        /// <summary>
        /// Writes one line per failing entry with its plural name, current record count and
        /// RecordLimit.
        /// </summary>
        private string FormatLimitedItems(Itier tier, IEnumerable<KeyValuePair<int, StandardLimit>> invalidItems)
        {
            StringBuilder sb = new StringBuilder();

            foreach (var item in invalidItems)
            {
                sb.AppendLine(string.Format(Properties.Resources.Info_MaximumLimitsExceededItemFormat, 
                    (object)item.Value.ItemNamePlural, (object)tier.CurrentProvider.Items[item.Value.ItemToCheck].RecordCount, (object)item.Value.RecordLimit));
            }
            return sb.ToString();
        }

        /// <summary>
        /// Registers an item with no dependent; zero dependent numbers mean no second entry and no
        /// dependent check.
        /// </summary>
        internal void AddRestrictedItem(
                int itemNumber, string itemNamePlural, int recordLimit)
        {
            AddRestrictedItem(itemNumber, string.Empty, itemNamePlural, recordLimit,
                0, 0, string.Empty, 0);
        }

        /// <summary>
        /// dependentItem is only the key of the second entry. dependentItemToCheck is the table
        /// that both the second entry and the main entry's dependent check actually count.
        /// </summary>
        internal void AddRestrictedItem(
                int itemNumber, string itemName, string itemNamePlural, int recordLimit, 
                int dependentItem, int dependentItemToCheck, string dependentItemNamePlural, int dependentItemRecordLimit)
        {
            var limit = new StandardLimit
                        {
                            ItemToCheck = itemNumber,
                            ItemName = itemName,
                            ItemNamePlural = itemNamePlural,
                            RecordLimit = recordLimit,
                            DependentItemToCheck = dependentItemToCheck,
                            DependentItemName = dependentItemNamePlural,
                            DependentItemRecordLimit = dependentItemRecordLimit
                        };
            // Dictionary.Add throws on a key already present, so each item number can be
            // registered only once per lookup.
            _limitLookup.Add(itemNumber, limit);

            if (dependentItem != 0)
            {
                // The second entry has no singular name and no dependent of its own, so validating
                // it checks only its RecordLimit.
                var dependentLimit = new StandardLimit
                                        {
                                            ItemToCheck = dependentItemToCheck,
                                            ItemNamePlural = dependentItemNamePlural,
                                            RecordLimit = dependentItemRecordLimit
                                        };

            _limitLookup.Add(dependentItem, dependentLimit);
            }
        }
    }
}
