/*
 * Wraps List<T> so that the indexes callers pass in and get back are shifted by OptionBase, which
 * is 0 or 1. The methods hidden with new subtract the base from an incoming index before calling
 * the List method. Search results pass through FindReturnValue, which adds the base back and turns
 * any negative result into -1. Members are hidden, not overridden, so calls made through a List<T>
 * reference use raw zero-based indexes. MoveUp and MoveDown swap neighbours through the adjusted
 * indexer.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace ComVectorLib1
{
    [Serializable()]
    public abstract class Vector<T> : List<T>, IReorderableVector
    {
        public void Empty()
        {
            this.Clear();
        }

        public void Erase(int start, int end)
        {
            // This resolves to the hidden RemoveRange, so start is base-adjusted and end is
            // exclusive: with base zero, Erase(1, 3) removes positions 1 and 2.
            this.RemoveRange(start, end - start);
        }

        public new T this[int index]
        {
            get
            {
                // Only the upper bound is checked here; an index below the base reaches List's
                // indexer, which also throws ArgumentOutOfRangeException.
                if ((index - (int)this.OptionBase) > (this.Count - 1)) 
                {
                    throw new ArgumentOutOfRangeException();
                }
                return base[index - (int)this.OptionBase];
            }
            set
            {
                base[index - (int)this.OptionBase] = value;
            }
        }

        public bool IsInRange(int index)
        {
            // With base one and Count 3, only indexes 1 to 3 are in range.
            if ((index - (int)this.OptionBase) > (this.Count - 1) 
                || (index - (int)this.OptionBase) < 0)
            {
                return false;
            }
            return true;
        }
        public void Remove(int index)
        {
            // This call goes to the hidden RemoveAt, so index is base-adjusted. On an int vector,
            // C# picks this overload over List.Remove(T) because it is declared in the more
            // derived class.
            RemoveAt(index);
        }
        public void CopyTo(Vector<T> destination)
        {
            // Items are appended after the destination's existing contents; nothing is cleared
            // first.
            destination.AddRange(this);
        }

        /// <summary>
        /// Defaults to optBaseZero; changing it later reinterprets every index, including stored
        /// ones.
        /// </summary>
        public CVOptBase OptionBase
        {
            get;
            set;
        }

        /// <summary>
        /// The value comes before the position, the reverse of List.Insert; with base one,
        /// Insert(x, 1) puts x at the front.
        /// </summary>
        public new void Insert(T newValue, int before)
        {
            base.Insert(before - (int)this.OptionBase, newValue);
        }

        public new int BinarySearch(T item)
        {
            // List reports a miss as the complement of the insertion point; here that becomes -1,
            // so the insertion point is lost.
            return FindReturnValue(base.BinarySearch(item));
        }

        public new int BinarySearch(int index, int count, T item, IComparer<T> comparer)
        {
            // This index goes to List unchanged and zero-based, while the result is still
            // base-adjusted.
            return FindReturnValue(base.BinarySearch(index, count, item, comparer));
        }

        public new int BinarySearch(T item, IComparer<T> comparer)
        {
            return FindReturnValue(base.BinarySearch(item, comparer));
        }

        public new void CopyTo(int index, T[] array, int arrayIndex, int count)
        {
            // Only the source index is adjusted; arrayIndex is a plain zero-based array position.
            base.CopyTo(index - (int)this.OptionBase, array, arrayIndex, count);
        }

        public new int FindIndex(int startIndex, int count, Predicate<T> match)
        {
            // Only startIndex is shifted; count is a length and needs no adjustment.
            return FindReturnValue(base.FindIndex(startIndex - (int)this.OptionBase, count, match));
        }

        public new int FindIndex(int startIndex, Predicate<T> match)
        {
            return FindReturnValue(base.FindIndex(startIndex - (int)this.OptionBase, match));
        }

        public new int FindIndex(Predicate<T> match)
        {
            return FindReturnValue(base.FindIndex(match));
        }

        public new int FindLastIndex(int startIndex, int count, Predicate<T> match)
        {
            return FindReturnValue(base.FindLastIndex(startIndex - (int)this.OptionBase, count, match));
        }

        public new int FindLastIndex(int startIndex, Predicate<T> match)
        {
            return FindReturnValue(base.FindLastIndex(startIndex - (int)this.OptionBase, match));
        }

        public new int FindLastIndex(Predicate<T> match)
        {
            return FindReturnValue(base.FindLastIndex(match));
        }

        /// <summary>
        /// The result is a plain zero-based List&lt;T&gt;, not a Vector.
        /// </summary>
        public new List<T> GetRange(int index, int count)
        {
            return base.GetRange(index - (int)this.OptionBase, count);
        }

        public new int IndexOf(T item)
        {
            return FindReturnValue(base.IndexOf(item));
        }

        public new int IndexOf(T item, int index)
        {
            return FindReturnValue(base.IndexOf(item, index - (int)this.OptionBase));
        }

        public new int IndexOf(T item, int index, int count)
        {
            return FindReturnValue(base.IndexOf(item, index - (int)this.OptionBase, count));
        }

        public new void InsertRange(int index, IEnumerable<T> collection)
        {
            base.InsertRange(index - (int)this.OptionBase, collection);
        }

        public new int LastIndexOf(T item)
        {
            return FindReturnValue(base.LastIndexOf(item));
        }

        public new int LastIndexOf(T item, int index)
        {
            return FindReturnValue(base.LastIndexOf(item, index - (int)this.OptionBase));
        }

        public new int LastIndexOf(T item, int index, int count)
        {
            return FindReturnValue(base.LastIndexOf(item, index - (int)this.OptionBase, count));
        }

        public new void RemoveAt(int index)
        {
            base.RemoveAt(index - (int)this.OptionBase);
        }

        public new void RemoveRange(int index, int count)
        {
            base.RemoveRange(index - (int)this.OptionBase, count);
        }

        public new void Reverse(int index, int count)
        {
            base.Reverse(index - (int)this.OptionBase, count);
        }

        public new void Sort(int index, int count, IComparer<T> comparer)
        {
            base.Sort(index - (int)this.OptionBase, count, comparer);
        }

        /// <summary>
        /// With base one, a raw index of 2 becomes 3; any negative raw value becomes -1, which
        /// never collides with a valid index in either base.
        /// </summary>
        private int FindReturnValue(int index)
        {
            return (index < 0 ? -1 : index + (int)this.OptionBase);
        }

        public void MoveUp(int index)
        {
            var a = index - (int)this.OptionBase;
            // The first element cannot move up, and an out-of-range index is ignored without
            // error; with base one, MoveUp(2) swaps items 1 and 2.
            if (a > 0 && a <= this.Count - 1)
            {
                var swap = this[index];
                this[index] = this[index - 1];
                this[index - 1] = swap;                
            }
        }

        public void MoveDown(int index)
        {
            var a = index - (int)this.OptionBase;
            // The last element cannot move down, and an out-of-range index is ignored without
            // error.
            if (a >= 0 && a < this.Count - 1)
            {
                var swap = this[index];
                this[index] = this[index + 1];
                this[index + 1] = swap;                
            }
        }
    }
}
