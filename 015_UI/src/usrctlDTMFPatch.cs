using Microsoft.VisualBasic;
using System.Windows.Forms;
using XpaCore;

namespace UI
{
	internal partial class usrctlDTMFPatch : XPAUserControlBase
	{
		public usrctlDTMFPatch() : base()
		{
			//This call is required by the VB.NET Windows Form Designer.
			InitializeComponent();
			// On an APCO Phase 2 tier the patch-call tab is dropped and the navigator switches to
			// the plain network-name guide.
			if (XpaCore.CommonGlobals.IsApcoPhase2Tier(modProjectGlobals.TransformerInterface.TierName))
			{
				TabControl.TabPages.Remove(_tabPhonePatch);
				fldPageNavigator1.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
			}
		}
	}
}
