/*
 * Keeps an ordered list of key/value string pairs for combo boxes, together with a shadow
 * dictionary of keys so that each key appears at most once. Every add and insert path ends in the
 * pair-taking Add or Insert, which silently drops a pair whose key is already present. The remove
 * paths go through RemoveAt or Remove, so the dictionary stays in step with the list. The base
 * members are hidden with new, so only calls made through a ComboItems reference keep the two in
 * step.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using TerminalSupportSoftwareResources.Properties;
using TerminalSupportSoftwareResources;

namespace Types
{
	public class ComboItems : List<KeyValuePair<string, string>>
	{
		/// <summary>
		/// Maps each key in the list to its value, so GetValue and ContainsKey read it instead of
		/// scanning the list.
		/// </summary>
		Dictionary<string, string> _keys;

		public ComboItems()
		{
			_keys = new Dictionary<string, string>();
		}

		public ComboItems(List<string> indexes, List<string> items)
		{
			_keys = new Dictionary<string, string>();
			// Pairs items with indexes by position: with indexes ["1"] and items ["a","b"] the
			// list becomes ("1","a") then ("b","b"), because an item with no index uses itself as
			// the key. Indexes beyond the item count are ignored.
			for (int i = 0; i <= items.Count - 1; i++)
			{
				if (i > indexes.Count - 1)
				{
					Add(items[i], items[i]);
				}
				else
				{
					Add(indexes[i], items[i]);
				}
			}
		}

		public void Add(string keyAndValue)
		{
			Add(keyAndValue, keyAndValue);
		}

		public void Add(string key, string value)
		{
			KeyValuePair<string, string> kv = new KeyValuePair<string, string>(key, value);
			Add(kv);
		}

		/// <summary>
		/// A pair whose key is already present is dropped without error, even when its value
		/// differs.
		/// </summary>
		public new void Add(KeyValuePair<string, string> item)
		{
			if (!_keys.ContainsKey(item.Key))
			{
				_keys.Add(item.Key, item.Value);
				base.Add(item);
			}
		}

		public string GetValue(string key)
		{
			// Throws KeyNotFoundException when the key is absent.
			return _keys[key];
		}

		public bool ContainsValue(object value)
		{
			// Compares each value with value.ToString(), so the number 5 matches the string "5";
			// value must not be null.
			return this.Any(kv => kv.Value == value.ToString());
		}

        public bool ContainsKey(object varKey)
        {
			return _keys.ContainsKey(varKey.ToString());
        }

		public IEnumerable<String> Values()
		{
			return this.Select(kv => kv.Value);
		}

		public new void AddRange(IEnumerable<KeyValuePair<string, string>> collection)
		{
			foreach (KeyValuePair<string, string> item in collection)
			{
				Add(item);
			}
		}

		public new void Clear()
		{
			base.Clear();
			_keys.Clear();
		}

		public new void Insert(int index, string keyAndValue)
		{
			Insert(index, keyAndValue, keyAndValue);
		}

		public new void Insert(int index, string key, string value)
		{
			Insert(index, new KeyValuePair<string, string>(key, value));
		}

		public new void Insert(int index, KeyValuePair<string, string> item)
		{
			if (!_keys.ContainsKey(item.Key))
			{
				_keys.Add(item.Key, item.Value);
				base.Insert(index, item);
			}
		}

		public void InsertZero()
		{
			// Unlike Add, this throws instead of skipping when the key is already there. Otherwise
			// it puts ("0", "") at the top.
			if (ContainsKey("0"))
			{
				throw new ArgumentException(NotTranslated.Exception_InsertNoneCreatesDuplicate);
			}
			Insert(0, "0", string.Empty);
		}

		public void InsertEmpty()
		{
			if (ContainsKey(string.Empty))
			{
				throw new ArgumentException(NotTranslated.Exception_InsertNoneCreatesDuplicate);
			}
			Insert(0, string.Empty, string.Empty);
		}

		/// <summary>
		/// Index advances only as items are taken, so the order is kept and a skipped duplicate
		/// does not shift where the later items go.
		/// </summary>
		public new void InsertRange(int index, IEnumerable<KeyValuePair<string, string>> collection)
		{
			foreach (KeyValuePair<string, string> item in collection)
			{
				if (!_keys.ContainsKey(item.Key))
				{
					Insert(index, item);
					index++;
				}
			}
		}

		public new void RemoveAt(int index)
		{
			// The key is read before the removal, because afterwards this index points at the next
			// pair.
			string key = this[index].Key;
			base.RemoveAt(index);
			_keys.Remove(key);
		}

		public new void RemoveRange(int index, int count)
		{
			// Removing at the same index count times works because each removal shifts the later
			// pairs down; index plus count must not pass the end.
			for (int i = 0; i < count; i++)
			{
				this.RemoveAt(index);
			}
		}

		public new bool Remove(KeyValuePair<string, string> item)
		{
			// KeyValuePair equality compares both key and value, so a pair with a known key but a
			// different value removes nothing and the key stays.
			if (base.Remove(item))
			{
				_keys.Remove(item.Key);
				return true;
			}
			else
			{
				return false;
			}
		}

		public new int RemoveAll(Predicate<KeyValuePair<string, string>> predicate)
		{
			int numRemoved = 0;
			int index = 0;
			// The index advances only when nothing was removed, because RemoveAt shifts the next
			// pair into the current slot.
			while (index < this.Count)
			{
				if (predicate(this[index]))
				{
					this.RemoveAt(index);
					numRemoved++;
				}
				else
				{
					index++;
				}
			}

			return numRemoved;
		}

		public void RemoveIfNotAlphaBuild(int key, bool isAlpha)
		{
			if (!isAlpha)
			{
				// Removes the pair keyed by the number as text when the build is not alpha; with
				// key 7 and isAlpha false, the pair keyed "7" goes.
				this.RemoveAll(k => k.Key == key.ToString());
			}
		}

		public void SortWithNoneAtTop(int noneValue)
		{
			string noneActionId = noneValue.ToString();
			// With noneValue 0 and pairs ("2","b"), ("0",""), ("1","a"): the none pair is lifted
			// out, the rest are sorted by value to ("1","a"), ("2","b"), and ("0","") goes back on
			// top.
			int noneIndex = FindIndex(kv => kv.Key == noneActionId);
			KeyValuePair<string, string> noneItem = new KeyValuePair<string, string>();
			if (noneIndex != -1)
			{
				noneItem = this[noneIndex];
				// RemoveAt also drops the key from the dictionary, which lets the later Insert at
				// the top succeed instead of being skipped as a duplicate.
				this.RemoveAt(noneIndex);
			}

			Sort(new KeyValuePairValueComparer<string, string>());
			if (noneIndex != -1)
			{
				Insert(0, noneItem);
			}
		}
	}
}
