/*
 * Caches database items by number and fetches each one through the supplied delegate the first
 * time it is asked for. Each item is therefore read at most once until the cache is cleared.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Types
{
	public class ItemsReader : IcolDbItems, IEnumerable
	{
		private Dictionary<int, IdbItem> _items = new Dictionary<int, IdbItem>();
		private Func<int, IdbItem> _readItem;
		private Dictionary<string, string> _uiids = new Dictionary<string, string>();

		public ItemsReader(Func<int, IdbItem> readItem)
		{
			_readItem = readItem;
		}

		public void Add(IdbItem item, string key)
		{
			// Stores the item under its own ItemID and does not use the key argument; a second
			// item with the same ItemID throws.
			_items.Add(item.ItemID, item);
		}

        public void AddUIID(string strUIID, string strFieldId)
        {
			// Both strings are upper-cased before storing; adding the same id twice throws.
			_uiids.Add(strUIID.ToUpperInvariant(), strFieldId.ToUpperInvariant());
        }

        /// <summary>
        /// Counts only the items cached so far.
        /// </summary>
        public int Count
        {
			get { return _items.Count(); }
        }

        public IdbItem GetItemByUiid(string uiid)
        {
            throw new NotImplementedException();
        }

        public bool DoesUiidExist(string uiid)
        {
            throw new NotImplementedException();
        }

		public bool Exists(int key)
        {
			return _items.ContainsKey(key);
        }

        public IdbField Field(string strId)
        {
            throw new NotImplementedException();
        }

        public IdbItem this[int key]
        {
			get
			{
				// On a miss, the read delegate is called and its result is cached, whatever it
				// returns.
				if (!_items.ContainsKey(key))
				{
					_items.Add(key, _readItem(key));
				}
				return _items[key];
			}
        }

        /// <summary>
        /// Enumerates the cached entries as key/item pairs, not as bare items.
        /// </summary>
        public IEnumerator GetEnumerator()
        {
			return _items.GetEnumerator();
        }

		public void RemoveAll()
		{
			// Replacing the dictionary drops every cached item, so the next indexer call reads
			// afresh.
			_items = new Dictionary<int, IdbItem>();
		}
    }
}
