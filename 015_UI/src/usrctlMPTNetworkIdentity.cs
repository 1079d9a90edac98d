using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The MPT network identity page: the network fields that the DMR network identity page
    /// also shows, whose form validation the DMR tier hands to this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlMPTNetworkIdentity : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlMPTNetworkIdentity()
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
        private fldComboField DSDBM_MPT_NETWORK_TYPE;
        private fldComboField DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY;
        private fldCheckboxField DSDBM_MPT_MULTIPLE_REGISTRATION;
        private fldTextField DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX;
        private fldTextField DSDBM_MPT_LA;
        private fldTextField DSDBM_MPT_LZ;
        private fldTextField DSDBM_MPT_VALUE_OF_INFO_IN_RQR;
        private fldTextField DSDBM_MPT_NPOFF;
        private fldTextField DSDBM_MPT_NPON;
        private fldTextField DSDBM_MPT_LSIL;
        private fldFrame fraNetworkIdentity;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.DSDBM_MPT_NETWORK_TYPE = new fldComboField();
            this.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY = new fldComboField();
            this.DSDBM_MPT_MULTIPLE_REGISTRATION = new fldCheckboxField();
            this.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX = new fldTextField();
            this.DSDBM_MPT_LA = new fldTextField();
            this.DSDBM_MPT_LZ = new fldTextField();
            this.DSDBM_MPT_VALUE_OF_INFO_IN_RQR = new fldTextField();
            this.DSDBM_MPT_NPOFF = new fldTextField();
            this.DSDBM_MPT_NPON = new fldTextField();
            this.DSDBM_MPT_LSIL = new fldTextField();
            this.fraNetworkIdentity = new fldFrame();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.fraNetworkIdentity.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_MPT_NETWORK_TYPE
            // 
            this.DSDBM_MPT_NETWORK_TYPE.Caption = "MPT network type";
            this.DSDBM_MPT_NETWORK_TYPE.ID = "DSDBM_MPT_NETWORK_TYPE";
            this.DSDBM_MPT_NETWORK_TYPE.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_NETWORK_TYPE.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_MPT_NETWORK_TYPE.Name = "DSDBM_MPT_NETWORK_TYPE";
            this.DSDBM_MPT_NETWORK_TYPE.NavigatorStream = 1;
            this.DSDBM_MPT_NETWORK_TYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY
            // 
            this.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY.Caption = "MPT radio UNIT control category";
            this.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY.ID = "DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY";
            this.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY.Name = "DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY";
            this.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY.NavigatorStream = 1;
            this.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_MULTIPLE_REGISTRATION
            // 
            this.DSDBM_MPT_MULTIPLE_REGISTRATION.Caption = "MPT multiple registration";
            this.DSDBM_MPT_MULTIPLE_REGISTRATION.ID = "DSDBM_MPT_MULTIPLE_REGISTRATION";
            this.DSDBM_MPT_MULTIPLE_REGISTRATION.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_MULTIPLE_REGISTRATION.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_MPT_MULTIPLE_REGISTRATION.Name = "DSDBM_MPT_MULTIPLE_REGISTRATION";
            this.DSDBM_MPT_MULTIPLE_REGISTRATION.NavigatorStream = 1;
            this.DSDBM_MPT_MULTIPLE_REGISTRATION.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX
            // 
            this.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX.Caption = "MPT network SYNC sequence hex";
            this.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX.ID = "DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX";
            this.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX.Name = "DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX";
            this.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX.NavigatorStream = 1;
            this.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX.ReadOnly = false;
            this.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_LA
            // 
            this.DSDBM_MPT_LA.Caption = "MPT LA";
            this.DSDBM_MPT_LA.ID = "DSDBM_MPT_LA";
            this.DSDBM_MPT_LA.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_LA.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_MPT_LA.Name = "DSDBM_MPT_LA";
            this.DSDBM_MPT_LA.NavigatorStream = 1;
            this.DSDBM_MPT_LA.ReadOnly = false;
            this.DSDBM_MPT_LA.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_LZ
            // 
            this.DSDBM_MPT_LZ.Caption = "MPT LZ";
            this.DSDBM_MPT_LZ.ID = "DSDBM_MPT_LZ";
            this.DSDBM_MPT_LZ.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_LZ.Location = new System.Drawing.Point(8, 148);
            this.DSDBM_MPT_LZ.Name = "DSDBM_MPT_LZ";
            this.DSDBM_MPT_LZ.NavigatorStream = 1;
            this.DSDBM_MPT_LZ.ReadOnly = false;
            this.DSDBM_MPT_LZ.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_VALUE_OF_INFO_IN_RQR
            // 
            this.DSDBM_MPT_VALUE_OF_INFO_IN_RQR.Caption = "MPT value of info in RQR";
            this.DSDBM_MPT_VALUE_OF_INFO_IN_RQR.ID = "DSDBM_MPT_VALUE_OF_INFO_IN_RQR";
            this.DSDBM_MPT_VALUE_OF_INFO_IN_RQR.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_VALUE_OF_INFO_IN_RQR.Location = new System.Drawing.Point(8, 174);
            this.DSDBM_MPT_VALUE_OF_INFO_IN_RQR.Name = "DSDBM_MPT_VALUE_OF_INFO_IN_RQR";
            this.DSDBM_MPT_VALUE_OF_INFO_IN_RQR.NavigatorStream = 1;
            this.DSDBM_MPT_VALUE_OF_INFO_IN_RQR.ReadOnly = false;
            this.DSDBM_MPT_VALUE_OF_INFO_IN_RQR.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_NPOFF
            // 
            this.DSDBM_MPT_NPOFF.Caption = "MPT npoff";
            this.DSDBM_MPT_NPOFF.ID = "DSDBM_MPT_NPOFF";
            this.DSDBM_MPT_NPOFF.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_NPOFF.Location = new System.Drawing.Point(8, 200);
            this.DSDBM_MPT_NPOFF.Name = "DSDBM_MPT_NPOFF";
            this.DSDBM_MPT_NPOFF.NavigatorStream = 1;
            this.DSDBM_MPT_NPOFF.ReadOnly = false;
            this.DSDBM_MPT_NPOFF.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_NPON
            // 
            this.DSDBM_MPT_NPON.Caption = "MPT NPON";
            this.DSDBM_MPT_NPON.ID = "DSDBM_MPT_NPON";
            this.DSDBM_MPT_NPON.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_NPON.Location = new System.Drawing.Point(8, 226);
            this.DSDBM_MPT_NPON.Name = "DSDBM_MPT_NPON";
            this.DSDBM_MPT_NPON.NavigatorStream = 1;
            this.DSDBM_MPT_NPON.ReadOnly = false;
            this.DSDBM_MPT_NPON.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_LSIL
            // 
            this.DSDBM_MPT_LSIL.Caption = "MPT LSIL";
            this.DSDBM_MPT_LSIL.ID = "DSDBM_MPT_LSIL";
            this.DSDBM_MPT_LSIL.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_LSIL.Location = new System.Drawing.Point(8, 252);
            this.DSDBM_MPT_LSIL.Name = "DSDBM_MPT_LSIL";
            this.DSDBM_MPT_LSIL.NavigatorStream = 1;
            this.DSDBM_MPT_LSIL.ReadOnly = false;
            this.DSDBM_MPT_LSIL.Size = new System.Drawing.Size(390, 24);
            // 
            // fraNetworkIdentity
            // 
            this.fraNetworkIdentity.Controls.Add(this.DSDBM_MPT_NETWORK_TYPE);
            this.fraNetworkIdentity.Controls.Add(this.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY);
            this.fraNetworkIdentity.Controls.Add(this.DSDBM_MPT_MULTIPLE_REGISTRATION);
            this.fraNetworkIdentity.Controls.Add(this.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX);
            this.fraNetworkIdentity.Controls.Add(this.DSDBM_MPT_LA);
            this.fraNetworkIdentity.Controls.Add(this.DSDBM_MPT_LZ);
            this.fraNetworkIdentity.Controls.Add(this.DSDBM_MPT_VALUE_OF_INFO_IN_RQR);
            this.fraNetworkIdentity.Controls.Add(this.DSDBM_MPT_NPOFF);
            this.fraNetworkIdentity.Controls.Add(this.DSDBM_MPT_NPON);
            this.fraNetworkIdentity.Controls.Add(this.DSDBM_MPT_LSIL);
            this.fraNetworkIdentity.Location = new System.Drawing.Point(8, 76);
            this.fraNetworkIdentity.Name = "fraNetworkIdentity";
            this.fraNetworkIdentity.Size = new System.Drawing.Size(406, 282);
            this.fraNetworkIdentity.TabStop = false;
            this.fraNetworkIdentity.Text = "Network identity";
            // 
            // fldPageNavigator1
            // 
            this.fldPageNavigator1.ButtonAdd = false;
            this.fldPageNavigator1.ButtonDelete = false;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = null;
            this.fldPageNavigator1.GuideUIID = "DSDBM_MPT_NETWORK_LABEL";
            this.fldPageNavigator1.Location = new System.Drawing.Point(8, 6);
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
            this.fldPageNavigator1.Size = new System.Drawing.Size(840, 64);
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlMPTNetworkIdentity
            // 
            this.Controls.Add(this.fraNetworkIdentity);
            this.Controls.Add(this.fldPageNavigator1);
            this.AutoScroll = true;
            this.Name = "usrctlMPTNetworkIdentity";
            this.Size = new System.Drawing.Size(848, 366);
            this.Controls.SetChildIndex(this.fraNetworkIdentity, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraNetworkIdentity.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
