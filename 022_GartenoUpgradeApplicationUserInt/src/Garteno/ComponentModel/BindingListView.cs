using System.Collections.Generic;

namespace Garteno.ComponentModel
{
    /// <summary>
    /// A sortable binding list of the rows a window shows, over the list it is given (or its own).
    /// </summary>
    public class BindingListView<T> : SortableBindingList<T>
    {
        public BindingListView()
        {
        }

        public BindingListView(IList<T> list)
        {
            foreach (var item in list)
            {
                Add(item);
            }
        }
    }
}
