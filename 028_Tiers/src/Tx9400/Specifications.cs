using System.Collections.Generic;
using System.Linq;
using System.Text;
using XpaCore.CommonTier;
using DataSchemaDef = Types.DataSchemaDef;

namespace Tiers.Tx9400
{
  /// <summary>
  /// Holds the record limits for a standard terminal, which apply only while the Enhanced terminal
  /// toggle is off.
  /// </summary>
  public class Specifications
  {
    /// <summary>
    /// A RecordLimit equal to this value means the item's own database MaxRecords is used instead
    /// of a fixed standard limit.
    /// </summary>
    internal const int USE_DATABASE_LIMIT = -1;
    private IDictionary<int, StandardLimit> _limitLookup;

    /// <summary>
    /// This leaves the lookup empty, so until it is rebuilt nothing is limited and GetLimit returns
    /// database maximums.
    /// </summary>
    internal void ClearLimitLookup()
    {
      _limitLookup = new Dictionary<int, StandardLimit>();
    }

    public Specifications()
    {
      BuildLimitLookup();
    }

    #region Public Methods

    /// <summary>
    /// Determines if the terminal has the Enhanced terminal toggle ON.
    /// </summary>
    public bool IsEnhanced(Types.Itier tier)
    {
      // The terminal specifications table has a single record, so record 1 is read.
      return tier.CurrentProvider.Items[(int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_TERMINAL_SPECIFICATIONS].Fields[DataSchemaDef.dsdbm_DSD_FIELD_t.DSDBM_ENHANCED_TERMINAL.ToString()].get_ValueLong(1) == (int)dsdbm_enable_t.true_;
    }

    /// <summary>
    /// This callback determines if the feature being toggled should trigger a limit check.
    /// </summary>
    public bool ValidateEnhancedTerminal(Types.Itier tier, bool enabled)
    {
      // MCP-5831: Allow users to download Enhanced levels even with database over Standard limits, but warn them about it.
      if (enabled)
      {
        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouNeedTheEnhancedTerminalSFEOnTheTerminalToUseThisFeature, Microsoft.VisualBasic.MsgBoxStyle.Information);
        // Turning Enhanced on never fails. The message only warns that the terminal needs the
        // matching feature.
        return true;
      }

      // Turning Enhanced off is refused while any limited item exceeds its standard limit.
      return ValidateAllStandardLimits(tier);
    }

    #endregion

    #region Private Methods

