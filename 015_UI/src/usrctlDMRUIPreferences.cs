/*
 * Builds the tabbed preferences layout, then, for a portable tier, removes the multi-head and
 * auto/manual tabs and hides the control-head and internal-options audio frames.
 */
using System.Windows.Forms;
using XpaCore;

namespace UI
{
	partial class usrctlDMRUIPreferences : XPAUserControlBase
	{
		public usrctlDMRUIPreferences()
		{
			// Must run first, because the tab pages and frames removed below are only created
			// here.
			InitializeComponent();

			if(CommonGlobals.IsPortableTier(modProjectGlobals.TransformerInterface.TierName))
			{
				_tabControl.TabPages.Remove(_multiHeadTab);
				_tabControl.TabPages.Remove(_autoManualTab);
				_internalOptionsBoardFrame.Hide();
				_audioTab.Controls.Remove(_controlHeadFrame);
			}
		}
	}
}
