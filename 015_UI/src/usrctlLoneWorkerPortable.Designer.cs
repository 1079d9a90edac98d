using System;
using System.Diagnostics;
using XpaCore;
using System.Windows.Forms;

using System.Diagnostics.CodeAnalysis;
namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctlLoneWorkerPortable : UI.XPAUserControlBase
    {

        //UserControl overrides dispose to clean up the component list.
    [DebuggerNonUserCode()]
        public usrctlLoneWorkerPortable() : base()
        {

            //This call is required by the Windows Form Designer.
            this.InitializeComponent();
        }
    [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && this.components != null)
                {
                    this.components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        private fldFrame fldFrameUserKP;
        private fldTextField fldtxtLoneWorkerDelayTime;
        private fldTextField fldtxtLoneWorkerResetTime;
        private fldTextField fldtxtLoneWorkerCheckTime;
        private fldFrame fldFrameManDown;
        private fldTextField fldtxtManDownDelayTime;
        private fldTextField fldtxtManDownResetTime;
        private fldTextField fldtxtManDownWaitTime;
        private fldComboField cboLoneWorkerPowerUpType;
        private fldComboField cboLoneWorkerEmergencyType;
        private fldCheckboxField chkLoneWorkerDisplayEnabled;
        private fldComboField cboLoneWorkerOperationType;
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
    [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlLoneWorkerPortable));
            this.fldFrameUserKP = new fldFrame();
            this.fldtxtLoneWorkerDelayTime = new fldTextField();
            this.fldtxtLoneWorkerResetTime = new fldTextField();
            this.fldtxtLoneWorkerCheckTime = new fldTextField();
            this.fldFrameManDown = new fldFrame();
            this.fldtxtManDownDelayTime = new fldTextField();
            this.fldtxtManDownResetTime = new fldTextField();
            this.fldtxtManDownWaitTime = new fldTextField();
            this.cboLoneWorkerPowerUpType = new fldComboField();
            this.cboLoneWorkerEmergencyType = new fldComboField();
            this.chkLoneWorkerDisplayEnabled = new fldCheckboxField();
            this.cboLoneWorkerOperationType = new fldComboField();
            this.fldFrameUserKP.SuspendLayout();
            this.fldFrameManDown.SuspendLayout();
            this.SuspendLayout();
            //
            //fldFrameUserKP
            //
            this.fldFrameUserKP.Controls.Add(this.fldtxtLoneWorkerDelayTime);
            this.fldFrameUserKP.Controls.Add(this.fldtxtLoneWorkerResetTime);
            this.fldFrameUserKP.Controls.Add(this.fldtxtLoneWorkerCheckTime);
            resources.ApplyResources(this.fldFrameUserKP, "fldFrameUserKP");
            this.fldFrameUserKP.Name = "fldFrameUserKP";
            this.fldFrameUserKP.TabStop = false;
            //
            //fldtxtLoneWorkerDelayTime
            //
            this.fldtxtLoneWorkerDelayTime.BackColor = System.Drawing.SystemColors.Control;
            this.fldtxtLoneWorkerDelayTime.Caption = "DSDBM_LONEWORKER_DELAY_TIME";
            resources.ApplyResources(this.fldtxtLoneWorkerDelayTime, "fldtxtLoneWorkerDelayTime");
            this.fldtxtLoneWorkerDelayTime.ID = "DSDBM_LONEWORKER_DELAY_TIME";
            this.fldtxtLoneWorkerDelayTime.LabelWidthFactor = 0.65d;
            this.fldtxtLoneWorkerDelayTime.Name = "fldtxtLoneWorkerDelayTime";
            this.fldtxtLoneWorkerDelayTime.NavigatorStream = 0;
            this.fldtxtLoneWorkerDelayTime.ReadOnly = false;
            //
            //fldtxtLoneWorkerResetTime
            //
            this.fldtxtLoneWorkerResetTime.BackColor = System.Drawing.SystemColors.Control;
            this.fldtxtLoneWorkerResetTime.Caption = "DSDBM_LONEWORKER_RESET_TIME";
            resources.ApplyResources(this.fldtxtLoneWorkerResetTime, "fldtxtLoneWorkerResetTime");
            this.fldtxtLoneWorkerResetTime.ID = "DSDBM_LONEWORKER_RESET_TIME";
            this.fldtxtLoneWorkerResetTime.LabelWidthFactor = 0.65d;
            this.fldtxtLoneWorkerResetTime.Name = "fldtxtLoneWorkerResetTime";
            this.fldtxtLoneWorkerResetTime.NavigatorStream = 0;
            this.fldtxtLoneWorkerResetTime.ReadOnly = false;
            //
            //fldtxtLoneWorkerCheckTime
            //
            this.fldtxtLoneWorkerCheckTime.BackColor = System.Drawing.SystemColors.Control;
            this.fldtxtLoneWorkerCheckTime.Caption = "DSDBM_LONEWORKER_CHECKING_TIME";
            resources.ApplyResources(this.fldtxtLoneWorkerCheckTime, "fldtxtLoneWorkerCheckTime");
            this.fldtxtLoneWorkerCheckTime.ID = "DSDBM_LONEWORKER_CHECKING_TIME";
            this.fldtxtLoneWorkerCheckTime.LabelWidthFactor = 0.65d;
            this.fldtxtLoneWorkerCheckTime.Name = "fldtxtLoneWorkerCheckTime";
            this.fldtxtLoneWorkerCheckTime.NavigatorStream = 0;
            this.fldtxtLoneWorkerCheckTime.ReadOnly = false;
            //
            //fldFrameManDown
            //
            this.fldFrameManDown.Controls.Add(this.fldtxtManDownDelayTime);
            this.fldFrameManDown.Controls.Add(this.fldtxtManDownResetTime);
            this.fldFrameManDown.Controls.Add(this.fldtxtManDownWaitTime);
            resources.ApplyResources(this.fldFrameManDown, "fldFrameManDown");
            this.fldFrameManDown.Name = "fldFrameManDown";
            this.fldFrameManDown.TabStop = false;
            //
            //fldtxtManDownDelayTime
            //
            this.fldtxtManDownDelayTime.BackColor = System.Drawing.SystemColors.Control;
            this.fldtxtManDownDelayTime.Caption = "DSDBM_MANDOWN_DELAY_TIME";
            resources.ApplyResources(this.fldtxtManDownDelayTime, "fldtxtManDownDelayTime");
            this.fldtxtManDownDelayTime.ID = "DSDBM_MANDOWN_DELAY_TIME";
            this.fldtxtManDownDelayTime.LabelWidthFactor = 0.65d;
            this.fldtxtManDownDelayTime.Name = "fldtxtManDownDelayTime";
            this.fldtxtManDownDelayTime.NavigatorStream = 0;
            this.fldtxtManDownDelayTime.ReadOnly = false;
            //
            //fldtxtManDownResetTime
            //
            this.fldtxtManDownResetTime.BackColor = System.Drawing.SystemColors.Control;
            this.fldtxtManDownResetTime.Caption = "DSDBM_MANDOWN_RESET_TIME";
            resources.ApplyResources(this.fldtxtManDownResetTime, "fldtxtManDownResetTime");
            this.fldtxtManDownResetTime.ID = "DSDBM_MANDOWN_RESET_TIME";
            this.fldtxtManDownResetTime.LabelWidthFactor = 0.65d;
            this.fldtxtManDownResetTime.Name = "fldtxtManDownResetTime";
            this.fldtxtManDownResetTime.NavigatorStream = 0;
            this.fldtxtManDownResetTime.ReadOnly = false;
            //
            //fldtxtManDownWaitTime
            //
            this.fldtxtManDownWaitTime.BackColor = System.Drawing.SystemColors.Control;
            this.fldtxtManDownWaitTime.Caption = "DSDBM_MANDOWN_CHECKING_TIME";
            resources.ApplyResources(this.fldtxtManDownWaitTime, "fldtxtManDownWaitTime");
            this.fldtxtManDownWaitTime.ID = "DSDBM_MANDOWN_CHECKING_TIME";
            this.fldtxtManDownWaitTime.LabelWidthFactor = 0.65d;
            this.fldtxtManDownWaitTime.Name = "fldtxtManDownWaitTime";
            this.fldtxtManDownWaitTime.NavigatorStream = 0;
            this.fldtxtManDownWaitTime.ReadOnly = false;
            //
            //cboLoneWorkerPowerUpType
            //
            this.cboLoneWorkerPowerUpType.AllowDrop = true;
            this.cboLoneWorkerPowerUpType.BackColor = System.Drawing.SystemColors.Control;
            this.cboLoneWorkerPowerUpType.Caption = "DSDBM_LONEWORKER_STARTUP";
            resources.ApplyResources(this.cboLoneWorkerPowerUpType, "cboLoneWorkerPowerUpType");
            this.cboLoneWorkerPowerUpType.ID = "DSDBM_LONEWORKER_STARTUP";
            this.cboLoneWorkerPowerUpType.LabelWidthFactor = 0.55d;
            this.cboLoneWorkerPowerUpType.Name = "cboLoneWorkerPowerUpType";
            this.cboLoneWorkerPowerUpType.NavigatorStream = 0;
            //
            //cboLoneWorkerEmergencyType
            //
            this.cboLoneWorkerEmergencyType.AllowDrop = true;
            this.cboLoneWorkerEmergencyType.BackColor = System.Drawing.SystemColors.Control;
            this.cboLoneWorkerEmergencyType.Caption = "DSDBM_LONEWORKER_EMERGENCY_TYPE";
            resources.ApplyResources(this.cboLoneWorkerEmergencyType, "cboLoneWorkerEmergencyType");
            this.cboLoneWorkerEmergencyType.ID = "DSDBM_LONEWORKER_EMERGENCY_TYPE";
            this.cboLoneWorkerEmergencyType.LabelWidthFactor = 0.55d;
            this.cboLoneWorkerEmergencyType.Name = "cboLoneWorkerEmergencyType";
            this.cboLoneWorkerEmergencyType.NavigatorStream = 0;
            //
            //chkLoneWorkerDisplayEnabled
            //
            this.chkLoneWorkerDisplayEnabled.AllowDrop = true;
            this.chkLoneWorkerDisplayEnabled.BackColor = System.Drawing.SystemColors.Control;
            this.chkLoneWorkerDisplayEnabled.Caption = "DSDBM_LONEWORKER_ENABLE_DISPLAY";
            resources.ApplyResources(this.chkLoneWorkerDisplayEnabled, "chkLoneWorkerDisplayEnabled");
            this.chkLoneWorkerDisplayEnabled.ID = "DSDBM_LONEWORKER_ENABLE_DISPLAY";
            this.chkLoneWorkerDisplayEnabled.LabelWidthFactor = 0.55d;
            this.chkLoneWorkerDisplayEnabled.Name = "chkLoneWorkerDisplayEnabled";
            this.chkLoneWorkerDisplayEnabled.NavigatorStream = 0;
            this.chkLoneWorkerDisplayEnabled.Value = System.Convert.ToInt16(0);
            //
            //cboLoneWorkerOperationType
            //
            this.cboLoneWorkerOperationType.AllowDrop = true;
            this.cboLoneWorkerOperationType.BackColor = System.Drawing.SystemColors.Control;
            this.cboLoneWorkerOperationType.Caption = "DSDBM_LONEWORKER_MONITOR_TYPE";
            resources.ApplyResources(this.cboLoneWorkerOperationType, "cboLoneWorkerOperationType");
            this.cboLoneWorkerOperationType.ID = "DSDBM_LONEWORKER_MONITOR_TYPE";
            this.cboLoneWorkerOperationType.LabelWidthFactor = 0.55d;
            this.cboLoneWorkerOperationType.Name = "cboLoneWorkerOperationType";
            this.cboLoneWorkerOperationType.NavigatorStream = 0;
            //
            //usrctlLoneWorkerPortable
            //
            this.Controls.Add(this.fldFrameUserKP);
            this.Controls.Add(this.fldFrameManDown);
            this.Controls.Add(this.cboLoneWorkerPowerUpType);
            this.Controls.Add(this.cboLoneWorkerEmergencyType);
            this.Controls.Add(this.chkLoneWorkerDisplayEnabled);
            this.Controls.Add(this.cboLoneWorkerOperationType);
            this.Name = "usrctlLoneWorkerPortable";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.cboLoneWorkerOperationType, 0);
            this.Controls.SetChildIndex(this.chkLoneWorkerDisplayEnabled, 0);
            this.Controls.SetChildIndex(this.cboLoneWorkerEmergencyType, 0);
            this.Controls.SetChildIndex(this.cboLoneWorkerPowerUpType, 0);
            this.Controls.SetChildIndex(this.fldFrameManDown, 0);
            this.Controls.SetChildIndex(this.fldFrameUserKP, 0);
            this.fldFrameUserKP.ResumeLayout(false);
            this.fldFrameManDown.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}
