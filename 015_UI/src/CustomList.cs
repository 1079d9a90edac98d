using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The list of a to-do message: each item shows whether it is done.
    /// </summary>
    internal class CustomList : CheckedListBox
    {
        public void AddItem(string text, bool done)
        {
            Items.Add(text, done);
        }
    }
}
