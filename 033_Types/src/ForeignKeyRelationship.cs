/*
 * Builds combo entries from a database item. For each record that the base class's selector keeps,
 * the key comes from the primary key field and the text from a value field, optionally combined
 * with a key through a format resource. The five-argument constructor can tie the shown key to a
 * second field instead of the primary key. All constructors chain to the selector constructor,
 * which refuses a blank value field id; without a selector, every record is taken.
 */
using System;
using System.Collections.Generic;
using TerminalSupportSoftwareResources.Properties;
using TerminalSupportSoftwareResources;

namespace Types
{
	public class ForeignKeyRelationship : ForeignKeyRelationshipBase
    {
        private string _valueUiid;
        private string _valueKeyUiid;
        private bool _valueKeySet;
        /// <summary>
        /// When true, the shown text combines a key with the value; otherwise it is the value
        /// alone.
        /// </summary>
        private bool _includeKey;

        public string ValueUiid
        {
            get { return _valueUiid; }
        }

        public string ValueKeyUiid
        {
            get { return _valueKeyUiid; }
        }

		public bool IncludeKey
		{
			get { return _includeKey; }
		}
		

		public ForeignKeyRelationship(int primaryItemNumber, string primaryKeyUiid, string valueUiid, bool includeKey)
			: this(primaryItemNumber, primaryKeyUiid, valueUiid, includeKey, (Iprovider p, int r) => true)
		{ }


		/// <summary>
		/// This chains first, so the value field check runs before the key field is stored; a null
		/// or empty valueKeyUiid leaves the primary key as the shown key.
		/// </summary>
		public ForeignKeyRelationship(int primaryItemNumber, string primaryKeyUiid, string valueKeyUiid, string valueUiid, bool includeKey)
			: this(primaryItemNumber, primaryKeyUiid, valueUiid, includeKey, (Iprovider p, int r) => true)
		{
			_valueKeyUiid = valueKeyUiid;
			_valueKeySet = !string.IsNullOrEmpty(valueKeyUiid);
		}
			

		public ForeignKeyRelationship(int primaryItemNumber, string primaryKeyUiid, string valueUiid, bool includeKey, Func<Iprovider, int, bool> selector)
			: base(primaryItemNumber, primaryKeyUiid, selector)
		{
			if (string.IsNullOrWhiteSpace(valueUiid))
			{
				throw new ArgumentException("This method requires valueUiid to be set.");
			}

			_valueUiid = valueUiid;
			_includeKey = includeKey;
		}

        protected override KeyValuePair<int, string> GetComboItemByRecord(Iprovider provider, int recordNumber)
        {
            IdbItem item = provider.Items[PrimaryItemNumber];

            int key = item.Fields[PrimaryKeyUiid].get_ValueLong(recordNumber);

            string value = null;
            IdbField valueField = item.Fields[ValueUiid];
            // Hex vector fields are read as numbers and shown as decimal text; every other field
            // type is read as a string.
            if (valueField.VectorType == IeComVectorType.ecVectorHex)
            {
                value = valueField.get_ValueLong(recordNumber).ToString();
            }
            else
            {
                value = valueField.get_ValueString(recordNumber);
            }

            // The returned key stays the primary key even when the text uses the separate key
            // field, so choosing an entry still yields the primary key.
            int keyForDisplayValue = key;
            if (_valueKeySet)
            {
                keyForDisplayValue = item.Fields[ValueKeyUiid].get_ValueLong(recordNumber);
            }
            return new KeyValuePair<int, string>(key, GetDisplayString(keyForDisplayValue, value));
        }

        private string GetDisplayString(int key, string value)
        {
            if (IncludeKey)
            {
                // Formats with the key as the first argument and the value as the second.
                return string.Format(
                    Resources.Tk0_Dash_Tk1,
                    key,
                    value);
            }
            else
            {
                return value;
            }
        }
    }
}
