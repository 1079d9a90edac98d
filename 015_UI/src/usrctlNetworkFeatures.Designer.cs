#pragma warning disable 1591
namespace UI
{
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Diagnostics.CodeAnalysis;
    using System.Drawing;
    using System.Drawing.Design;
    using System.Resources;
    using System.Windows.Forms;

    [DesignerGenerated]
    internal class usrctlNetworkFeatures : XPAUserControlBase
    {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.TabPage TabPage0;
        private fldFrame fraSignallingProcessing;
        private fldCheckboxField NetworkPreemphasiseSignalling_t9k;
        private fldFrame fraToneBlanking;
        private fldCheckboxField ToneBlankingTimer;
        private fldTextField ToneBlankingDeactivationTimer;
        private fldTextField NetworkToneBlanking;
        private fldFrame fraCallFeatures;
        private fldTextField DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT;
        private fldCheckboxField DeferredCalling_t9k;
        private fldCheckboxField chkDisplayIncomingANI;
        private fldCheckboxField chkDisplayCallerID;
        private fldFrame fraRMR;
        private fldCheckboxField SelcallRMRAcknowledge;
        private fldCheckboxField SelcallRMRAlert;
        private fldCheckboxField SelcallRMRCallClear;
        private fldFrame frmAutoAckRec;
        private fldCheckboxField ExpectAck;
        private fldTextField NoAckRetryNumber;
        private fldTextField WaitForAckTime;
        private fldFrame frmFeatures;
        private fldComboField AutoAckType;
        private fldTextField AutoAckDelay;
        private System.Windows.Forms.TabPage TabPage1;
        private fldGridField fldGridField1;
        private fldPageNavigator fldPageNavigator1;
        private System.Windows.Forms.TabControl TabControl;
        
        [DebuggerNonUserCode]
        public usrctlNetworkFeatures() : base()
        {
            InitializeComponent();
        }
        
        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if ((disposing && (components != null)))
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }
        
