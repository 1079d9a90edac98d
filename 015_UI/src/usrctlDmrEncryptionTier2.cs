using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The DMR Tier 2 encryption page: the encryption settings of the current Tier 2 network.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlDmrEncryptionTier2 : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlDmrEncryptionTier2()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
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

        private System.ComponentModel.IContainer components;
        private fldCheckboxField DSDBM_DMR_T2_CRYPTO_ENABLE;
        private fldIdTrackerField DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID;
        private fldCheckboxField DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT;
        private fldCheckboxField DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT;
        private fldCheckboxField DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING;
        private fldCheckboxField DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING;
        private fldCheckboxField DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN;
        private fldCheckboxField DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE;
        private fldFrame fraEncryption;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.DSDBM_DMR_T2_CRYPTO_ENABLE = new fldCheckboxField();
            this.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID = new fldIdTrackerField();
            this.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT = new fldCheckboxField();
            this.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT = new fldCheckboxField();
            this.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING = new fldCheckboxField();
            this.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING = new fldCheckboxField();
            this.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN = new fldCheckboxField();
            this.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE = new fldCheckboxField();
            this.fraEncryption = new fldFrame();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.fraEncryption.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_DMR_T2_CRYPTO_ENABLE
            // 
            this.DSDBM_DMR_T2_CRYPTO_ENABLE.Caption = "DMR T2 crypto enable";
            this.DSDBM_DMR_T2_CRYPTO_ENABLE.ID = "DSDBM_DMR_T2_CRYPTO_ENABLE";
            this.DSDBM_DMR_T2_CRYPTO_ENABLE.LabelWidthFactor = 0.6;
            this.DSDBM_DMR_T2_CRYPTO_ENABLE.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_DMR_T2_CRYPTO_ENABLE.Name = "DSDBM_DMR_T2_CRYPTO_ENABLE";
            this.DSDBM_DMR_T2_CRYPTO_ENABLE.NavigatorStream = 1;
            this.DSDBM_DMR_T2_CRYPTO_ENABLE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID
            // 
            this.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID.Caption = "DMR T2 crypto network key id";
            this.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID.ID = "DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID";
            this.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID.LabelWidthFactor = 0.6;
            this.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID.Name = "DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID";
            this.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID.NavigatorStream = 1;
            this.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT
            // 
            this.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT.Caption = "DMR T2 crypto group calls default";
            this.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT.ID = "DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT";
            this.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT.LabelWidthFactor = 0.6;
            this.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT.Name = "DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT";
            this.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT.NavigatorStream = 1;
            this.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT
            // 
            this.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.Caption = "DMR T2 crypto individual calls default";
            this.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.ID = "DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT";
            this.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.LabelWidthFactor = 0.6;
            this.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.Name = "DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT";
            this.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.NavigatorStream = 1;
            this.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING
            // 
            this.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING.Caption = "DMR T2 crypto TX cleartext warning";
            this.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING.ID = "DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING";
            this.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING.LabelWidthFactor = 0.6;
            this.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING.Name = "DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING";
            this.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING.NavigatorStream = 1;
            this.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING
            // 
            this.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING.Caption = "DMR T2 crypto RX cleartext warning";
            this.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING.ID = "DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING";
            this.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING.LabelWidthFactor = 0.6;
            this.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING.Location = new System.Drawing.Point(8, 148);
            this.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING.Name = "DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING";
            this.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING.NavigatorStream = 1;
            this.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN
            // 
            this.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN.Caption = "DMR T2 crypto key zeroize on STUN";
            this.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN.ID = "DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN";
            this.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN.LabelWidthFactor = 0.6;
            this.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN.Location = new System.Drawing.Point(8, 174);
            this.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN.Name = "DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN";
            this.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN.NavigatorStream = 1;
            this.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE
            // 
            this.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE.Caption = "DMR T2 crypto late entry fast unmute";
            this.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE.ID = "DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE";
            this.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE.LabelWidthFactor = 0.6;
            this.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE.Location = new System.Drawing.Point(8, 200);
            this.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE.Name = "DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE";
            this.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE.NavigatorStream = 1;
            this.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE.Size = new System.Drawing.Size(390, 24);
            // 
            // fraEncryption
            // 
            this.fraEncryption.Controls.Add(this.DSDBM_DMR_T2_CRYPTO_ENABLE);
            this.fraEncryption.Controls.Add(this.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID);
            this.fraEncryption.Controls.Add(this.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT);
            this.fraEncryption.Controls.Add(this.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT);
            this.fraEncryption.Controls.Add(this.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING);
            this.fraEncryption.Controls.Add(this.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING);
            this.fraEncryption.Controls.Add(this.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN);
            this.fraEncryption.Controls.Add(this.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE);
            this.fraEncryption.Location = new System.Drawing.Point(8, 76);
            this.fraEncryption.Name = "fraEncryption";
            this.fraEncryption.Size = new System.Drawing.Size(406, 230);
            this.fraEncryption.TabStop = false;
            this.fraEncryption.Text = "Encryption";
            // 
            // fldPageNavigator1
            // 
            this.fldPageNavigator1.ButtonAdd = false;
            this.fldPageNavigator1.ButtonDelete = false;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = null;
            this.fldPageNavigator1.GuideUIID = "DSDBM_NETWORK_DMR_T2_SYSTEM_ID";
            this.fldPageNavigator1.Location = new System.Drawing.Point(8, 6);
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_DMR_T2_NETWORK_NR";
            this.fldPageNavigator1.Size = new System.Drawing.Size(840, 64);
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlDmrEncryptionTier2
            // 
            this.Controls.Add(this.fraEncryption);
            this.Controls.Add(this.fldPageNavigator1);
            this.AutoScroll = true;
            this.Name = "usrctlDmrEncryptionTier2";
            this.Size = new System.Drawing.Size(848, 314);
            this.Controls.SetChildIndex(this.fraEncryption, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraEncryption.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
