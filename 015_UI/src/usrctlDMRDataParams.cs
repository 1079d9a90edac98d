/*
 * Builds the designer layout, then removes _frameOtapDmr unless IsAlphaBuild is true.
 */
namespace UI
{
    internal partial class usrctlDMRDataParams
    {
        public usrctlDMRDataParams()
        {
            InitializeComponent();
            if (!Transformer.Branding.IsAlphaBuild)
            {
                // Must run after InitializeComponent, which adds this frame to the tab.
                _tabDmrIpData.Controls.Remove(_frameOtapDmr);
            }
        }
    }
}
