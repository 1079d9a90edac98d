/*
 * Holds what every foreign-key relationship needs: an item number, a primary key field id and a
 * record filter. GetItems runs the filter over the item's records and lets the subclass build one
 * entry per kept record through GetComboItemByRecord.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Types
{
	public abstract class ForeignKeyRelationshipBase : IForeignKeyRelationship
	{
		private int _primaryItemNumber;
		private string _primaryKeyUiid;
		private Func<Iprovider, int, bool> _selector;

		public int PrimaryItemNumber
		{
			get { return _primaryItemNumber; }
		}

		public string PrimaryKeyUiid
		{
			get { return _primaryKeyUiid; }
		}

        public bool Selector(Iprovider provider, int recordNumber)
        {
            return _selector(provider, recordNumber);
        }

		public ForeignKeyRelationshipBase(int primaryItemNumber, string primaryKeyUiid, Func<Iprovider, int, bool> selector)
		{
			// A blank key field id is refused here, so subclasses can rely on it being set.
			if (string.IsNullOrWhiteSpace(primaryKeyUiid))
			{
				throw new ArgumentException("This method requires primaryKeyUiid to be set.");
			}
			
			_primaryItemNumber = primaryItemNumber;
			_primaryKeyUiid = primaryKeyUiid;
            _selector = selector;
		}
        
        protected abstract KeyValuePair<int, string> GetComboItemByRecord(Iprovider provider, int recordNumber);

        public IEnumerable<KeyValuePair<int, string>> GetItems(Iprovider provider)
		{
		    IdbItem item = provider.Items[PrimaryItemNumber];
            // The query is deferred: records are read and filtered only when the result is
            // enumerated, and again on each enumeration.
            return from recordNumber in item.RecordNumbers
                   where Selector(provider, recordNumber)
                   select GetComboItemByRecord(provider, recordNumber);
		}
	}
}
