using System;
using Garteno.DataSchema;
using Transformer;
using Garteno.Utilities;

namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlPttApcoPortable9400 : XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlPttApcoPortable9400()
        {
            InitializeComponent();
        }

        // usrctlPttApcoPortable9400 overrides dispose to clean up the component list.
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

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlPttApcoPortable9400));
            this.TabControl = new System.Windows.Forms.TabControl();
            this.TabPage0 = new System.Windows.Forms.TabPage();
            this.fldFrame1 = new fldFrame();
            this.PTTMonitor1_t9k = new fldComboField();
            this.DekeyAfterPTTMonitor1_t9k = new fldCheckboxField();
            this.fldFrame2 = new fldFrame();
            this.PTTTransmissionType1_t9k = new fldComboField();
            this.PTTStateIsReflected1_t9k = new fldCheckboxField();
            this.PTTPriority1_t9k = new fldComboField();
            this.MicSelect1_t9k = new fldComboField();
            this.fldFrame3 = new fldFrame();
            this.PTTInhibitIsIndicatedToUser1_t9k = new fldCheckboxField();
            this.PTTInhibitedByExternalControl1_t9k = new fldCheckboxField();
            this.PTTInhibitedByMicOnHook1_t9k = new fldCheckboxField();
            this.PTTInhibitedByEmergency1_t9k = new fldCheckboxField();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.fldFrame4 = new fldFrame();
            this.PTTMonitor2_t9k = new fldComboField();
            this.DekeyAfterPTTMonitor2_t9k = new fldCheckboxField();
            this.fldFrame5 = new fldFrame();
            this.PTTTransmissionType2_t9k = new fldComboField();
            this.PTTStateIsReflected2_t9k = new fldCheckboxField();
            this.PTTPriority2_t9k = new fldComboField();
            this.MicSelect2_t9k = new fldComboField();
            this.fldFrame6 = new fldFrame();
            this.PTTInhibitIsIndicatedToUser2_t9k = new fldCheckboxField();
            this.PTTInhibitedByExternalControl2_t9k = new fldCheckboxField();
            this.PTTInhibitedByMicOnHook2_t9k = new fldCheckboxField();
            this.PTTInhibitedByEmergency2_t9k = new fldCheckboxField();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.fldFrame7 = new fldFrame();
            this.DekeyAfterPTTMonitor3_t9k = new fldCheckboxField();
            this.PTTMonitor3_t9k = new fldComboField();
            this.fldFrame8 = new fldFrame();
            this.PTTStateIsReflected3_t9k = new fldCheckboxField();
            this.PTTTransmissionType3_t9k = new fldComboField();
            this.PTTPriority3_t9k = new fldComboField();
            this.MicSelect3_t9k = new fldComboField();
            this.fldFrame9 = new fldFrame();
            this.PTTInhibitedByEmergency3_t9k = new fldCheckboxField();
            this.PTTInhibitedByMicOnHook3_t9k = new fldCheckboxField();
            this.PTTInhibitedByExternalControl3_t9k = new fldCheckboxField();
            this.PTTInhibitIsIndicatedToUser3_t9k = new fldCheckboxField();
            this.TabControl.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fldFrame1.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.fldFrame3.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fldFrame4.SuspendLayout();
            this.fldFrame5.SuspendLayout();
            this.fldFrame6.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.fldFrame7.SuspendLayout();
            this.fldFrame8.SuspendLayout();
            this.fldFrame9.SuspendLayout();
            this.SuspendLayout();
            // 
            // TabControl
            // 
            resources.ApplyResources(this.TabControl, "TabControl");
            this.TabControl.Controls.Add(this.TabPage0);
            this.TabControl.Controls.Add(this.TabPage1);
            this.TabControl.Controls.Add(this.TabPage2);
            this.TabControl.Multiline = true;
            this.TabControl.Name = "TabControl";
            this.TabControl.SelectedIndex = 0;
            this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // TabPage0
            // 
            this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage0.Controls.Add(this.fldFrame1);
            this.TabPage0.Controls.Add(this.fldFrame2);
            this.TabPage0.Controls.Add(this.fldFrame3);
            resources.ApplyResources(this.TabPage0, "TabPage0");
            this.TabPage0.Name = "TabPage0";
            // 
            // fldFrame1
            // 
            this.fldFrame1.Controls.Add(this.PTTMonitor1_t9k);
            this.fldFrame1.Controls.Add(this.DekeyAfterPTTMonitor1_t9k);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            // 
            // PTTMonitor1_t9k
            // 
            this.PTTMonitor1_t9k.AllowDrop = true;
            this.PTTMonitor1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTMonitor1_t9k.Caption = "PTTMonitor1_t9k";
            resources.ApplyResources(this.PTTMonitor1_t9k, "PTTMonitor1_t9k");
            this.PTTMonitor1_t9k.ID = "PTTMonitor1_t9k";
            this.PTTMonitor1_t9k.LabelWidthFactor = 0.57;
            this.PTTMonitor1_t9k.Name = "PTTMonitor1_t9k";
            this.PTTMonitor1_t9k.NavigatorStream = 0;
            // 
            // DekeyAfterPTTMonitor1_t9k
            // 
            this.DekeyAfterPTTMonitor1_t9k.AllowDrop = true;
            this.DekeyAfterPTTMonitor1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.DekeyAfterPTTMonitor1_t9k.Caption = "De-keyAfterPTTMonitor1_t9k";
            resources.ApplyResources(this.DekeyAfterPTTMonitor1_t9k, "DekeyAfterPTTMonitor1_t9k");
            this.DekeyAfterPTTMonitor1_t9k.ID = "De-keyAfterPTTMonitor1_t9k";
            this.DekeyAfterPTTMonitor1_t9k.LabelWidthFactor = 0.57;
            this.DekeyAfterPTTMonitor1_t9k.Name = "DekeyAfterPTTMonitor1_t9k";
            this.DekeyAfterPTTMonitor1_t9k.NavigatorStream = 0;
            this.DekeyAfterPTTMonitor1_t9k.Value = Convert.ToInt16(0);
            // 
            // fldFrame2
            // 
            this.fldFrame2.Controls.Add(this.PTTTransmissionType1_t9k);
            this.fldFrame2.Controls.Add(this.PTTStateIsReflected1_t9k);
            this.fldFrame2.Controls.Add(this.PTTPriority1_t9k);
            this.fldFrame2.Controls.Add(this.MicSelect1_t9k);
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            // 
            // PTTTransmissionType1_t9k
            // 
            this.PTTTransmissionType1_t9k.AllowDrop = true;
            this.PTTTransmissionType1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTTransmissionType1_t9k.Caption = "PTTTransmissionType1_t9k";
            resources.ApplyResources(this.PTTTransmissionType1_t9k, "PTTTransmissionType1_t9k");
            this.PTTTransmissionType1_t9k.ID = "PTTTransmissionType1_t9k";
            this.PTTTransmissionType1_t9k.LabelWidthFactor = 0.55;
            this.PTTTransmissionType1_t9k.Name = "PTTTransmissionType1_t9k";
            this.PTTTransmissionType1_t9k.NavigatorStream = 0;
            // 
            // PTTStateIsReflected1_t9k
            // 
            this.PTTStateIsReflected1_t9k.AllowDrop = true;
            this.PTTStateIsReflected1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTStateIsReflected1_t9k.Caption = "PTTStateIsReflected1_t9k";
            resources.ApplyResources(this.PTTStateIsReflected1_t9k, "PTTStateIsReflected1_t9k");
            this.PTTStateIsReflected1_t9k.ID = "PTTStateIsReflected1_t9k";
            this.PTTStateIsReflected1_t9k.LabelWidthFactor = 0.55;
            this.PTTStateIsReflected1_t9k.Name = "PTTStateIsReflected1_t9k";
            this.PTTStateIsReflected1_t9k.NavigatorStream = 0;
            this.PTTStateIsReflected1_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTPriority1_t9k
            // 
            this.PTTPriority1_t9k.AllowDrop = true;
            this.PTTPriority1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTPriority1_t9k.Caption = "PTTPriority1_t9k";
            resources.ApplyResources(this.PTTPriority1_t9k, "PTTPriority1_t9k");
            this.PTTPriority1_t9k.ID = "PTTPriority1_t9k";
            this.PTTPriority1_t9k.LabelWidthFactor = 0.55;
            this.PTTPriority1_t9k.Name = "PTTPriority1_t9k";
            this.PTTPriority1_t9k.NavigatorStream = 0;
            // 
            // MicSelect1_t9k
            // 
            this.MicSelect1_t9k.AllowDrop = true;
            this.MicSelect1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.MicSelect1_t9k.Caption = "MicSelect1_t9k";
            resources.ApplyResources(this.MicSelect1_t9k, "MicSelect1_t9k");
            this.MicSelect1_t9k.ID = "MicSelect1_t9k";
            this.MicSelect1_t9k.LabelWidthFactor = 0.55;
            this.MicSelect1_t9k.Name = "MicSelect1_t9k";
            this.MicSelect1_t9k.NavigatorStream = 0;
            // 
            // fldFrame3
            // 
            this.fldFrame3.Controls.Add(this.PTTInhibitIsIndicatedToUser1_t9k);
            this.fldFrame3.Controls.Add(this.PTTInhibitedByExternalControl1_t9k);
            this.fldFrame3.Controls.Add(this.PTTInhibitedByMicOnHook1_t9k);
            this.fldFrame3.Controls.Add(this.PTTInhibitedByEmergency1_t9k);
            resources.ApplyResources(this.fldFrame3, "fldFrame3");
            this.fldFrame3.Name = "fldFrame3";
            this.fldFrame3.TabStop = false;
            // 
            // PTTInhibitIsIndicatedToUser1_t9k
            // 
            this.PTTInhibitIsIndicatedToUser1_t9k.AllowDrop = true;
            this.PTTInhibitIsIndicatedToUser1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitIsIndicatedToUser1_t9k.Caption = "PTTInhibitIsIndicatedToUser1_t9k";
            resources.ApplyResources(this.PTTInhibitIsIndicatedToUser1_t9k, "PTTInhibitIsIndicatedToUser1_t9k");
            this.PTTInhibitIsIndicatedToUser1_t9k.ID = "PTTInhibitIsIndicatedToUser1_t9k";
            this.PTTInhibitIsIndicatedToUser1_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitIsIndicatedToUser1_t9k.Name = "PTTInhibitIsIndicatedToUser1_t9k";
            this.PTTInhibitIsIndicatedToUser1_t9k.NavigatorStream = 0;
            this.PTTInhibitIsIndicatedToUser1_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTInhibitedByExternalControl1_t9k
            // 
            this.PTTInhibitedByExternalControl1_t9k.AllowDrop = true;
            this.PTTInhibitedByExternalControl1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitedByExternalControl1_t9k.Caption = "PTTInhibitedByExternalControl1_t9k";
            resources.ApplyResources(this.PTTInhibitedByExternalControl1_t9k, "PTTInhibitedByExternalControl1_t9k");
            this.PTTInhibitedByExternalControl1_t9k.ID = "PTTInhibitedByExternalControl1_t9k";
            this.PTTInhibitedByExternalControl1_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitedByExternalControl1_t9k.Name = "PTTInhibitedByExternalControl1_t9k";
            this.PTTInhibitedByExternalControl1_t9k.NavigatorStream = 0;
            this.PTTInhibitedByExternalControl1_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTInhibitedByMicOnHook1_t9k
            // 
            this.PTTInhibitedByMicOnHook1_t9k.AllowDrop = true;
            this.PTTInhibitedByMicOnHook1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitedByMicOnHook1_t9k.Caption = "PTTInhibitedByMicOnHook1_t9k";
            resources.ApplyResources(this.PTTInhibitedByMicOnHook1_t9k, "PTTInhibitedByMicOnHook1_t9k");
            this.PTTInhibitedByMicOnHook1_t9k.ID = "PTTInhibitedByMicOnHook1_t9k";
            this.PTTInhibitedByMicOnHook1_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitedByMicOnHook1_t9k.Name = "PTTInhibitedByMicOnHook1_t9k";
            this.PTTInhibitedByMicOnHook1_t9k.NavigatorStream = 0;
            this.PTTInhibitedByMicOnHook1_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTInhibitedByEmergency1_t9k
            // 
            this.PTTInhibitedByEmergency1_t9k.AllowDrop = true;
            this.PTTInhibitedByEmergency1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitedByEmergency1_t9k.Caption = "PTTInhibitedByEmergency1_t9k";
            resources.ApplyResources(this.PTTInhibitedByEmergency1_t9k, "PTTInhibitedByEmergency1_t9k");
            this.PTTInhibitedByEmergency1_t9k.ID = "PTTInhibitedByEmergency1_t9k";
            this.PTTInhibitedByEmergency1_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitedByEmergency1_t9k.Name = "PTTInhibitedByEmergency1_t9k";
            this.PTTInhibitedByEmergency1_t9k.NavigatorStream = 0;
            this.PTTInhibitedByEmergency1_t9k.Value = Convert.ToInt16(0);
            // 
            // TabPage1
            // 
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this.fldFrame4);
            this.TabPage1.Controls.Add(this.fldFrame5);
            this.TabPage1.Controls.Add(this.fldFrame6);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            // 
            // fldFrame4
            // 
            this.fldFrame4.Controls.Add(this.PTTMonitor2_t9k);
            this.fldFrame4.Controls.Add(this.DekeyAfterPTTMonitor2_t9k);
            resources.ApplyResources(this.fldFrame4, "fldFrame4");
            this.fldFrame4.Name = "fldFrame4";
            this.fldFrame4.TabStop = false;
            // 
            // PTTMonitor2_t9k
            // 
            this.PTTMonitor2_t9k.AllowDrop = true;
            this.PTTMonitor2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTMonitor2_t9k.Caption = "PTTMonitor2_t9k";
            resources.ApplyResources(this.PTTMonitor2_t9k, "PTTMonitor2_t9k");
            this.PTTMonitor2_t9k.ID = "PTTMonitor2_t9k";
            this.PTTMonitor2_t9k.LabelWidthFactor = 0.57;
            this.PTTMonitor2_t9k.Name = "PTTMonitor2_t9k";
            this.PTTMonitor2_t9k.NavigatorStream = 0;
            // 
            // DekeyAfterPTTMonitor2_t9k
            // 
            this.DekeyAfterPTTMonitor2_t9k.AllowDrop = true;
            this.DekeyAfterPTTMonitor2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.DekeyAfterPTTMonitor2_t9k.Caption = "De-keyAfterPTTMonitor2_t9k";
            resources.ApplyResources(this.DekeyAfterPTTMonitor2_t9k, "DekeyAfterPTTMonitor2_t9k");
            this.DekeyAfterPTTMonitor2_t9k.ID = "De-keyAfterPTTMonitor2_t9k";
            this.DekeyAfterPTTMonitor2_t9k.LabelWidthFactor = 0.57;
            this.DekeyAfterPTTMonitor2_t9k.Name = "DekeyAfterPTTMonitor2_t9k";
            this.DekeyAfterPTTMonitor2_t9k.NavigatorStream = 0;
            this.DekeyAfterPTTMonitor2_t9k.Value = Convert.ToInt16(0);
            // 
            // fldFrame5
            // 
            this.fldFrame5.Controls.Add(this.PTTTransmissionType2_t9k);
            this.fldFrame5.Controls.Add(this.PTTStateIsReflected2_t9k);
            this.fldFrame5.Controls.Add(this.PTTPriority2_t9k);
            this.fldFrame5.Controls.Add(this.MicSelect2_t9k);
            resources.ApplyResources(this.fldFrame5, "fldFrame5");
            this.fldFrame5.Name = "fldFrame5";
            this.fldFrame5.TabStop = false;
            // 
            // PTTTransmissionType2_t9k
            // 
            this.PTTTransmissionType2_t9k.AllowDrop = true;
            this.PTTTransmissionType2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTTransmissionType2_t9k.Caption = "PTTTransmissionType2_t9k";
            resources.ApplyResources(this.PTTTransmissionType2_t9k, "PTTTransmissionType2_t9k");
            this.PTTTransmissionType2_t9k.ID = "PTTTransmissionType2_t9k";
            this.PTTTransmissionType2_t9k.LabelWidthFactor = 0.55;
            this.PTTTransmissionType2_t9k.Name = "PTTTransmissionType2_t9k";
            this.PTTTransmissionType2_t9k.NavigatorStream = 0;
            // 
            // PTTStateIsReflected2_t9k
            // 
            this.PTTStateIsReflected2_t9k.AllowDrop = true;
            this.PTTStateIsReflected2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTStateIsReflected2_t9k.Caption = "PTTStateIsReflected2_t9k";
            resources.ApplyResources(this.PTTStateIsReflected2_t9k, "PTTStateIsReflected2_t9k");
            this.PTTStateIsReflected2_t9k.ID = "PTTStateIsReflected2_t9k";
            this.PTTStateIsReflected2_t9k.LabelWidthFactor = 0.55;
            this.PTTStateIsReflected2_t9k.Name = "PTTStateIsReflected2_t9k";
            this.PTTStateIsReflected2_t9k.NavigatorStream = 0;
            this.PTTStateIsReflected2_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTPriority2_t9k
            // 
            this.PTTPriority2_t9k.AllowDrop = true;
            this.PTTPriority2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTPriority2_t9k.Caption = "PTTPriority2_t9k";
            resources.ApplyResources(this.PTTPriority2_t9k, "PTTPriority2_t9k");
            this.PTTPriority2_t9k.ID = "PTTPriority2_t9k";
            this.PTTPriority2_t9k.LabelWidthFactor = 0.55;
            this.PTTPriority2_t9k.Name = "PTTPriority2_t9k";
            this.PTTPriority2_t9k.NavigatorStream = 0;
            // 
            // MicSelect2_t9k
            // 
            this.MicSelect2_t9k.AllowDrop = true;
            this.MicSelect2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.MicSelect2_t9k.Caption = "MicSelect2_t9k";
            resources.ApplyResources(this.MicSelect2_t9k, "MicSelect2_t9k");
            this.MicSelect2_t9k.ID = "MicSelect2_t9k";
            this.MicSelect2_t9k.LabelWidthFactor = 0.55;
            this.MicSelect2_t9k.Name = "MicSelect2_t9k";
            this.MicSelect2_t9k.NavigatorStream = 0;
            // 
            // fldFrame6
            // 
            this.fldFrame6.Controls.Add(this.PTTInhibitIsIndicatedToUser2_t9k);
            this.fldFrame6.Controls.Add(this.PTTInhibitedByExternalControl2_t9k);
            this.fldFrame6.Controls.Add(this.PTTInhibitedByMicOnHook2_t9k);
            this.fldFrame6.Controls.Add(this.PTTInhibitedByEmergency2_t9k);
            resources.ApplyResources(this.fldFrame6, "fldFrame6");
            this.fldFrame6.Name = "fldFrame6";
            this.fldFrame6.TabStop = false;
            // 
            // PTTInhibitIsIndicatedToUser2_t9k
            // 
            this.PTTInhibitIsIndicatedToUser2_t9k.AllowDrop = true;
            this.PTTInhibitIsIndicatedToUser2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitIsIndicatedToUser2_t9k.Caption = "PTTInhibitIsIndicatedToUser2_t9k";
            resources.ApplyResources(this.PTTInhibitIsIndicatedToUser2_t9k, "PTTInhibitIsIndicatedToUser2_t9k");
            this.PTTInhibitIsIndicatedToUser2_t9k.ID = "PTTInhibitIsIndicatedToUser2_t9k";
            this.PTTInhibitIsIndicatedToUser2_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitIsIndicatedToUser2_t9k.Name = "PTTInhibitIsIndicatedToUser2_t9k";
            this.PTTInhibitIsIndicatedToUser2_t9k.NavigatorStream = 0;
            this.PTTInhibitIsIndicatedToUser2_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTInhibitedByExternalControl2_t9k
            // 
            this.PTTInhibitedByExternalControl2_t9k.AllowDrop = true;
            this.PTTInhibitedByExternalControl2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitedByExternalControl2_t9k.Caption = "PTTInhibitedByExternalControl2_t9k";
            resources.ApplyResources(this.PTTInhibitedByExternalControl2_t9k, "PTTInhibitedByExternalControl2_t9k");
            this.PTTInhibitedByExternalControl2_t9k.ID = "PTTInhibitedByExternalControl2_t9k";
            this.PTTInhibitedByExternalControl2_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitedByExternalControl2_t9k.Name = "PTTInhibitedByExternalControl2_t9k";
            this.PTTInhibitedByExternalControl2_t9k.NavigatorStream = 0;
            this.PTTInhibitedByExternalControl2_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTInhibitedByMicOnHook2_t9k
            // 
            this.PTTInhibitedByMicOnHook2_t9k.AllowDrop = true;
            this.PTTInhibitedByMicOnHook2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitedByMicOnHook2_t9k.Caption = "PTTInhibitedByMicOnHook2_t9k";
            resources.ApplyResources(this.PTTInhibitedByMicOnHook2_t9k, "PTTInhibitedByMicOnHook2_t9k");
            this.PTTInhibitedByMicOnHook2_t9k.ID = "PTTInhibitedByMicOnHook2_t9k";
            this.PTTInhibitedByMicOnHook2_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitedByMicOnHook2_t9k.Name = "PTTInhibitedByMicOnHook2_t9k";
            this.PTTInhibitedByMicOnHook2_t9k.NavigatorStream = 0;
            this.PTTInhibitedByMicOnHook2_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTInhibitedByEmergency2_t9k
            // 
            this.PTTInhibitedByEmergency2_t9k.AllowDrop = true;
            this.PTTInhibitedByEmergency2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitedByEmergency2_t9k.Caption = "PTTInhibitedByEmergency2_t9k";
            resources.ApplyResources(this.PTTInhibitedByEmergency2_t9k, "PTTInhibitedByEmergency2_t9k");
            this.PTTInhibitedByEmergency2_t9k.ID = "PTTInhibitedByEmergency2_t9k";
            this.PTTInhibitedByEmergency2_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitedByEmergency2_t9k.Name = "PTTInhibitedByEmergency2_t9k";
            this.PTTInhibitedByEmergency2_t9k.NavigatorStream = 0;
            this.PTTInhibitedByEmergency2_t9k.Value = Convert.ToInt16(0);
            // 
            // TabPage2
            // 
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(this.fldFrame7);
            this.TabPage2.Controls.Add(this.fldFrame8);
            this.TabPage2.Controls.Add(this.fldFrame9);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            // 
            // fldFrame7
            // 
            this.fldFrame7.Controls.Add(this.DekeyAfterPTTMonitor3_t9k);
            this.fldFrame7.Controls.Add(this.PTTMonitor3_t9k);
            resources.ApplyResources(this.fldFrame7, "fldFrame7");
            this.fldFrame7.Name = "fldFrame7";
            this.fldFrame7.TabStop = false;
            // 
            // DekeyAfterPTTMonitor3_t9k
            // 
            this.DekeyAfterPTTMonitor3_t9k.AllowDrop = true;
            this.DekeyAfterPTTMonitor3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.DekeyAfterPTTMonitor3_t9k.Caption = "De-keyAfterPTTMonitor3_t9k";
            resources.ApplyResources(this.DekeyAfterPTTMonitor3_t9k, "DekeyAfterPTTMonitor3_t9k");
            this.DekeyAfterPTTMonitor3_t9k.ID = "De-keyAfterPTTMonitor3_t9k";
            this.DekeyAfterPTTMonitor3_t9k.LabelWidthFactor = 0.57;
            this.DekeyAfterPTTMonitor3_t9k.Name = "DekeyAfterPTTMonitor3_t9k";
            this.DekeyAfterPTTMonitor3_t9k.NavigatorStream = 0;
            this.DekeyAfterPTTMonitor3_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTMonitor3_t9k
            // 
            this.PTTMonitor3_t9k.AllowDrop = true;
            this.PTTMonitor3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTMonitor3_t9k.Caption = "PTTMonitor3_t9k";
            resources.ApplyResources(this.PTTMonitor3_t9k, "PTTMonitor3_t9k");
            this.PTTMonitor3_t9k.ID = "PTTMonitor3_t9k";
            this.PTTMonitor3_t9k.LabelWidthFactor = 0.57;
            this.PTTMonitor3_t9k.Name = "PTTMonitor3_t9k";
            this.PTTMonitor3_t9k.NavigatorStream = 0;
            // 
            // fldFrame8
            // 
            this.fldFrame8.Controls.Add(this.PTTStateIsReflected3_t9k);
            this.fldFrame8.Controls.Add(this.PTTTransmissionType3_t9k);
            this.fldFrame8.Controls.Add(this.PTTPriority3_t9k);
            this.fldFrame8.Controls.Add(this.MicSelect3_t9k);
            resources.ApplyResources(this.fldFrame8, "fldFrame8");
            this.fldFrame8.Name = "fldFrame8";
            this.fldFrame8.TabStop = false;
            // 
            // PTTStateIsReflected3_t9k
            // 
            this.PTTStateIsReflected3_t9k.AllowDrop = true;
            this.PTTStateIsReflected3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTStateIsReflected3_t9k.Caption = "PTTStateIsReflected3_t9k";
            resources.ApplyResources(this.PTTStateIsReflected3_t9k, "PTTStateIsReflected3_t9k");
            this.PTTStateIsReflected3_t9k.ID = "PTTStateIsReflected3_t9k";
            this.PTTStateIsReflected3_t9k.LabelWidthFactor = 0.55;
            this.PTTStateIsReflected3_t9k.Name = "PTTStateIsReflected3_t9k";
            this.PTTStateIsReflected3_t9k.NavigatorStream = 0;
            this.PTTStateIsReflected3_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTTransmissionType3_t9k
            // 
            this.PTTTransmissionType3_t9k.AllowDrop = true;
            this.PTTTransmissionType3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTTransmissionType3_t9k.Caption = "PTTTransmissionType3_t9k";
            resources.ApplyResources(this.PTTTransmissionType3_t9k, "PTTTransmissionType3_t9k");
            this.PTTTransmissionType3_t9k.ID = "PTTTransmissionType3_t9k";
            this.PTTTransmissionType3_t9k.LabelWidthFactor = 0.55;
            this.PTTTransmissionType3_t9k.Name = "PTTTransmissionType3_t9k";
            this.PTTTransmissionType3_t9k.NavigatorStream = 0;
            // 
            // PTTPriority3_t9k
            // 
            this.PTTPriority3_t9k.AllowDrop = true;
            this.PTTPriority3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTPriority3_t9k.Caption = "PTTPriority3_t9k";
            resources.ApplyResources(this.PTTPriority3_t9k, "PTTPriority3_t9k");
            this.PTTPriority3_t9k.ID = "PTTPriority3_t9k";
            this.PTTPriority3_t9k.LabelWidthFactor = 0.55;
            this.PTTPriority3_t9k.Name = "PTTPriority3_t9k";
            this.PTTPriority3_t9k.NavigatorStream = 0;
            // 
            // MicSelect3_t9k
            // 
            this.MicSelect3_t9k.AllowDrop = true;
            this.MicSelect3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.MicSelect3_t9k.Caption = "MicSelect3_t9k";
            resources.ApplyResources(this.MicSelect3_t9k, "MicSelect3_t9k");
            this.MicSelect3_t9k.ID = "MicSelect3_t9k";
            this.MicSelect3_t9k.LabelWidthFactor = 0.55;
            this.MicSelect3_t9k.Name = "MicSelect3_t9k";
            this.MicSelect3_t9k.NavigatorStream = 0;
            // 
            // fldFrame9
            // 
            this.fldFrame9.Controls.Add(this.PTTInhibitedByEmergency3_t9k);
            this.fldFrame9.Controls.Add(this.PTTInhibitedByMicOnHook3_t9k);
            this.fldFrame9.Controls.Add(this.PTTInhibitedByExternalControl3_t9k);
            this.fldFrame9.Controls.Add(this.PTTInhibitIsIndicatedToUser3_t9k);
            resources.ApplyResources(this.fldFrame9, "fldFrame9");
            this.fldFrame9.Name = "fldFrame9";
            this.fldFrame9.TabStop = false;
            // 
            // PTTInhibitedByEmergency3_t9k
            // 
            this.PTTInhibitedByEmergency3_t9k.AllowDrop = true;
            this.PTTInhibitedByEmergency3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitedByEmergency3_t9k.Caption = "PTTInhibitedByEmergency3_t9k";
            resources.ApplyResources(this.PTTInhibitedByEmergency3_t9k, "PTTInhibitedByEmergency3_t9k");
            this.PTTInhibitedByEmergency3_t9k.ID = "PTTInhibitedByEmergency3_t9k";
            this.PTTInhibitedByEmergency3_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitedByEmergency3_t9k.Name = "PTTInhibitedByEmergency3_t9k";
            this.PTTInhibitedByEmergency3_t9k.NavigatorStream = 0;
            this.PTTInhibitedByEmergency3_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTInhibitedByMicOnHook3_t9k
            // 
            this.PTTInhibitedByMicOnHook3_t9k.AllowDrop = true;
            this.PTTInhibitedByMicOnHook3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitedByMicOnHook3_t9k.Caption = "PTTInhibitedByMicOnHook3_t9k";
            resources.ApplyResources(this.PTTInhibitedByMicOnHook3_t9k, "PTTInhibitedByMicOnHook3_t9k");
            this.PTTInhibitedByMicOnHook3_t9k.ID = "PTTInhibitedByMicOnHook3_t9k";
            this.PTTInhibitedByMicOnHook3_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitedByMicOnHook3_t9k.Name = "PTTInhibitedByMicOnHook3_t9k";
            this.PTTInhibitedByMicOnHook3_t9k.NavigatorStream = 0;
            this.PTTInhibitedByMicOnHook3_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTInhibitedByExternalControl3_t9k
            // 
            this.PTTInhibitedByExternalControl3_t9k.AllowDrop = true;
            this.PTTInhibitedByExternalControl3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitedByExternalControl3_t9k.Caption = "PTTInhibitedByExternalControl3_t9k";
            resources.ApplyResources(this.PTTInhibitedByExternalControl3_t9k, "PTTInhibitedByExternalControl3_t9k");
            this.PTTInhibitedByExternalControl3_t9k.ID = "PTTInhibitedByExternalControl3_t9k";
            this.PTTInhibitedByExternalControl3_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitedByExternalControl3_t9k.Name = "PTTInhibitedByExternalControl3_t9k";
            this.PTTInhibitedByExternalControl3_t9k.NavigatorStream = 0;
            this.PTTInhibitedByExternalControl3_t9k.Value = Convert.ToInt16(0);
            // 
            // PTTInhibitIsIndicatedToUser3_t9k
            // 
            this.PTTInhibitIsIndicatedToUser3_t9k.AllowDrop = true;
            this.PTTInhibitIsIndicatedToUser3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.PTTInhibitIsIndicatedToUser3_t9k.Caption = "PTTInhibitIsIndicatedToUser3_t9k";
            resources.ApplyResources(this.PTTInhibitIsIndicatedToUser3_t9k, "PTTInhibitIsIndicatedToUser3_t9k");
            this.PTTInhibitIsIndicatedToUser3_t9k.ID = "PTTInhibitIsIndicatedToUser3_t9k";
            this.PTTInhibitIsIndicatedToUser3_t9k.LabelWidthFactor = 0.92;
            this.PTTInhibitIsIndicatedToUser3_t9k.Name = "PTTInhibitIsIndicatedToUser3_t9k";
            this.PTTInhibitIsIndicatedToUser3_t9k.NavigatorStream = 0;
            this.PTTInhibitIsIndicatedToUser3_t9k.Value = Convert.ToInt16(0);
            // 
            // usrctlPttApcoPortable9400
            // 
            this.Controls.Add(this.TabControl);
            this.Name = "usrctlPttApcoPortable9400";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TabControl, 0);
            this.TabControl.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.fldFrame1.ResumeLayout(false);
            this.fldFrame2.ResumeLayout(false);
            this.fldFrame3.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fldFrame4.ResumeLayout(false);
            this.fldFrame5.ResumeLayout(false);
            this.fldFrame6.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.fldFrame7.ResumeLayout(false);
            this.fldFrame8.ResumeLayout(false);
            this.fldFrame9.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        private System.Windows.Forms.TabControl TabControl;
        private System.Windows.Forms.TabPage TabPage0;
        private fldFrame fldFrame1;
        private fldComboField PTTMonitor1_t9k;
        private fldCheckboxField DekeyAfterPTTMonitor1_t9k;
        private fldFrame fldFrame2;
        private fldComboField PTTTransmissionType1_t9k;
        private fldCheckboxField PTTStateIsReflected1_t9k;
        private fldComboField PTTPriority1_t9k;
        private fldComboField MicSelect1_t9k;
        private fldFrame fldFrame3;
        private fldCheckboxField PTTInhibitIsIndicatedToUser1_t9k;
        private fldCheckboxField PTTInhibitedByExternalControl1_t9k;
        private fldCheckboxField PTTInhibitedByMicOnHook1_t9k;
        private fldCheckboxField PTTInhibitedByEmergency1_t9k;
        private System.Windows.Forms.TabPage TabPage1;
        private fldFrame fldFrame4;
        private fldComboField PTTMonitor2_t9k;
        private fldCheckboxField DekeyAfterPTTMonitor2_t9k;
        private fldFrame fldFrame5;
        private fldComboField PTTTransmissionType2_t9k;
        private fldCheckboxField PTTStateIsReflected2_t9k;
        private fldComboField PTTPriority2_t9k;
        private fldComboField MicSelect2_t9k;
        private fldFrame fldFrame6;
        private fldCheckboxField PTTInhibitIsIndicatedToUser2_t9k;
        private fldCheckboxField PTTInhibitedByExternalControl2_t9k;
        private fldCheckboxField PTTInhibitedByMicOnHook2_t9k;
        private fldCheckboxField PTTInhibitedByEmergency2_t9k;
        private System.Windows.Forms.TabPage TabPage2;
        private fldFrame fldFrame7;
        private fldCheckboxField DekeyAfterPTTMonitor3_t9k;
        private fldComboField PTTMonitor3_t9k;
        private fldFrame fldFrame8;
        private fldCheckboxField PTTStateIsReflected3_t9k;
        private fldComboField PTTTransmissionType3_t9k;
        private fldComboField PTTPriority3_t9k;
        private fldComboField MicSelect3_t9k;
        private fldFrame fldFrame9;
        private fldCheckboxField PTTInhibitedByEmergency3_t9k;
        private fldCheckboxField PTTInhibitedByMicOnHook3_t9k;
        private fldCheckboxField PTTInhibitedByExternalControl3_t9k;
        private fldCheckboxField PTTInhibitIsIndicatedToUser3_t9k;
    }
}
