namespace UI
{
    internal class usrctlMPTKeySettings : XPAUserControlBase
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        [System.Diagnostics.DebuggerNonUserCode]
        public usrctlMPTKeySettings()
        {
            InitializeComponent();
        }

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && (components != null))
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        #region Component Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMPTKeySettings));
            this._mptFunctionKeys = new UI.GlobalUI.FunctionKeys();
            this.SuspendLayout();
            // 
            // _mptFunctionKeys
            // 
            resources.ApplyResources(this._mptFunctionKeys, "_mptFunctionKeys");
            this._mptFunctionKeys.MptOrDmrTrunked = true;
            this._mptFunctionKeys.Name = "_mptFunctionKeys";
            this._mptFunctionKeys.ShowLockViaRsk = false;
            this._mptFunctionKeys.ShowLongPressDuration = false;
            // 
            // usrctlMPTKeySettings
            // 
            this.Controls.Add(this._mptFunctionKeys);
            this.Name = "usrctlMPTKeySettings";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this._mptFunctionKeys, 0);
            this.ResumeLayout(false);

        }
        #endregion

        private GlobalUI.FunctionKeys _mptFunctionKeys;
    }
}
