/*
 * Forwards the field's Escape event to the enabler, naming this item.
 */
using System;

namespace UI
{
    public partial class clsControlItem
    {
        private void EscapeKeyPressed(object sender, EventArgs args)
        {
            _enabler.Notify_Escape(this);
        }
    }
}
