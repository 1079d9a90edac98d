/*
 * Runs the designer layout, then hides status-ID grid columns chosen by the tier name the
 * transformer interface reports.
 */
using Transformer;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace UI
{
	internal partial class usrctlStatusLists : UI.XPAUserControlBase
	{

		public usrctlStatusLists() : base()
		{

			//This call is required by the designer.
			InitializeComponent();

			//Add any initialization after the InitializeComponent() call.
			if (((XpaCore.CommonGlobals.IsDmrProgTier(modProjectGlobals.TransformerInterface.TierName)) & (!(XpaCore.CommonGlobals.IsTriModeProgTier(modProjectGlobals.TransformerInterface.TierName)))))
			{
				// Reached only by a Dmr tier that is not tri-mode; of these, only portable tiers
				// lose the RX column.
				if (XpaCore.CommonGlobals.IsPortableTier(modProjectGlobals.TransformerInterface.TierName))
				{
					grdStatusIDs.HideColumns("DSDBM_STATUSID_CTRL_STATUS_RX");
				}
			}
			else
			{
				// Tri-mode or non-Dmr tiers hide all three control columns.
				grdStatusIDs.HideColumns("DSDBM_STATUSID_CTRL_STATUS_TYPE", "DSDBM_STATUSID_CTRL_STATUS_RX", "DSDBM_STATUSID_CTRL_STATUS_TX");
			}
		}
		}
}
