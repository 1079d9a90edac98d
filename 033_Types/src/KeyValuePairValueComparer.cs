/*
 * Orders key/value pairs by their values alone and ignores keys; ComboItems uses it to sort
 * entries by their shown text.
 */
using System;
using System.Collections.Generic;

namespace Types
{
    class KeyValuePairValueComparer<T1, T2> : IComparer<KeyValuePair<T1, T2>> 
        where T1: IComparable<T1>
        where T2 : IComparable<T2>
    {
        public int Compare(KeyValuePair<T1, T2> x, KeyValuePair<T1, T2> y)
        {
            return x.Value.CompareTo(y.Value);
        }
    }
}