        [DebuggerStepThrough()]
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlNetworkFeatures));
            this.TabControl = new System.Windows.Forms.TabControl();
            this.TabPage0 = new System.Windows.Forms.TabPage();
            this.fraSignallingProcessing = new fldFrame();
            this.NetworkPreemphasiseSignalling_t9k = new fldCheckboxField();
            this.fraToneBlanking = new fldFrame();
            this.ToneBlankingTimer = new fldCheckboxField();
            this.ToneBlankingDeactivationTimer = new fldTextField();
            this.NetworkToneBlanking = new fldTextField();
            this.fraCallFeatures = new fldFrame();
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT = new fldTextField();
            this.DeferredCalling_t9k = new fldCheckboxField();
            this.chkDisplayIncomingANI = new fldCheckboxField();
            this.chkDisplayCallerID = new fldCheckboxField();
            this.fraRMR = new fldFrame();
            this.SelcallRMRAcknowledge = new fldCheckboxField();
            this.SelcallRMRAlert = new fldCheckboxField();
            this.SelcallRMRCallClear = new fldCheckboxField();
            this.frmAutoAckRec = new fldFrame();
            this.ExpectAck = new fldCheckboxField();
            this.NoAckRetryNumber = new fldTextField();
            this.WaitForAckTime = new fldTextField();
            this.frmFeatures = new fldFrame();
            this.AutoAckType = new fldComboField();
            this.AutoAckDelay = new fldTextField();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.fldGridField1 = new fldGridField();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.TabControl.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fraSignallingProcessing.SuspendLayout();
            this.fraToneBlanking.SuspendLayout();
            this.fraCallFeatures.SuspendLayout();
            this.fraRMR.SuspendLayout();
            this.frmAutoAckRec.SuspendLayout();
            this.frmFeatures.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.SuspendLayout();
            // 
            // TabControl
            // 
            resources.ApplyResources(this.TabControl, "TabControl");
            this.TabControl.Controls.Add(this.TabPage0);
            this.TabControl.Controls.Add(this.TabPage1);
            this.TabControl.Multiline = true;
            this.TabControl.Name = "TabControl";
            this.TabControl.SelectedIndex = 0;
            this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // TabPage0
            // 
            this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage0.Controls.Add(this.fraSignallingProcessing);
            this.TabPage0.Controls.Add(this.fraToneBlanking);
            this.TabPage0.Controls.Add(this.fraCallFeatures);
            this.TabPage0.Controls.Add(this.fraRMR);
            this.TabPage0.Controls.Add(this.frmAutoAckRec);
            this.TabPage0.Controls.Add(this.frmFeatures);
            resources.ApplyResources(this.TabPage0, "TabPage0");
            this.TabPage0.Name = "TabPage0";
            // 
            // fraSignallingProcessing
            // 
            this.fraSignallingProcessing.Controls.Add(this.NetworkPreemphasiseSignalling_t9k);
            resources.ApplyResources(this.fraSignallingProcessing, "fraSignallingProcessing");
            this.fraSignallingProcessing.Name = "fraSignallingProcessing";
            this.fraSignallingProcessing.TabStop = false;
            // 
            // NetworkPreemphasiseSignalling_t9k
            // 
            this.NetworkPreemphasiseSignalling_t9k.AllowDrop = true;
            this.NetworkPreemphasiseSignalling_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.NetworkPreemphasiseSignalling_t9k.Caption = "NetworkPreemphasiseSignalling_t9k";
            resources.ApplyResources(this.NetworkPreemphasiseSignalling_t9k, "NetworkPreemphasiseSignalling_t9k");
            this.NetworkPreemphasiseSignalling_t9k.ID = "NetworkPreemphasiseSignalling_t9k";
            this.NetworkPreemphasiseSignalling_t9k.LabelWidthFactor = 0.8;
            this.NetworkPreemphasiseSignalling_t9k.Name = "NetworkPreemphasiseSignalling_t9k";
            this.NetworkPreemphasiseSignalling_t9k.NavigatorStream = 1;
            this.NetworkPreemphasiseSignalling_t9k.Value = System.Convert.ToInt16(0);
            // 
            // fraToneBlanking
            // 
            this.fraToneBlanking.Controls.Add(this.ToneBlankingTimer);
            this.fraToneBlanking.Controls.Add(this.ToneBlankingDeactivationTimer);
            this.fraToneBlanking.Controls.Add(this.NetworkToneBlanking);
            resources.ApplyResources(this.fraToneBlanking, "fraToneBlanking");
            this.fraToneBlanking.Name = "fraToneBlanking";
            this.fraToneBlanking.TabStop = false;
            // 
            // ToneBlankingTimer
            // 
            this.ToneBlankingTimer.AllowDrop = true;
            this.ToneBlankingTimer.BackColor = System.Drawing.SystemColors.Control;
            this.ToneBlankingTimer.Caption = "ToneBlankingTimer";
            resources.ApplyResources(this.ToneBlankingTimer, "ToneBlankingTimer");
            this.ToneBlankingTimer.ID = "ToneBlankingTimer";
            this.ToneBlankingTimer.LabelWidthFactor = 0.8;
            this.ToneBlankingTimer.Name = "ToneBlankingTimer";
            this.ToneBlankingTimer.NavigatorStream = 1;
            this.ToneBlankingTimer.Value = System.Convert.ToInt16(0);
            // 
            // ToneBlankingDeactivationTimer
            // 
            this.ToneBlankingDeactivationTimer.BackColor = System.Drawing.SystemColors.Control;
            this.ToneBlankingDeactivationTimer.Caption = "ToneBlankingDeactivationTimer";
            resources.ApplyResources(this.ToneBlankingDeactivationTimer, "ToneBlankingDeactivationTimer");
            this.ToneBlankingDeactivationTimer.ID = "ToneBlankingDeactivationTimer";
            this.ToneBlankingDeactivationTimer.LabelWidthFactor = 0.8;
            this.ToneBlankingDeactivationTimer.Name = "ToneBlankingDeactivationTimer";
            this.ToneBlankingDeactivationTimer.NavigatorStream = 1;
            this.ToneBlankingDeactivationTimer.ReadOnly = false;
            // 
            // NetworkToneBlanking
            // 
            this.NetworkToneBlanking.BackColor = System.Drawing.SystemColors.Control;
            this.NetworkToneBlanking.Caption = "NetworkToneBlanking";
            resources.ApplyResources(this.NetworkToneBlanking, "NetworkToneBlanking");
            this.NetworkToneBlanking.ID = "NetworkToneBlanking";
            this.NetworkToneBlanking.LabelWidthFactor = 0.8;
            this.NetworkToneBlanking.Name = "NetworkToneBlanking";
            this.NetworkToneBlanking.NavigatorStream = 1;
            this.NetworkToneBlanking.ReadOnly = false;
            // 
            // fraCallFeatures
            // 
            this.fraCallFeatures.Controls.Add(this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT);
            this.fraCallFeatures.Controls.Add(this.DeferredCalling_t9k);
            this.fraCallFeatures.Controls.Add(this.chkDisplayIncomingANI);
            this.fraCallFeatures.Controls.Add(this.chkDisplayCallerID);
            resources.ApplyResources(this.fraCallFeatures, "fraCallFeatures");
            this.fraCallFeatures.Name = "fraCallFeatures";
            this.fraCallFeatures.TabStop = false;
            // 
            // DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT
            // 
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.Caption = "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT";
            resources.ApplyResources(this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT, "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT");
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.ID = "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT";
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.LabelWidthFactor = 0.7;
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.Name = "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT";
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.NavigatorStream = 1;
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.ReadOnly = false;
            // 
            // DeferredCalling_t9k
            // 
            this.DeferredCalling_t9k.AllowDrop = true;
            this.DeferredCalling_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.DeferredCalling_t9k.Caption = "DeferredCalling_t9k";
            resources.ApplyResources(this.DeferredCalling_t9k, "DeferredCalling_t9k");
            this.DeferredCalling_t9k.ID = "DeferredCalling_t9k";
            this.DeferredCalling_t9k.LabelWidthFactor = 0.7;
            this.DeferredCalling_t9k.Name = "DeferredCalling_t9k";
            this.DeferredCalling_t9k.NavigatorStream = 1;
            this.DeferredCalling_t9k.Value = System.Convert.ToInt16(0);
            // 
            // chkDisplayIncomingANI
            // 
            this.chkDisplayIncomingANI.AllowDrop = true;
            this.chkDisplayIncomingANI.BackColor = System.Drawing.SystemColors.Control;
            this.chkDisplayIncomingANI.Caption = "DSDBM_NETWORK_DISPLAY_INCOMING_ANI";
            resources.ApplyResources(this.chkDisplayIncomingANI, "chkDisplayIncomingANI");
            this.chkDisplayIncomingANI.ID = "DSDBM_NETWORK_DISPLAY_INCOMING_ANI";
            this.chkDisplayIncomingANI.LabelWidthFactor = 0.7;
            this.chkDisplayIncomingANI.Name = "chkDisplayIncomingANI";
            this.chkDisplayIncomingANI.NavigatorStream = 1;
            this.chkDisplayIncomingANI.Value = System.Convert.ToInt16(0);
            // 
            // chkDisplayCallerID
            // 
            this.chkDisplayCallerID.AllowDrop = true;
            this.chkDisplayCallerID.BackColor = System.Drawing.SystemColors.Control;
            this.chkDisplayCallerID.Caption = "DSDBM_NETWORK_DISPLAY_CALLER_ID";
            resources.ApplyResources(this.chkDisplayCallerID, "chkDisplayCallerID");
            this.chkDisplayCallerID.ID = "DSDBM_NETWORK_DISPLAY_CALLER_ID";
            this.chkDisplayCallerID.LabelWidthFactor = 0.7;
            this.chkDisplayCallerID.Name = "chkDisplayCallerID";
            this.chkDisplayCallerID.NavigatorStream = 1;
            this.chkDisplayCallerID.Value = System.Convert.ToInt16(0);
            // 
            // fraRMR
            // 
            this.fraRMR.Controls.Add(this.SelcallRMRAcknowledge);
            this.fraRMR.Controls.Add(this.SelcallRMRAlert);
            this.fraRMR.Controls.Add(this.SelcallRMRCallClear);
            resources.ApplyResources(this.fraRMR, "fraRMR");
            this.fraRMR.Name = "fraRMR";
            this.fraRMR.TabStop = false;
            // 
            // SelcallRMRAcknowledge
            // 
            this.SelcallRMRAcknowledge.AllowDrop = true;
            this.SelcallRMRAcknowledge.BackColor = System.Drawing.SystemColors.Control;
            this.SelcallRMRAcknowledge.Caption = "SelcallRMRAcknowledge";
            resources.ApplyResources(this.SelcallRMRAcknowledge, "SelcallRMRAcknowledge");
            this.SelcallRMRAcknowledge.ID = "SelcallRMRAcknowledge";
            this.SelcallRMRAcknowledge.LabelWidthFactor = 0.8;
            this.SelcallRMRAcknowledge.Name = "SelcallRMRAcknowledge";
            this.SelcallRMRAcknowledge.NavigatorStream = 1;
            this.SelcallRMRAcknowledge.Value = System.Convert.ToInt16(0);
            // 
            // SelcallRMRAlert
            // 
            this.SelcallRMRAlert.AllowDrop = true;
            this.SelcallRMRAlert.BackColor = System.Drawing.SystemColors.Control;
            this.SelcallRMRAlert.Caption = "SelcallRMRAlert";
            resources.ApplyResources(this.SelcallRMRAlert, "SelcallRMRAlert");
            this.SelcallRMRAlert.ID = "SelcallRMRAlert";
            this.SelcallRMRAlert.LabelWidthFactor = 0.8;
            this.SelcallRMRAlert.Name = "SelcallRMRAlert";
            this.SelcallRMRAlert.NavigatorStream = 1;
            this.SelcallRMRAlert.Value = System.Convert.ToInt16(0);
            // 
            // SelcallRMRCallClear
            // 
            this.SelcallRMRCallClear.AllowDrop = true;
            this.SelcallRMRCallClear.BackColor = System.Drawing.SystemColors.Control;
            this.SelcallRMRCallClear.Caption = "SelcallRMRCallClear";
            resources.ApplyResources(this.SelcallRMRCallClear, "SelcallRMRCallClear");
            this.SelcallRMRCallClear.ID = "SelcallRMRCallClear";
            this.SelcallRMRCallClear.LabelWidthFactor = 0.8;
            this.SelcallRMRCallClear.Name = "SelcallRMRCallClear";
            this.SelcallRMRCallClear.NavigatorStream = 1;
            this.SelcallRMRCallClear.Value = System.Convert.ToInt16(0);
            // 
            // frmAutoAckRec
            // 
            this.frmAutoAckRec.Controls.Add(this.ExpectAck);
            this.frmAutoAckRec.Controls.Add(this.NoAckRetryNumber);
            this.frmAutoAckRec.Controls.Add(this.WaitForAckTime);
            resources.ApplyResources(this.frmAutoAckRec, "frmAutoAckRec");
            this.frmAutoAckRec.Name = "frmAutoAckRec";
            this.frmAutoAckRec.TabStop = false;
            // 
            // ExpectAck
            // 
            this.ExpectAck.AllowDrop = true;
            this.ExpectAck.BackColor = System.Drawing.SystemColors.Control;
            this.ExpectAck.Caption = "ExpectAck";
            resources.ApplyResources(this.ExpectAck, "ExpectAck");
            this.ExpectAck.ID = "ExpectAck";
            this.ExpectAck.LabelWidthFactor = 0.7;
            this.ExpectAck.Name = "ExpectAck";
            this.ExpectAck.NavigatorStream = 1;
            this.ExpectAck.Value = System.Convert.ToInt16(0);
            // 
            // NoAckRetryNumber
            // 
            this.NoAckRetryNumber.BackColor = System.Drawing.SystemColors.Control;
            this.NoAckRetryNumber.Caption = "NoAckRetryNumber";
            resources.ApplyResources(this.NoAckRetryNumber, "NoAckRetryNumber");
            this.NoAckRetryNumber.ID = "NoAckRetryNumber";
            this.NoAckRetryNumber.LabelWidthFactor = 0.7;
            this.NoAckRetryNumber.Name = "NoAckRetryNumber";
            this.NoAckRetryNumber.NavigatorStream = 1;
            this.NoAckRetryNumber.ReadOnly = false;
            // 
            // WaitForAckTime
            // 
            this.WaitForAckTime.BackColor = System.Drawing.SystemColors.Control;
            this.WaitForAckTime.Caption = "WaitForAckTime";
            resources.ApplyResources(this.WaitForAckTime, "WaitForAckTime");
            this.WaitForAckTime.ID = "WaitForAckTime";
            this.WaitForAckTime.LabelWidthFactor = 0.7;
            this.WaitForAckTime.Name = "WaitForAckTime";
            this.WaitForAckTime.NavigatorStream = 1;
            this.WaitForAckTime.ReadOnly = false;
            // 
            // frmFeatures
            // 
            this.frmFeatures.Controls.Add(this.AutoAckType);
            this.frmFeatures.Controls.Add(this.AutoAckDelay);
            resources.ApplyResources(this.frmFeatures, "frmFeatures");
            this.frmFeatures.Name = "frmFeatures";
            this.frmFeatures.TabStop = false;
            // 
            // AutoAckType
            // 
            this.AutoAckType.AllowDrop = true;
            this.AutoAckType.BackColor = System.Drawing.SystemColors.Control;
            this.AutoAckType.Caption = "AutoAckType";
            resources.ApplyResources(this.AutoAckType, "AutoAckType");
            this.AutoAckType.ID = "AutoAckType";
            this.AutoAckType.LabelWidthFactor = 0.7;
            this.AutoAckType.Name = "AutoAckType";
            this.AutoAckType.NavigatorStream = 1;
            // 
            // AutoAckDelay
            // 
            this.AutoAckDelay.BackColor = System.Drawing.SystemColors.Control;
            this.AutoAckDelay.Caption = "AutoAckDelay";
            resources.ApplyResources(this.AutoAckDelay, "AutoAckDelay");
            this.AutoAckDelay.ID = "AutoAckDelay";
            this.AutoAckDelay.LabelWidthFactor = 0.7;
            this.AutoAckDelay.Name = "AutoAckDelay";
            this.AutoAckDelay.NavigatorStream = 1;
            this.AutoAckDelay.ReadOnly = false;
            // 
            // TabPage1
            // 
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this.fldGridField1);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            // 
            // fldGridField1
            // 
            this.fldGridField1.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = true;
            this.fldGridField1.ButtonDelete = true;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = "|DSDBM_CONV_ANI_DECODE_LABEL|1500  |Text|0||DSDBM_CONV_ANI_DECODE_SEQUENCE_UI|1500" +
                    "  |Text|0|";
            this.fldGridField1.ID = "grdAniDecode";
            this.fldGridField1.Name = "fldGridField1";
            // 
            // fldPageNavigator1
            // 
            resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
            this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            this.fldPageNavigator1.ButtonAdd = false;
            this.fldPageNavigator1.ButtonDelete = false;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = null;
            this.fldPageNavigator1.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE";
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentNetworkNr";
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlNetworkFeatures
            // 
            this.Controls.Add(this.fldPageNavigator1);
            this.Controls.Add(this.TabControl);
            this.Name = "usrctlNetworkFeatures";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TabControl, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.TabControl.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.fraSignallingProcessing.ResumeLayout(false);
            this.fraToneBlanking.ResumeLayout(false);
            this.fraCallFeatures.ResumeLayout(false);
            this.fraRMR.ResumeLayout(false);
            this.frmAutoAckRec.ResumeLayout(false);
            this.frmFeatures.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
#pragma warning restore 1591
