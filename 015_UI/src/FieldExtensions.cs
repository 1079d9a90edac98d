using System.ComponentModel;
using System.Windows.Forms;

namespace UI
{
	public static class FieldExtensions
	{
	    internal static frmMain.TreeNodeDetails Details(this TreeNode node)
	    {
	        return (frmMain.TreeNodeDetails) node.Tag;
	    }

        /// <summary>
        /// Avoid showing combo box drop-down box and selecting new combo value when
        /// using logic block and the combobox is disabled.
        /// </summary>
        internal static bool SuppressDropDownIfDisabled(this ComboBox combo)
        {
            // Toggling IntegralHeight twice leaves the property unchanged but recreates the
            // combo's handle, which closes an open drop-down.
            if (!combo.Enabled)
            {
            	// Suppress the drop-down panel from appearing.
            	combo.IntegralHeight = !combo.IntegralHeight;
            	combo.IntegralHeight = !combo.IntegralHeight;
                return true;
            }
            return false;
        }

        // http://stackoverflow.com/questions/6399032/license-managerusagemode-returns-runtime-on-designtime 
        internal static bool IsInDesignMode(this UserControl control)
        {
            // Uses LicenseManager rather than DesignMode because DesignMode is false in a
            // constructor and in nested controls. The control parameter is not used.
            return LicenseManager.UsageMode == LicenseUsageMode.Designtime;
        }
	}
}
