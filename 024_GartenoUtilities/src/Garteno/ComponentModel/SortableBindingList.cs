/*
 * Adds in-place sorting to a BindingList for data binding. ApplySortCore stores the requested
 * property and direction, sorts the backing List<T> with a reflection-based comparer and raises a
 * Reset. The Core properties then report that state back to the binding framework.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Reflection;

namespace Garteno.ComponentModel
{
    public class SortableBindingList<T> : BindingList<T>
    {
        private bool _isSorted;
        private ListSortDirection _sortDirection;
        private PropertyDescriptor _sortProp;

        protected override bool SupportsSortingCore { get { return true; } }
        
        /// <summary>
        /// Sort state is recorded before the cast, so the sort property and direction reflect the
        /// last request even when no sort happens.
        /// </summary>
        protected override void ApplySortCore(PropertyDescriptor prop, ListSortDirection direction)
        {
            _sortDirection = direction;
            _sortProp = prop;

            // Get list to sort
            var itemsList = this.Items as List<T>;

            // Any backing IList other than List<T> is left in place, and IsSorted reports false.
            if (itemsList != null)
            {
                // Apply and set the sort, if items to sort
                var pc = new PropertyComparer<T>(prop, direction);
                itemsList.Sort(pc);
                _isSorted = true;
            }
            else
            {
                _isSorted = false;
            }

            // Every row may have moved, so one Reset makes bindings reload all items; it is raised
            // even when nothing was sorted.
            OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, -1));
        }

        protected override bool IsSortedCore { get { return _isSorted; } }

        public bool IsSorted { get { return IsSortedCore; } }

        /// <summary>
        /// Only the flag is cleared; the items keep their sorted order.
        /// </summary>
        protected override void RemoveSortCore() { _isSorted = false; }

        protected override ListSortDirection SortDirectionCore { get { return _sortDirection; } }

        public ListSortDirection SortDirection { get { return SortDirectionCore; } }

        protected override PropertyDescriptor SortPropertyCore { get { return _sortProp; } }

        private class PropertyComparer<T1> : IComparer<T1>
        {
            private readonly PropertyInfo _propertyInfo;
            private readonly ListSortDirection _sortDirection;
            public PropertyComparer(PropertyDescriptor propertyToSort, ListSortDirection sortDirection)
            {
                _sortDirection = sortDirection;
                _propertyInfo = typeof(T1).GetProperty(propertyToSort.Name, BindingFlags.IgnoreCase | BindingFlags.Instance | BindingFlags.Public | BindingFlags.FlattenHierarchy);
            }

            public int Compare(T1 x, T1 y)
            {
                object valueX = _propertyInfo.GetValue(x, null);
                object valueY = _propertyInfo.GetValue(y, null);


                // Comparer.Default puts null before other values; descending order swaps the
                // arguments.
                if (_sortDirection == ListSortDirection.Ascending)
                    return Comparer.Default.Compare(valueX, valueY);

                return Comparer.Default.Compare(valueY, valueX);
            }
        }
    }
}
