/*
 * Builds combo entries that show only the primary key: each record that the filter keeps yields
 * its key as both the pair's key and its text, so key 42 shows "42". Without a filter, every
 * record of the item is taken.
 */
using System;
using System.Collections.Generic;
using TerminalSupportSoftwareResources.Properties;
using TerminalSupportSoftwareResources;

namespace Types
{
	public class IdOnlyForeignKeyRelationship : ForeignKeyRelationshipBase
    {

        public IdOnlyForeignKeyRelationship(int primaryItemNumber, string primaryKeyUiid)
            : this(primaryItemNumber, primaryKeyUiid, (Iprovider p, int r) => true)
		{ }

        public IdOnlyForeignKeyRelationship(int primaryItemNumber, string primaryKeyUiid, Func<Iprovider, int, bool> selector)
            : base(primaryItemNumber, primaryKeyUiid, selector)
        {}

        protected override KeyValuePair<int, string> GetComboItemByRecord(Iprovider provider, int recordNumber)
        {
            IdbItem item = provider.Items[PrimaryItemNumber];

            int key = item.Fields[PrimaryKeyUiid].get_ValueLong(recordNumber);
            return new KeyValuePair<int, string>(key, key.ToString());
        }
    }
}
