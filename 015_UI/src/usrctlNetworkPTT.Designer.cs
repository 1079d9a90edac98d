using System;
using System.ComponentModel;
using System.Drawing;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlNetworkPTT : UI.XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlNetworkPTT()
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

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [System.Diagnostics.DebuggerStepThrough()]private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlNetworkPTT));
            this.fldPageNavigator1 = new UI.fldPageNavigator();
            this.fraSettings = new UI.fldFrame();
            this.txtANISuppressionTime_t9k = new UI.fldTextField();
            this.chkIncludePTTSignallingWithPTT_t9k = new UI.fldCheckboxField();
            this.chkIncludePTTSignallingWithEPTT1_t9k = new UI.fldCheckboxField();
            this.chkIncludePTTSignallingWithEPTT2_t9k = new UI.fldCheckboxField();
            this.fraPTTPress = new UI.fldFrame();
            this.chkSuppressPTTPressWhenBusy_t9k = new UI.fldCheckboxField();
            this.cboSignallingOnPTTPress = new UI.fldComboField();
            this.fraPTTRelease = new UI.fldFrame();
            this.AutoOverBeepFrequency = new UI.fldTextField();
            this.cboSignallingOnPTTRelease_t9k = new UI.fldComboField();
            this.fraGPSPTTPress = new UI.fldFrame();
            this.PttGPSSuppressionTime = new UI.fldTextField();
            this.GPSNetworkSendPosOnPTT = new UI.fldComboField();
            this.GPSNetworkSendPosOnEPTT1 = new UI.fldComboField();
            this.GPSNetworkSendPosOnEPTT2 = new UI.fldComboField();
            this.fraSettings.SuspendLayout();
            this.fraPTTPress.SuspendLayout();
            this.fraPTTRelease.SuspendLayout();
            this.fraGPSPTTPress.SuspendLayout();
            this.SuspendLayout();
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
            this.fldPageNavigator1.NavigatorStream = ((short)(1));
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentNetworkNr";
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // fraSettings
            // 
            this.fraSettings.Controls.Add(this.txtANISuppressionTime_t9k);
            this.fraSettings.Controls.Add(this.chkIncludePTTSignallingWithPTT_t9k);
            this.fraSettings.Controls.Add(this.chkIncludePTTSignallingWithEPTT1_t9k);
            this.fraSettings.Controls.Add(this.chkIncludePTTSignallingWithEPTT2_t9k);
            resources.ApplyResources(this.fraSettings, "fraSettings");
            this.fraSettings.Name = "fraSettings";
            this.fraSettings.TabStop = false;
            // 
            // txtANISuppressionTime_t9k
            // 
            this.txtANISuppressionTime_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.txtANISuppressionTime_t9k.Caption = "ANISuppressionTime_t9k";
            resources.ApplyResources(this.txtANISuppressionTime_t9k, "txtANISuppressionTime_t9k");
            this.txtANISuppressionTime_t9k.ID = "ANISuppressionTime_t9k";
            this.txtANISuppressionTime_t9k.LabelWidthFactor = 0.8D;
            this.txtANISuppressionTime_t9k.Name = "txtANISuppressionTime_t9k";
            this.txtANISuppressionTime_t9k.NavigatorStream = ((short)(1));
            this.txtANISuppressionTime_t9k.ReadOnly = false;
            // 
            // chkIncludePTTSignallingWithPTT_t9k
            // 
            this.chkIncludePTTSignallingWithPTT_t9k.AllowDrop = true;
            this.chkIncludePTTSignallingWithPTT_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.chkIncludePTTSignallingWithPTT_t9k.Caption = "IncludePTTSignallingWithPTT_t9k";
            resources.ApplyResources(this.chkIncludePTTSignallingWithPTT_t9k, "chkIncludePTTSignallingWithPTT_t9k");
            this.chkIncludePTTSignallingWithPTT_t9k.ID = "IncludePTTSignallingWithPTT_t9k";
            this.chkIncludePTTSignallingWithPTT_t9k.LabelWidthFactor = 0.8D;
            this.chkIncludePTTSignallingWithPTT_t9k.Name = "chkIncludePTTSignallingWithPTT_t9k";
            this.chkIncludePTTSignallingWithPTT_t9k.NavigatorStream = ((short)(1));
            this.chkIncludePTTSignallingWithPTT_t9k.Value = System.Convert.ToInt16(0);
            // 
            // chkIncludePTTSignallingWithEPTT1_t9k
            // 
            this.chkIncludePTTSignallingWithEPTT1_t9k.AllowDrop = true;
            this.chkIncludePTTSignallingWithEPTT1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.chkIncludePTTSignallingWithEPTT1_t9k.Caption = "IncludePTTSignallingWithEPTT1_t9k";
            resources.ApplyResources(this.chkIncludePTTSignallingWithEPTT1_t9k, "chkIncludePTTSignallingWithEPTT1_t9k");
            this.chkIncludePTTSignallingWithEPTT1_t9k.ID = "IncludePTTSignallingWithEPTT1_t9k";
            this.chkIncludePTTSignallingWithEPTT1_t9k.LabelWidthFactor = 0.8D;
            this.chkIncludePTTSignallingWithEPTT1_t9k.Name = "chkIncludePTTSignallingWithEPTT1_t9k";
            this.chkIncludePTTSignallingWithEPTT1_t9k.NavigatorStream = ((short)(1));
            this.chkIncludePTTSignallingWithEPTT1_t9k.Value = System.Convert.ToInt16(0);
            // 
            // chkIncludePTTSignallingWithEPTT2_t9k
            // 
            this.chkIncludePTTSignallingWithEPTT2_t9k.AllowDrop = true;
            this.chkIncludePTTSignallingWithEPTT2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.chkIncludePTTSignallingWithEPTT2_t9k.Caption = "IncludePTTSignallingWithEPTT2_t9k";
            resources.ApplyResources(this.chkIncludePTTSignallingWithEPTT2_t9k, "chkIncludePTTSignallingWithEPTT2_t9k");
            this.chkIncludePTTSignallingWithEPTT2_t9k.ID = "IncludePTTSignallingWithEPTT2_t9k";
            this.chkIncludePTTSignallingWithEPTT2_t9k.LabelWidthFactor = 0.8D;
            this.chkIncludePTTSignallingWithEPTT2_t9k.Name = "chkIncludePTTSignallingWithEPTT2_t9k";
            this.chkIncludePTTSignallingWithEPTT2_t9k.NavigatorStream = ((short)(1));
            this.chkIncludePTTSignallingWithEPTT2_t9k.Value = System.Convert.ToInt16(0);
            // 
            // fraPTTPress
            // 
            this.fraPTTPress.Controls.Add(this.chkSuppressPTTPressWhenBusy_t9k);
            this.fraPTTPress.Controls.Add(this.cboSignallingOnPTTPress);
            resources.ApplyResources(this.fraPTTPress, "fraPTTPress");
            this.fraPTTPress.Name = "fraPTTPress";
            this.fraPTTPress.TabStop = false;
            // 
            // chkSuppressPTTPressWhenBusy_t9k
            // 
            this.chkSuppressPTTPressWhenBusy_t9k.AllowDrop = true;
            this.chkSuppressPTTPressWhenBusy_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.chkSuppressPTTPressWhenBusy_t9k.Caption = "SuppressPTTPressWhenBusy_t9k";
            resources.ApplyResources(this.chkSuppressPTTPressWhenBusy_t9k, "chkSuppressPTTPressWhenBusy_t9k");
            this.chkSuppressPTTPressWhenBusy_t9k.ID = "SuppressPTTPressWhenBusy_t9k";
            this.chkSuppressPTTPressWhenBusy_t9k.LabelWidthFactor = 0.5D;
            this.chkSuppressPTTPressWhenBusy_t9k.Name = "chkSuppressPTTPressWhenBusy_t9k";
            this.chkSuppressPTTPressWhenBusy_t9k.NavigatorStream = ((short)(1));
            this.chkSuppressPTTPressWhenBusy_t9k.Value = System.Convert.ToInt16(0);
            // 
            // cboSignallingOnPTTPress
            // 
            this.cboSignallingOnPTTPress.AllowDrop = true;
            this.cboSignallingOnPTTPress.BackColor = System.Drawing.SystemColors.Control;
            this.cboSignallingOnPTTPress.Caption = "SignallingOnPTTPress_t9k";
            resources.ApplyResources(this.cboSignallingOnPTTPress, "cboSignallingOnPTTPress");
            this.cboSignallingOnPTTPress.ID = "SignallingOnPTTPress_t9k";
            this.cboSignallingOnPTTPress.LabelWidthFactor = 0.5D;
            this.cboSignallingOnPTTPress.Name = "cboSignallingOnPTTPress";
            this.cboSignallingOnPTTPress.NavigatorStream = ((short)(1));
            // 
            // fraPTTRelease
            // 
            this.fraPTTRelease.Controls.Add(this.AutoOverBeepFrequency);
            this.fraPTTRelease.Controls.Add(this.cboSignallingOnPTTRelease_t9k);
            resources.ApplyResources(this.fraPTTRelease, "fraPTTRelease");
            this.fraPTTRelease.Name = "fraPTTRelease";
            this.fraPTTRelease.TabStop = false;
            // 
            // AutoOverBeepFrequency
            // 
            this.AutoOverBeepFrequency.BackColor = System.Drawing.SystemColors.Control;
            this.AutoOverBeepFrequency.Caption = "AutoOverBeepFrequency";
            resources.ApplyResources(this.AutoOverBeepFrequency, "AutoOverBeepFrequency");
            this.AutoOverBeepFrequency.ID = "AutoOverBeepFrequency";
            this.AutoOverBeepFrequency.LabelWidthFactor = 0.5D;
            this.AutoOverBeepFrequency.Name = "AutoOverBeepFrequency";
            this.AutoOverBeepFrequency.NavigatorStream = ((short)(1));
            this.AutoOverBeepFrequency.ReadOnly = false;
            // 
            // cboSignallingOnPTTRelease_t9k
            // 
            this.cboSignallingOnPTTRelease_t9k.AllowDrop = true;
            this.cboSignallingOnPTTRelease_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.cboSignallingOnPTTRelease_t9k.Caption = "SignallingOnPTTRelease_t9k";
            resources.ApplyResources(this.cboSignallingOnPTTRelease_t9k, "cboSignallingOnPTTRelease_t9k");
            this.cboSignallingOnPTTRelease_t9k.ID = "SignallingOnPTTRelease_t9k";
            this.cboSignallingOnPTTRelease_t9k.LabelWidthFactor = 0.5D;
            this.cboSignallingOnPTTRelease_t9k.Name = "cboSignallingOnPTTRelease_t9k";
            this.cboSignallingOnPTTRelease_t9k.NavigatorStream = ((short)(1));
            // 
            // fraGPSPTTPress
            // 
            this.fraGPSPTTPress.Controls.Add(this.PttGPSSuppressionTime);
            this.fraGPSPTTPress.Controls.Add(this.GPSNetworkSendPosOnPTT);
            this.fraGPSPTTPress.Controls.Add(this.GPSNetworkSendPosOnEPTT1);
            this.fraGPSPTTPress.Controls.Add(this.GPSNetworkSendPosOnEPTT2);
            resources.ApplyResources(this.fraGPSPTTPress, "fraGPSPTTPress");
            this.fraGPSPTTPress.Name = "fraGPSPTTPress";
            this.fraGPSPTTPress.TabStop = false;
            // 
            // PttGPSSuppressionTime
            // 
            this.PttGPSSuppressionTime.BackColor = System.Drawing.SystemColors.Control;
            this.PttGPSSuppressionTime.Caption = "PttGPSSuppressionTime";
            resources.ApplyResources(this.PttGPSSuppressionTime, "PttGPSSuppressionTime");
            this.PttGPSSuppressionTime.ID = "PttGPSSuppressionTime";
            this.PttGPSSuppressionTime.LabelWidthFactor = 0.5D;
            this.PttGPSSuppressionTime.Name = "PttGPSSuppressionTime";
            this.PttGPSSuppressionTime.NavigatorStream = ((short)(1));
            this.PttGPSSuppressionTime.ReadOnly = false;
            // 
            // GPSNetworkSendPosOnPTT
            // 
            this.GPSNetworkSendPosOnPTT.AllowDrop = true;
            this.GPSNetworkSendPosOnPTT.BackColor = System.Drawing.SystemColors.Control;
            this.GPSNetworkSendPosOnPTT.Caption = "GPSNetworkSendPosOnPTT";
            resources.ApplyResources(this.GPSNetworkSendPosOnPTT, "GPSNetworkSendPosOnPTT");
            this.GPSNetworkSendPosOnPTT.ID = "GPSNetworkSendPosOnPTT";
            this.GPSNetworkSendPosOnPTT.LabelWidthFactor = 0.5D;
            this.GPSNetworkSendPosOnPTT.Name = "GPSNetworkSendPosOnPTT";
            this.GPSNetworkSendPosOnPTT.NavigatorStream = ((short)(1));
            // 
            // GPSNetworkSendPosOnEPTT1
            // 
            this.GPSNetworkSendPosOnEPTT1.AllowDrop = true;
            this.GPSNetworkSendPosOnEPTT1.BackColor = System.Drawing.SystemColors.Control;
            this.GPSNetworkSendPosOnEPTT1.Caption = "GPSNetworkSendPosOnEPTT1";
            resources.ApplyResources(this.GPSNetworkSendPosOnEPTT1, "GPSNetworkSendPosOnEPTT1");
            this.GPSNetworkSendPosOnEPTT1.ID = "GPSNetworkSendPosOnEPTT1";
            this.GPSNetworkSendPosOnEPTT1.LabelWidthFactor = 0.5D;
            this.GPSNetworkSendPosOnEPTT1.Name = "GPSNetworkSendPosOnEPTT1";
            this.GPSNetworkSendPosOnEPTT1.NavigatorStream = ((short)(1));
            // 
            // GPSNetworkSendPosOnEPTT2
            // 
            this.GPSNetworkSendPosOnEPTT2.AllowDrop = true;
            this.GPSNetworkSendPosOnEPTT2.BackColor = System.Drawing.SystemColors.Control;
            this.GPSNetworkSendPosOnEPTT2.Caption = "GPSNetworkSendPosOnEPTT2";
            resources.ApplyResources(this.GPSNetworkSendPosOnEPTT2, "GPSNetworkSendPosOnEPTT2");
            this.GPSNetworkSendPosOnEPTT2.ID = "GPSNetworkSendPosOnEPTT2";
            this.GPSNetworkSendPosOnEPTT2.LabelWidthFactor = 0.5D;
            this.GPSNetworkSendPosOnEPTT2.Name = "GPSNetworkSendPosOnEPTT2";
            this.GPSNetworkSendPosOnEPTT2.NavigatorStream = ((short)(1));
            // 
            // usrctlNetworkPTT
            // 
            this.Controls.Add(this.fldPageNavigator1);
            this.Controls.Add(this.fraSettings);
            this.Controls.Add(this.fraPTTPress);
            this.Controls.Add(this.fraPTTRelease);
            this.Controls.Add(this.fraGPSPTTPress);
            this.Name = "usrctlNetworkPTT";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fraGPSPTTPress, 0);
            this.Controls.SetChildIndex(this.fraPTTRelease, 0);
            this.Controls.SetChildIndex(this.fraPTTPress, 0);
            this.Controls.SetChildIndex(this.fraSettings, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraSettings.ResumeLayout(false);
            this.fraPTTPress.ResumeLayout(false);
            this.fraPTTRelease.ResumeLayout(false);
            this.fraGPSPTTPress.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        private fldPageNavigator fldPageNavigator1;
        private fldFrame fraSettings;
        private fldTextField txtANISuppressionTime_t9k;
        private fldCheckboxField chkIncludePTTSignallingWithPTT_t9k;
        private fldCheckboxField chkIncludePTTSignallingWithEPTT1_t9k;
        private fldCheckboxField chkIncludePTTSignallingWithEPTT2_t9k;
        private fldFrame fraPTTPress;
        private fldCheckboxField chkSuppressPTTPressWhenBusy_t9k;
        private fldComboField cboSignallingOnPTTPress;
        private fldFrame fraPTTRelease;
        private fldTextField AutoOverBeepFrequency;
        private fldComboField cboSignallingOnPTTRelease_t9k;
        private fldFrame fraGPSPTTPress;
        private fldTextField PttGPSSuppressionTime;
        private fldComboField GPSNetworkSendPosOnPTT;
        private fldComboField GPSNetworkSendPosOnEPTT1;
        private fldComboField GPSNetworkSendPosOnEPTT2;
    }
}
