/*
 * Forwards the field's Change event to the enabler, naming this item.
 */
using System;

namespace UI
{
    public partial class clsControlItem
    {
        private void ChangeHandler(object snder, EventArgs args)
        {
            _enabler.Notify_Change(this);
        }
    }
}