    /// <summary>
    /// Build a list of all possibly limited items on a standard terminal.
    /// </summary>
    private void BuildLimitLookup()
    {
      _limitLookup = new Dictionary<int, StandardLimit>();
      
      // Each call also registers the dependent item under its own key. For example, the unit ID
      // list gets a limit of 1000 members alongside the 50 call lists.
      AddRestrictedItem((int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_CALL_LIST_TABLE,                     TerminalSupportSoftwareResources.Properties.Resources.CallList,           TerminalSupportSoftwareResources.Properties.Resources.CallLists,          50,  (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_UNIT_ID_LIST_TABLE,                  (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_CALL_LIST_MEMBER_TABLE,     TerminalSupportSoftwareResources.Properties.Resources.UnitIds,         1000);
      AddRestrictedItem((int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_NETWORK_NXDN_TABLE_MAIN,             TerminalSupportSoftwareResources.Properties.Resources.ChannelProfiles,    50);
      AddRestrictedItem((int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_CHANNEL_SUMMARY_TABLE,               TerminalSupportSoftwareResources.Properties.Resources.Zone,               TerminalSupportSoftwareResources.Properties.Resources.Zones,              50,  (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_CHANNEL_TABLE,                      (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_ZONE_MEMBER_TABLE,          TerminalSupportSoftwareResources.Properties.Resources.Channels,        1000);
      // A record limit of -1 is USE_DATABASE_LIMIT, so talkgroup lists are capped by the database,
      // while their 1000 talkgroups are still limited.
      AddRestrictedItem((int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_TALK_GROUPS_LIST_TABLE,              TerminalSupportSoftwareResources.Properties.Resources.TalkgroupList,      TerminalSupportSoftwareResources.Properties.Resources.TalkgroupLists,    -1,  (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_TALK_GROUP_NUMBER_TABLE,            (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_TALK_GROUPS_LIST_MEMBER_TABLE, TerminalSupportSoftwareResources.Properties.Resources.Talkgroups,   1000);
      AddRestrictedItem((int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_MESSAGE_LIST_TABLE,                  TerminalSupportSoftwareResources.Properties.Resources.MessageList,        TerminalSupportSoftwareResources.Properties.Resources.MessageLists,       50,  (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_MESSAGE_NUMBER_TABLE,               (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_MESSAGE_LIST_MEMBER_TABLE,  TerminalSupportSoftwareResources.Properties.Resources.MessageListMembers, 250);
      AddRestrictedItem((int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_PHONE_LIST_TABLE,                    TerminalSupportSoftwareResources.Properties.Resources.PhoneCallList,      TerminalSupportSoftwareResources.Properties.Resources.PhoneCallLists,     30,  (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_PHONE_NUMBER_TABLE,                (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_PHONE_LIST_MEMBER_TABLE,    TerminalSupportSoftwareResources.Properties.Resources.PhoneCallListMembers, 250);
      AddRestrictedItem((int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_SITE_LIST_TABLE,                     TerminalSupportSoftwareResources.Properties.Resources.SiteList,           TerminalSupportSoftwareResources.Properties.Resources.SiteLists,          50,  (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_SITE_ID_TABLE,                      (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_SITE_LIST_MEMBER_TABLE,     TerminalSupportSoftwareResources.Properties.Resources.SiteListMembers, 1300);
      AddRestrictedItem((int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_STATUS_LIST_TABLE,                   TerminalSupportSoftwareResources.Properties.Resources.StatusList,         TerminalSupportSoftwareResources.Properties.Resources.StatusLists,        50,  (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_STATUS_NUMBER_TABLE,               (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_STATUS_LIST_MEMBER_TABLE,   TerminalSupportSoftwareResources.Properties.Resources.StatusListMembers, 250);
      AddRestrictedItem((int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_NETWORK_APCO_TRUNKED_CONTROL_LIST,   TerminalSupportSoftwareResources.Properties.Resources.ControlChannelList,  TerminalSupportSoftwareResources.Properties.Resources.ControlChannelLists, 50,  (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_NETWORK_APCO_TRUNKED_CONTROL_CHANNEL_TABLE, (int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_NETWORK_APCO_TRUNKED_CONTROL_LIST_MEMBER, TerminalSupportSoftwareResources.Properties.Resources.ControlChannels, 2000);
    }

    /// <summary>
    /// called by ProfileManager to get item limit. The limit could be the database limit or a standard terminal limit for certain items.
    /// </summary>
    /// <returns>The limit for an item.</returns>
    public int GetLimit(Types.Itier tier, int itemNumber)
    {
      // A fixed limit applies only to a listed item on a standard terminal. Every other case falls
      // back to the database MaxRecords.
      if (_limitLookup.ContainsKey(itemNumber) && !IsEnhanced(tier) && _limitLookup[itemNumber].RecordLimit != USE_DATABASE_LIMIT)
      {
        return _limitLookup[itemNumber].RecordLimit;
      }

      return tier.CurrentProvider.Items[itemNumber].MaxRecords;
    }

    /// <summary>
    /// True if the enhanced terminal feature toggle should invoke limit checking on this item.
    /// </summary>
    private bool IsLimitedItem(int itenNumber)
    {
      return _limitLookup.ContainsKey(itenNumber);
    }

    /// <summary>
    /// Iterates over the limited items and ensures that none exceed the restricted Standard limit.
    /// </summary>
    /// <returns>True if no items exceed the restricted limit.</returns>
    internal virtual bool ValidateAllStandardLimits(Types.Itier tier)
    {
      // Every key is checked in untick mode, so the per-item messages are suppressed and a single
      // combined message is shown instead.
      var invalidItems = _limitLookup.Where(kv => !ValidateStandardLimit(tier, kv.Key, true));
      if (invalidItems.Any())
      {
        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Info_MaximumLimitsExceededForStandardTerminal, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, System.Environment.NewLine, FormatLimitedItems(tier, invalidItems));
        return false;
      }

      return true;
    }

    /// <summary>
    /// Validates an item against the standard terminal limits.
    /// </summary>
    /// <param name="tier"></param>
    /// <param name="itemNumber"></param>
    /// <param name="onUntick">This validation event was called as a result of user unticking the Enhanced terminal checkbox.</param>
    /// <returns>True if valid.</returns>
    /// <remarks>
    /// If a use trys to untick the Enhanced restriction, +1 record is allowable.
    /// </remarks>
    internal virtual bool ValidateStandardLimit(Types.Itier tier, int itemNumber, bool onUntick = false)
    {
      // The tolerance of 1 turns the check into count <= limit, so being exactly at the limit is
      // allowed when unticking. When adding, the check is count < limit, so one more record still
      // fits.
      int tolerance = (onUntick) ? 1 : 0;
      bool valid = false;
      Types.IdbItem item;

      if (!IsLimitedItem(itemNumber) || (IsEnhanced(tier) && !onUntick))
      {
        valid = true; // There is no limit, or the Enhanced terminal restriction has been lifted.
      }
      else
      {
        StandardLimit limit = _limitLookup[itemNumber];
        if (limit.RecordLimit == Specifications.USE_DATABASE_LIMIT)
        {
          // Limit is a struct copy, so this resolved value is used only during this call and is
          // never stored back into the lookup.
          limit.RecordLimit = tier.CurrentProvider.Items[itemNumber].MaxRecords;
        }

        item = tier.CurrentProvider.Items[limit.ItemToCheck];

        // This counts ItemToCheck, which the registration code sets to the item's own number, so
        // the key item itself is counted.
        if (item.RecordCount < limit.RecordLimit + tolerance)
        {
          valid = true; // Limit not violated

          // Is this a compound limit? (ex: Max talkgroups = 1000, Max talkgroup lists = 50, Max talkgroups per talkgroup list = 20)
          // On untick this is a special event, the compound limit isn't checked.
          if (limit.DependentItemToCheck != 0 &&
            tier.CurrentProvider.Items[limit.DependentItemToCheck].RecordCount >= limit.DependentItemRecordLimit + tolerance &&
            !onUntick)
          {
            tier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.Info_MaximumDependentReached_CannotAddAnother, 
              limit.ItemName,
              limit.DependentItemName,
              limit.ItemNamePlural,
              limit.DependentItemRecordLimit,
              System.Environment.NewLine), Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
            valid = false; // Limit violation on compound
          }
        }
        else if (!onUntick)
        {
          tier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.Info_MaximumNumberAllowedForStandardIs, 
            limit.ItemNamePlural,
            tier.CurrentTierInfo.Description,
            limit.RecordLimit,
            System.Environment.NewLine), Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
        }
      }

      return valid;
    }

    /// <summary>
    /// Maps a list of Standard Limit items to a formatted nice string to display to the user.
    /// </summary>
    /// <example>Max talkgroup lists 25 of 50</example>
    private string FormatLimitedItems(Types.Itier tier, IEnumerable<KeyValuePair<int, StandardLimit>> invalidItems)
    {
      StringBuilder sb = new StringBuilder();

      foreach (var item in invalidItems)
      {
        // Each line shows the plural name, the current count and the limit, for example "Call
        // lists 60 of 50".
        sb.AppendLine(string.Format(TerminalSupportSoftwareResources.Properties.Resources.Info_MaximumLimitsExceededItemFormat, 
          item.Value.ItemNamePlural, 
          tier.CurrentProvider.Items[item.Value.ItemToCheck].RecordCount, 
          item.Value.RecordLimit));
      }

      return sb.ToString();
    }

    /// <summary>
    /// Adds an item to the lookup that will be checked when the Enhanced terminal setting is toggled.
    /// </summary>
    internal void AddRestrictedItem(int itemNumber, string itemNamePlural, int recordLimit)
    {
      AddRestrictedItem(itemNumber, string.Empty, itemNamePlural, recordLimit, 0, 0, string.Empty, 0);
    }

    /// <summary>
    /// Adds an item to the lookup that will be checked when the Enhanced terminal setting is toggled.
    /// </summary>
    internal void AddRestrictedItem(int itemNumber, string itemName, string itemNamePlural, int recordLimit, 
      int dependentItem, int dependentItemToCheck, string dependentItemNamePlural, int dependentItemRecordLimit)
    {
      // Records for one item carry no DependentItemToCheck, so zero means no compound check.
      StandardLimit defaults = default(StandardLimit);
      defaults.ItemToCheck = itemNumber;
      defaults.ItemName = itemName;
      defaults.ItemNamePlural = itemNamePlural;
      defaults.RecordLimit = recordLimit;
      defaults.DependentItemToCheck = dependentItemToCheck;
      // The plural dependent name is stored in DependentItemName and is used in the compound-limit
      // message.
      defaults.DependentItemName = dependentItemNamePlural;
      defaults.DependentItemRecordLimit = dependentItemRecordLimit;

      // Dictionary.Add throws when a key is already present, so no item or dependent item may be
      // registered twice.
      _limitLookup.Add(itemNumber, defaults);

      // Add any compound limits that are not shown elsewhere.
      if (dependentItem != 0)
      {
          StandardLimit compoundLimit = default(StandardLimit);
          compoundLimit.ItemToCheck = dependentItemToCheck;
          compoundLimit.ItemNamePlural = dependentItemNamePlural;
          compoundLimit.RecordLimit = dependentItemRecordLimit;

          // The dependent entry uses its own ItemToCheck and has no compound part, so it is
          // limited just like a single item.
          _limitLookup.Add(dependentItem, compoundLimit);
      }
    }

    internal struct StandardLimit
    {
      public int ItemToCheck;
      public string ItemName;
      public string ItemNamePlural;
      public int RecordLimit;
      public int DependentItemToCheck;
      public string DependentItemName;
      public int DependentItemRecordLimit;
      public int RawItem;
    }
    #endregion
  }
}
