/*
 * Holds a numbered category name together with a set of detail strings that stays sorted and free
 * of duplicates.
 */
using System.Collections.Generic;

namespace XpaCore
{
    public class CleanupCategory
    {
        public int ItemNumber { get; private set; }
        public string Category { get; private set; }
        /// <summary>
        /// Enumerating this yields the details in the set's sorted order.
        /// </summary>
        public IEnumerable<string> Details { get { return _details; } }

        private SortedSet<string> _details = new SortedSet<string>();

        public CleanupCategory(int itemNumber, string category)
        {
            ItemNumber = itemNumber;
            Category = category;
        }

        public void AddDetail(string detail)
        {
            // A repeated detail is silently ignored.
            _details.Add(detail);
        }
    }
}
