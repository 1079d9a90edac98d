/*
 * Adds searching, matching and value replacement to the base-adjusted vector, for items that can
 * be both compared and tested for equality. The Sorted and Unique flags can only be set while the
 * vector is empty. With Unique set, Add rejects an item that is already present. With Sorted set,
 * each Add re-sorts the whole list and Find uses binary search instead of a linear scan. Every
 * position handed back, by Find or in the match arrays, includes OptionBase, so it can be passed
 * straight to the indexer.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace ComVectorLib1
{
    public enum CVSearchDirection
    {
        searchForward,
        searchReverse
    }

    [Serializable()]
    public abstract class SearchableVector<T> : Vector<T>
        where T : IComparable<T>, IEquatable<T>
    {
        bool _sorted = false;
        bool _unique = false;

        public IComparer<T> Comparer
        { get; set; }

        public new void Add(T item)
        {
            // The duplicate check runs before the item is added, so a rejected item leaves the
            // list unchanged.
            if (_unique && base.Contains(item)) throw new InvalidOperationException("Item already added.");
            base.Add(item);

            if (this._sorted)
            {
                // A null Comparer falls back to the default ordering of T.
                if (this.Comparer != null) this.Sort(this.Comparer);
                else this.Sort();
            }
        }

        public bool Sorted
        {
            get { return _sorted; }
            set
            {
                // Changes are refused once items exist, so current contents can never break the
                // flag; Unique follows the same rule.
                if (this.Count == 0)
                {
                    _sorted = value;
                }
                else throw new InvalidOperationException();
            }
        }

        public new void Insert(T newValue, int before)
        {
            // A positional insert could break the sort order, so sorted vectors refuse it.
            if (this.Sorted) throw new InvalidOperationException();
            base.Insert(before - (int)this.OptionBase, newValue);
        }

        public int Find(T value, CVSearchDirection searchDirection = CVSearchDirection.searchForward)
        {
            if (!this.Sorted)
            {
                if (searchDirection == CVSearchDirection.searchForward)
                {
                    return this.FindIndex(x => x.Equals(value));
                }
                return this.FindLastIndex(x => x.Equals(value));
            }
            // Every path returns a base-adjusted index, or -1 when nothing matches; a null
            // Comparer makes BinarySearch use T's default ordering.
            return this.BinarySearch(value, this.Comparer);
        }

        public bool Unique
        {
            get { return _unique; }
            set
            {
                if (this.Count == 0)
                {
                    _unique = value;
                }
                else throw new InvalidOperationException();
            }
        }

        public bool FindMatches(T find, out int[] matches)
        {
            // Each raw position t becomes t plus OptionBase, and the indexer subtracts the base
            // again; with base one, t=0 reads index 1, which is element 0.
            var matchList = from t in Enumerable.Range(0,this.Count)
                                let adjustedIndex = t + (int)this.OptionBase
                                where this[adjustedIndex].Equals(find)
                                select adjustedIndex;
            matches = matchList.ToArray();
            return !(matches.Length == 0);
        }


        public int CountMatches(T find)
        {
            int count = this.Count(x => x.Equals(find));
            return count;
        }

        public bool FindMatchesRange(T min, T max, out int[] matches)
        { 
            // Both bounds are inclusive: for [5, 1, 7] with base zero, min 1 and max 5 give [0,
            // 1].
            var filteredMatches =
                    from item in this.Select((item, index) => new { Item = item, Position = index + (int)this.OptionBase })
                    where item.Item.CompareTo(min) >= 0 &&
                        item.Item.CompareTo(max) <= 0
                    select item.Position;
            matches = filteredMatches.ToArray<int>();
            return !(matches.Length == 0);
        }

        public bool FindMatchesRange(IEnumerable<T> values, out int[] matches)
        {
            var filteredMatches =
                from item in this.Select((item, index) => new { Item = item, Position = index + (int)this.OptionBase })
                where values.Contains(item.Item)
                select item.Position;
            matches = filteredMatches.ToArray<int>();
            return !(matches.Length == 0);
        }

        public void Replace(T find, T newValue)
        {
            // The lazy Select reads this list, so its results are copied into temp before Clear
            // empties the source.
            var newTemp = this.Select(x => (x.Equals(find) ? newValue : x));
            var temp = new List<T>(newTemp);
            this.Clear();
            base.AddRange(temp);
        }

        public void SwapValues(T a, T b)
        {
            // The loop reads from a snapshot, so it can write through the indexer without changing
            // the sequence it enumerates; [a, b, c] becomes [b, a, c].
            var sample = this.ToArray();
            var matches =
                from t in sample.Select<T, Tuple<T,int>>((t,index) => new Tuple<T, int>(t, index + (int)this.OptionBase))
                where t.Item1.Equals(a) || t.Item1.Equals(b)
                select t;
            foreach (var match in matches)
            {   
                this[match.Item2] = match.Item1.Equals(a) ? b : a;
            }
        }
    }
}
