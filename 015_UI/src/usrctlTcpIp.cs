using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Transformer;
using XpaCore;

namespace UI
{
    partial class usrctlTcpIp
    {
        #region "Constructor"

        public usrctlTcpIp()
        {
            InitializeComponent();

            //TFS#38758 - Remove PPP profile ID if this is not an Alpha build or the tier is APCO Phase 1
            if (!Branding.IsAlphaBuild || CommonGlobals.IsApcoPhase1Tier(modProjectGlobals.TransformerInterface.TierName))
            {
                // Removing the field and shrinking the frame by its height lets the frame below
                // move up by the same amount.
                _framePppData.Controls.Remove(DSDBM_PPP_TRU_PROFILE_ID);

                _framePppData.Height -= DSDBM_PPP_TRU_PROFILE_ID.Height;
                // Reusing the removed field's Location only closes the gap if the profile ID sits
                // above the echo rate field in the layout resources.
                DSDBM_PPP_LCP_ECHO_RATE.Location = DSDBM_PPP_TRU_PROFILE_ID.Location;
                Point loc = _frameOther.Location;
                _frameOther.Location = new Point(loc.X, loc.Y - DSDBM_PPP_TRU_PROFILE_ID.Height);
            }

        }

        #endregion
    }
}
