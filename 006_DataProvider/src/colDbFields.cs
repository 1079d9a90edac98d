/*
 * Stores database fields in a Visual Basic Collection under upper-cased keys, so lookups ignore
 * the case of the key. It hands back a placeholder field instead of failing for unknown keys.
 */
using System;
using Microsoft.VisualBasic;
using Types;

namespace DataProvider
{
    [Serializable]
    public class colDbFields : IcolDbFields, System.Collections.IEnumerable
    {
        private Microsoft.VisualBasic.Collection mcol = new Microsoft.VisualBasic.Collection();

        /// <summary>
        /// A null or empty key adds the field without a key, reachable only by position or
        /// enumeration; adding a key already present makes Collection.Add throw.
        /// </summary>
        public void Add(IdbField obj, String strKey)
        {
            if (!string.IsNullOrEmpty(strKey))
            {
                strKey = strKey.ToUpperInvariant();
                this.mcol.Add(obj, strKey,null,null);
            }
            else
            {
                this.mcol.Add(obj, null,null,null);
            }
        }

        public int Count
        {
            get
            {	
                return this.mcol.Count;
            }
        }

        public bool Exists(string strKey)
        {
            if (!string.IsNullOrEmpty(strKey))
            {
                return this.mcol.Contains(strKey.ToUpperInvariant());
            }
            else
            {
                return false;
            }
        }

        public IdbField this[string strKey]
        {
            get
            {
                IdbField field = null;

                strKey = strKey.ToUpperInvariant();

                // A missing key returns a new clsDbField with DataType set to -1, which is not
                // stored in the collection; a null key throws on ToUpperInvariant above.
                if (!this.mcol.Contains(strKey))
                {
                    field = new clsDbField();
                    field.DataType = (eDataType)(-1);
                    return field;
                }

                return (IdbField)this.mcol[strKey];
            }
        }

        public System.Collections.IEnumerator GetEnumerator()
        {
            return this.mcol.GetEnumerator();
        }

        //Retrieve the non-derived (actually higher-order, but derived alone is sufficient)
        //fields, so that they can be identified in output code when converting fields to
        //untyped strings
        public int NonDerivedCount
        {
            get
            {
                // Walks the whole collection on every call and counts the fields whose Derived
                // flag is false.
                int i = 0;
                IdbField field = null;

                for (var oField = mcol.GetEnumerator(); oField.MoveNext(); )
                {
                    field = (IdbField)oField.Current;
                    if (!field.Derived)
                    {
                        i += 1;
                    }
                }
                return i;
            }
        }

        public void Remove(int index)
        {
            this.mcol.Remove(index);
        }

        public void Remove(string key)
        {
            this.mcol.Remove(key.ToUpperInvariant());
        }

        /// <summary>
        /// Collection indexes start at 1, so this is the first field added; Remove(int) uses the
        /// same 1-based numbering.
        /// </summary>
        public IdbField First()
        {
            return (IdbField)this.mcol[(int)1];
        }
    }
}
