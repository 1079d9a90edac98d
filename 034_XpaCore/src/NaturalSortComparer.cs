/*
 * Sorts strings so that runs of digits compare by numeric value, for example "item2" before
 * "item10", in ascending order or reversed. A fixed set of identifiers decides which lists should
 * use it. Each string is split once into text and number pieces and cached for the life of the
 * comparer instance. The pieces of two strings are then compared pair by pair until one pair
 * differs.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;

namespace XpaCore
{
    public class NaturalSortComparer : IComparer<string>
    {
        private static SortedSet<string> _naturalSortUiids = new SortedSet<string>
        {
            "DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL",
            "DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL",
            "DSDBM_CUSTOMER_DATA_LABEL",
            "DSDBM_CUSTOMER_DATA_VALUE"
        };

        public static bool ShouldBeUsed(string uiid)
        {
            return _naturalSortUiids.Contains(uiid);
        }
        
        private bool _isAscending;
        private Dictionary<string, string[]> _table = new Dictionary<string, string[]>();

        public NaturalSortComparer(bool inAscendingOrder = true)
        {
            this._isAscending = inAscendingOrder;
        }

        #region IComparer<string> Members

        public int Compare(string x, string y)
        {
            if (x == y) { return 0; }
            string[] x1, y1;
            if (!this._table.TryGetValue(x, out x1))
            {
                // The pattern has a capturing group, so Regex.Split keeps the digit runs: "a10b"
                // becomes "a", "10", "b". The cache gains an entry for each distinct string
                // compared and is never cleared.
                x1 = Regex.Split(x, "([0-9]+)");
                this._table.Add(x, x1);
            }
            if (!this._table.TryGetValue(y, out y1))
            {
                y1 = Regex.Split(y, "([0-9]+)");
                this._table.Add(y, y1);
            }
            int returnVal;

            for (int i = 0; i < x1.Length && i < y1.Length; i++)
            {
                if (x1[i] != y1[i])
                {
                    returnVal = PartCompare(x1[i], y1[i]);
                    if (returnVal != 0)
                    {
                        return this._isAscending ? returnVal : -returnVal;
                    }
                }
            }
            // When every shared piece matches, the string with more pieces sorts first in
            // ascending order, and the sign is flipped for descending order.
            if (y1.Length > x1.Length)
            {
                returnVal = 1;
            }
            else if (x1.Length > y1.Length)
            {
                returnVal = -1;
            }
            else
            {
                returnVal = 0;
            }
            return this._isAscending ? returnVal : -returnVal;
        }

        /// <summary>
        /// Numbers compare by decimal value, so "007" equals "7". If either piece is not a number,
        /// a case-insensitive text comparison is used instead.
        /// </summary>
        private static int PartCompare(string left, string right)
        {
            decimal x, y;
            if (!decimal.TryParse(left, out x))
                return String.Compare(left, right, true);

            return !decimal.TryParse(right, out y) ? 
                String.Compare(left, right, true) : x.CompareTo(y);
        }
        #endregion
    }
}
