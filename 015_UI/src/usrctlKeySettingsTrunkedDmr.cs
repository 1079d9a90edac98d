/*
 * Hosts a single function-keys control with MptOrDmrTrunked set to true and its layout taken from
 * the resource file, with no tab control around it.
 */
using Microsoft.VisualBasic;
using System.Windows.Forms;
using UI.GlobalUI;

namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlKeySettingsTrunkedDmr : XPAUserControlBase
	{
		private System.ComponentModel.IContainer components;

		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlKeySettingsTrunkedDmr() {
			InitializeComponent();
		}

		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing) {
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			}
			finally {
				base.Dispose(disposing);
			}
		}

		/// <summary>
		/// Sets the flag before adding the control to this one, then resumes layout and forces a
		/// layout pass.
		/// </summary>
		[System.Diagnostics.DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlKeySettingsTrunkedDmr));
            apcoAndConventionalFunctionKeys1 = new GlobalUI.FunctionKeys();
            SuspendLayout();
            //
            //apcoAndConventionalFunctionKeys1
            //
            resources.ApplyResources(apcoAndConventionalFunctionKeys1, "apcoAndConventionalFunctionKeys1");
            apcoAndConventionalFunctionKeys1.MptOrDmrTrunked = true;
            apcoAndConventionalFunctionKeys1.Name = "apcoAndConventionalFunctionKeys1";
            //
            //usrctlKeySettingsTrunkedDmr
            //
            Controls.Add(apcoAndConventionalFunctionKeys1);
            Name = "usrctlKeySettingsTrunkedDmr";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(apcoAndConventionalFunctionKeys1, 0);
            ResumeLayout(false);
            PerformLayout();
        }

		private GlobalUI.FunctionKeys apcoAndConventionalFunctionKeys1;
	}
}
