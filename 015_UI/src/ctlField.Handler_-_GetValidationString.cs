using System;

namespace UI
{
    public partial class clsControlItem
    {
        /// <summary>
        /// Handle request for a string listing the characters that are valid in an
        /// edit field.
        /// </summary>
        /// <param name="sender">Object that raised the event.</param>
        /// <param name="args">Arguments describing the event.</param>
        private void GetValidationStringHandler(object sender, GetStringEventArgs args)
        {
            // The grid reads the allowed characters from args after this returns, so the enabler
            // must fill them in synchronously.
            _enabler.Notify_GetValidationString(this, args);
        }
    }
}
