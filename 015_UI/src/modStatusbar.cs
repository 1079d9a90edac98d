using System.Windows.Forms;
using Transformer;
using TerminalSupportSoftwareResources.Properties;


namespace UI
{
    /// <summary>
    /// Module to contain logic for the application status bar.
    /// </summary>
    internal static class modStatusbar
    {
        /// <summary>
        /// Displays current tier version on the status bar
        /// </summary>
        /// <param name="statusBar">The status strip control.</param>
        public static void ShowDBVersion(this StatusStrip statusBar)
        {
            // TransformerInterface must be set, and the strip must have at least one item.
            statusBar.Items[0].Text = 
                Resources.DatabaseVersion + ": " + modProjectGlobals.TransformerInterface.TierVersion;
        }

        /// <summary>
        /// Item 1 is shown only when it is requested and the version is non-empty. In every other
        /// case it is hidden, so an old value never stays on screen.
        /// </summary>
        public static void SetParametersVersionVisible(this StatusStrip statusBar, bool visible)
        {
            if (!visible)
            {
                statusBar.Items[1].Visible = false;
                return;
            }
            string parametersVersion = modProjectGlobals.TransformerInterface.CalibrationParametersVersion;
            if (string.IsNullOrEmpty(parametersVersion))
            {
                statusBar.Items[1].Visible = false;
                return;
            }

            statusBar.Items[1].Visible = true;
            statusBar.Items[1].Text = string.Format(Resources.ParametersVersion) + ": " + parametersVersion;
        }

        /// <summary>
        /// Clears the range details.
        /// </summary>
        /// <param name="statusBar">The status strip control</param>
        public static void ClearRange(this StatusStrip statusBar)
        {
            // Items 3 to 6 hold the minimum, maximum, step and unit filled in by ShowFieldDetails,
            // so the strip needs at least seven items.
            statusBar.Items[6].Visible = false;
            statusBar.Items[5].Visible = false;
            statusBar.Items[4].Visible = false;
            statusBar.Items[3].Visible = false;
        }

        /// <summary>
        /// Displays the field details.
        /// </summary>
        /// <param name="statusBar">The status strip.</param>
        /// <param name="e">The <see cref="FieldDetailsEventArgs"/>
        /// instance containing the event data.</param>
        public static void ShowFieldDetails(this StatusStrip statusBar, FieldDetailsEventArgs e)
        {
            statusBar.Items[3].Text = string.Format("{0}{1}{2}", Resources.Info_Minimum, ": ", e.Min);
            statusBar.Items[3].Visible = !e.HideBounds;

            statusBar.Items[4].Text = string.Format("{0}{1}{2}", Resources.Info_Maximum, ": ", e.Max);
            statusBar.Items[4].Visible = !e.HideBounds;

            statusBar.Items[5].Text = string.Format("{0}{1}{2}", Resources.Info_Step, ": ", e.Step);
            // A step of 1 or less is hidden: a step of 5 is shown, a step of 1 is not.
            statusBar.Items[5].Visible = (e.Step > 1);

            statusBar.Items[6].Text = string.Format("{0}{1}{2}", Resources.Info_Unit, ": ", e.Units);
            // Units is hidden when empty or equal to the placeholder "units". The & evaluates both
            // sides, and the != comparison also accepts null.
            statusBar.Items[6].Visible = (!string.IsNullOrEmpty(e.Units) & (e.Units != "units"));
        }
    }
}
