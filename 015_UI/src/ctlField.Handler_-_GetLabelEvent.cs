using System;

namespace UI
{
    public partial class clsControlItem
    {
        /// <summary>
        /// Handles the event sent by a control when it needs information to display as a label.
        /// </summary>
        /// <param name="sender">Object that raised the event.</param>
        /// <param name="args">Arguments describing the event.</param>
        public void GetLabelHandler(object sender, GetLabelEventArgs args)
        {
            // Only forwards the request; whatever label the grid shows is whatever the enabler
            // writes back into args.
            _enabler.Notify_GetLabel(this, args);
        }
    }
}
