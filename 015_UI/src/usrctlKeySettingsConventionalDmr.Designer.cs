#define CODE_ANALYSIS
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlKeySettingsConventionalDmr : XPAUserControlBase
	{
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlKeySettingsConventionalDmr() : base()
		{
			InitializeComponent();
		} //New
		
		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			} 
			finally {
				base.Dispose(disposing);
			}
		} //Dispose
		
		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
		private UI.GlobalUI.FunctionKeys apcoAndConventionalFunctionKeys1;
		
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlKeySettingsConventionalDmr));
            this.apcoAndConventionalFunctionKeys1 = new UI.GlobalUI.FunctionKeys();
            this.SuspendLayout();
            // 
            // apcoAndConventionalFunctionKeys1
            // 
            resources.ApplyResources(this.apcoAndConventionalFunctionKeys1, "apcoAndConventionalFunctionKeys1");
            this.apcoAndConventionalFunctionKeys1.Name = "apcoAndConventionalFunctionKeys1";
            // 
            // usrctlKeySettingsConventionalDmr
            // 
            resources.ApplyResources(this, "$this");
            this.Controls.Add(this.apcoAndConventionalFunctionKeys1);
            this.Name = "usrctlKeySettingsConventionalDmr";
            this.Controls.SetChildIndex(this.apcoAndConventionalFunctionKeys1, 0);
            this.ResumeLayout(false);
		} //InitializeComponent
		
	} //usrctlKeySettingsConventionalDmr
} //UI
