/*
 * Maps numeric item ids to items, and maps UIIDs to field ids of the form item id, dot, field
 * name, with both UIID and field id upper-cased when stored. Field and the indexers resolve either
 * kind of reference to an item and field, returning placeholder items or fields rather than
 * throwing when nothing matches.
 */
using System;
using System.Collections.Generic;
using Types;
using XpaCore;
using Microsoft.VisualBasic;
using System.Linq;

namespace DataProvider
{
	internal class colDbItems : IcolDbItems, System.Collections.IEnumerable
	{
        private Dictionary<int, IdbItem> _itemsById = new Dictionary<int, IdbItem>();
        private Dictionary<string, string> _fieldIdsByUiid = new Dictionary<string, string>();
		private clsProviderUtils _providerUtils = new clsProviderUtils();

		/// <summary>
		/// The key must be numeric: a non-numeric key throws ArgumentException before the empty
		/// check is reached, and a duplicate id throws from Dictionary.Add.
		/// </summary>
		public void Add(IdbItem item, string key)
		{
			if (!CommonGlobals.IsNumeric(key))
			{
				throw new System.ArgumentException();
			}
            if (!string.IsNullOrEmpty(key))
            {
                _itemsById.Add(int.Parse(key), item);
            }
            else
            {
                throw new System.ArgumentNullException();
            }
		}

		/// <summary>
		/// The field id needs a dot, since TryGetItemIdFromUIID splits it there; adding the same
		/// UIID twice throws.
		/// </summary>
		public void AddUIID(string uiid, string fieldId)
		{
            _fieldIdsByUiid.Add(uiid.ToUpperInvariant(), fieldId.ToUpperInvariant());
		}

		public int Count
		{
			get
			{
				return _itemsById.Count();
			}
		}
		
		public bool DoesUiidExist(string uiid)
		{
            if (_fieldIdsByUiid.ContainsKey(uiid.ToUpperInvariant()))
			{
				String itemId = null;
				if (TryGetItemIdFromUIID(uiid, ref itemId) && _itemsById.ContainsKey(int.Parse(itemId)))
				{
					return true;
				}
			}
			return false;
		}

        public bool Exists(Int32 key)
		{
            return _itemsById.ContainsKey(key);
		}

        /// <summary>
        /// Accepts either a field id such as "12.NAME" or a UIID, and anything else gives
        /// clsDbField.UndefinedField. A recognised id whose item or field is missing ends in
        /// GetFakeItem or in the fields indexer's placeholder.
        /// </summary>
        public IdbField Field(String fieldId)
        {
            String itemId = string.Empty;
            String fieldName = string.Empty;

            if (CommonGlobals.IsNullOrEmptyOrUndefined(fieldId))
			{
				return clsDbField.UndefinedField(fieldId);
			}
			
			// Retrieve item id if fieldId is a field id
			if (_providerUtils.IsFieldId(fieldId, ref itemId, ref fieldName))
			{
			}
			else if (TryGetItemIdFromUIID(fieldId, ref itemId, ref fieldName))
			{
			}
			else
			{
				return clsDbField.UndefinedField(fieldId);
			}
                        
			return this[int.Parse(itemId)][fieldName];
        }

        /// <summary>
        /// The placeholder item carries one derived field under key "1", so its NonDerivedCount is
        /// zero.
        /// </summary>
        private IdbItem GetFakeItem(int itemId = 0)
        {
            var fakeItem = new clsDbItem();
            fakeItem.ItemID = itemId;

            var fakeField = new clsDbField();
            fakeField.Derived = true;
            fakeItem.Fields.Add(fakeField, "1");

            return fakeItem;
        }

        public IdbItem GetItemByUiid(string uiid)
		{
            String itemId = null;

            // Only the UIID mapping is checked here, so a mapped item id missing from the
            // dictionary makes the indexer throw KeyNotFoundException; DoesUiidExist checks both.
            if (TryGetItemIdFromUIID(uiid, ref itemId))
			{
                return _itemsById[int.Parse(itemId)];
			}
            else
            {
                return GetFakeItem();
            }
		}

        public IdbItem this[int itemId]
        {
            get
            {
                IdbItem item = null;

	            if (_itemsById.TryGetValue(itemId, out item))
                    return item;
                else
                    return GetFakeItem(itemId);
            }
        }

        public System.Collections.IEnumerator GetEnumerator()
        {
            return _itemsById.Values.GetEnumerator();
        }

		private bool TryGetItemIdFromUIID(string strUIID, ref string itemId)
		{
			string fieldName = null;

			return TryGetItemIdFromUIID(strUIID, ref itemId, ref fieldName);
		}

		private bool TryGetItemIdFromUIID(string strUIID, ref string itemId, ref string strFieldName)
		{
			string strFieldId = string.Empty;
			int dblMarker = 0;

            if (_fieldIdsByUiid.ContainsKey(strUIID.ToUpperInvariant()))
			{
                strFieldId = _fieldIdsByUiid[strUIID.ToUpperInvariant()];
				
				// String is a uiid with an associated field
				// Extract the item id and field name
                dblMarker = Strings.InStr(1, strFieldId, ".", CompareMethod.Binary);
                // InStr returns the 1-based position of the first dot, so "12.NAME" splits into
                // "12" and "NAME".
                itemId = Strings.Left(strFieldId, dblMarker - 1);
                strFieldName = Strings.Mid(strFieldId, dblMarker + 1);
				return true;
			}
			else
			{
				return false;
			}
		}

        public void RemoveAll()
        {
            _itemsById.Clear();
            _fieldIdsByUiid.Clear();
        }
	}
}
