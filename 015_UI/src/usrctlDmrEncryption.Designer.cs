namespace UI {
    using System;

    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal partial class usrctlDmrEncryption : XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlDmrEncryption()
        {

            //This call is required by the Windows Form Designer.
            this.InitializeComponent();

        }

        //Control overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && this.components != null) {
                    this.components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        private System.ComponentModel.IContainer components;

        //Do not modify it using the code editor.
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDmrEncryption));
            this._mptNetworkNavigator = new fldPageNavigator();
            this._settingsFrame = new fldFrame();
            this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE = new fldCheckboxField();
            this.DSDBM_DMR_CRYPTO_NETWORK_KEY_ID = new fldIdTrackerField();
            this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING = new fldCheckboxField();
            this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING = new fldCheckboxField();
            this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN = new fldCheckboxField();
            this.DSDBM_DMR_CRYPTO_ENABLE = new fldCheckboxField();
            this._settingsFrame.SuspendLayout();
            this.SuspendLayout();
            //
            //_mptNetworkNavigator
            //
            resources.ApplyResources(this._mptNetworkNavigator, "_mptNetworkNavigator");
            this._mptNetworkNavigator.BackColor = System.Drawing.SystemColors.Control;
            this._mptNetworkNavigator.ButtonAdd = false;
            this._mptNetworkNavigator.ButtonDelete = false;
            this._mptNetworkNavigator.ButtonRepeat = false;
            this._mptNetworkNavigator.Cursor = System.Windows.Forms.Cursors.Default;
            this._mptNetworkNavigator.GridControl = null;
            this._mptNetworkNavigator.GridID = "";
            this._mptNetworkNavigator.GuideUIID = "DSDBM_MPT_NETWORK_LABEL";
            this._mptNetworkNavigator.NumberRecords = 0;
            this._mptNetworkNavigator.Name = "_mptNetworkNavigator";
            this._mptNetworkNavigator.NavigatorStream = 1;
            this._mptNetworkNavigator.Position = 0;
            this._mptNetworkNavigator.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
            this._mptNetworkNavigator.SubNavigator = "";
            //
            //_settingsFrame
            //
            this._settingsFrame.Controls.Add(this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE);
            this._settingsFrame.Controls.Add(this.DSDBM_DMR_CRYPTO_NETWORK_KEY_ID);
            this._settingsFrame.Controls.Add(this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING);
            this._settingsFrame.Controls.Add(this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING);
            this._settingsFrame.Controls.Add(this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN);
            this._settingsFrame.Controls.Add(this.DSDBM_DMR_CRYPTO_ENABLE);
            resources.ApplyResources(this._settingsFrame, "_settingsFrame");
            this._settingsFrame.Name = "_settingsFrame";
            this._settingsFrame.TabStop = false;
            //
            //DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE
            //
            this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE.AllowDrop = true;
            this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE.Caption = "DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE";
            resources.ApplyResources(this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE, "DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE");
            this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE.ID = "DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE";
            this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE.LabelWidthFactor = 0.63;
            this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE.Name = "DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE";
            this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE.NavigatorStream = 1;
            this.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE.Value = System.Convert.ToInt16(0);
            //
            //DSDBM_DMR_CRYPTO_NETWORK_KEY_ID
            //
            this.DSDBM_DMR_CRYPTO_NETWORK_KEY_ID.Caption = "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID";
            this.DSDBM_DMR_CRYPTO_NETWORK_KEY_ID.ID = "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID";
            this.DSDBM_DMR_CRYPTO_NETWORK_KEY_ID.LabelWidthFactor = 0.63;
            resources.ApplyResources(this.DSDBM_DMR_CRYPTO_NETWORK_KEY_ID, "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID");
            this.DSDBM_DMR_CRYPTO_NETWORK_KEY_ID.Name = "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID";
            this.DSDBM_DMR_CRYPTO_NETWORK_KEY_ID.NavigatorStream = 1;
            //
            //DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING
            //
            this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING.AllowDrop = true;
            this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING.Caption = "DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING";
            resources.ApplyResources(this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING, "DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING");
            this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING.ID = "DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING";
            this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING.LabelWidthFactor = 0.63;
            this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING.Name = "DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING";
            this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING.NavigatorStream = 1;
            this.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING.Value = System.Convert.ToInt16(0);
            //
            //DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING
            //
            this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING.AllowDrop = true;
            this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING.Caption = "DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING";
            resources.ApplyResources(this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING, "DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING");
            this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING.ID = "DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING";
            this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING.LabelWidthFactor = 0.63;
            this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING.Name = "DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING";
            this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING.NavigatorStream = 1;
            this.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING.Value = System.Convert.ToInt16(0);
            //
            //DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN
            //
            this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN.AllowDrop = true;
            this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN.Caption = "DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN";
            resources.ApplyResources(this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN, "DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN");
            this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN.ID = "DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN";
            this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN.LabelWidthFactor = 0.63;
            this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN.Name = "DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN";
            this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN.NavigatorStream = 1;
            this.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN.Value = System.Convert.ToInt16(0);
            //
            //DSDBM_DMR_CRYPTO_ENABLE
            //
            this.DSDBM_DMR_CRYPTO_ENABLE.AllowDrop = true;
            this.DSDBM_DMR_CRYPTO_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_CRYPTO_ENABLE.Caption = "DSDBM_DMR_CRYPTO_ENABLE";
            resources.ApplyResources(this.DSDBM_DMR_CRYPTO_ENABLE, "DSDBM_DMR_CRYPTO_ENABLE");
            this.DSDBM_DMR_CRYPTO_ENABLE.ID = "DSDBM_DMR_CRYPTO_ENABLE";
            this.DSDBM_DMR_CRYPTO_ENABLE.LabelWidthFactor = 0.63;
            this.DSDBM_DMR_CRYPTO_ENABLE.Name = "DSDBM_DMR_CRYPTO_ENABLE";
            this.DSDBM_DMR_CRYPTO_ENABLE.NavigatorStream = 1;
            this.DSDBM_DMR_CRYPTO_ENABLE.Value = System.Convert.ToInt16(0);
            //
            //usrctlDmrEncryption
            //
            this.Controls.Add(this._settingsFrame);
            this.Controls.Add(this._mptNetworkNavigator);
            this.Name = "usrctlDmrEncryption";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this._mptNetworkNavigator, 0);
            this.Controls.SetChildIndex(this._settingsFrame, 0);
            this._settingsFrame.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        internal fldFrame _settingsFrame;
        private fldCheckboxField DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING;
        private fldCheckboxField DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING;
        private fldCheckboxField DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN;
        private fldCheckboxField DSDBM_DMR_CRYPTO_ENABLE;
        private fldIdTrackerField DSDBM_DMR_CRYPTO_NETWORK_KEY_ID;
        private fldCheckboxField DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE;
        private fldPageNavigator _mptNetworkNavigator;
    }
}
