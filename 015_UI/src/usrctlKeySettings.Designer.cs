#pragma warning disable 1591

namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlKeySettings : XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlKeySettings()
            : base()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlKeySettings));
            this._conventionalFunctionKeys = new UI.GlobalUI.FunctionKeys();
            this.SuspendLayout();
            // 
            // _conventionalFunctionKeys
            // 
            resources.ApplyResources(this._conventionalFunctionKeys, "_conventionalFunctionKeys");
            this._conventionalFunctionKeys.Name = "_conventionalFunctionKeys";
            this._conventionalFunctionKeys.ShowLockViaRsk = false;
            this._conventionalFunctionKeys.ShowLongPressDuration = false;
            // 
            // usrctlKeySettings
            // 
            this.Controls.Add(this._conventionalFunctionKeys);
            this.Name = "usrctlKeySettings";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this._conventionalFunctionKeys, 0);
            this.ResumeLayout(false);
        }

        private GlobalUI.FunctionKeys _conventionalFunctionKeys;
    }
}
