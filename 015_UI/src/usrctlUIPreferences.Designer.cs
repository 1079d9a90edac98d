using Microsoft.VisualBasic.CompilerServices;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System; // for Convert
using System.ComponentModel; // for ComponentResourceManager

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlUIPreferences : XPAUserControlBase
    {
#pragma warning disable 1591
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.TabControl TabControl;
        private System.Windows.Forms.TabPage TabPage0;
        private fldFrame fldFrame5;
        private fldComboField DSDBM_UI_MEASUREMENT_UNITS;
        private fldFrame fldFrame1;
        private fldTextField DSDBM_CONTRAST_LEVEL;
        private fldComboField cboDSDBM_BACK_TO_IDLE_TIMEOUT;
        private fldTextField fldBacklightDuration;
        private fldComboField fldBacklightMode;
        private fldCheckboxField fldListOperationWrapAround;
        private System.Windows.Forms.TabPage TabPage1;
        private fldFrame fldFrame2;
        private fldCheckboxField DSDBM_UI_DYNAMIC_VOLUME_LEVEL;
        private fldGridField grdAudibleIndicators;
        private fldComboField fldAudibleIndicatorsLevel;
        private fldTextField MinimumTone;
        private fldFrame fldFrame3;
        private fldComboField fldAudibleMode;
        private fldComboField fldConfidenceTonesLevel;
        private fldCheckboxField fldConfidenceTones;
        private fldTextField fldTextField4;
        private fldCheckboxField fldCheckboxField1;
        private fldComboField fldComboField1;
        private fldTextField fldTextField1;
        private System.Windows.Forms.TabPage TabPage2;
        private fldFrame fldFrame4;
        private fldCheckboxField fldCheckboxField3;
        private fldCheckboxField fldCheckboxField2;
#pragma warning restore 1591
        [DebuggerNonUserCode()]
        public usrctlUIPreferences() : base()
        {
            this.InitializeComponent();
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
        [DebuggerStepThrough()]
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(usrctlUIPreferences));
            this.TabControl = new System.Windows.Forms.TabControl();
            this.TabPage0 = new System.Windows.Forms.TabPage();
            this.fldFrame5 = new fldFrame();
            this.DSDBM_UI_MEASUREMENT_UNITS = new fldComboField();
            this.fldFrame1 = new fldFrame();
            this.DSDBM_CONTRAST_LEVEL = new fldTextField();
            this.cboDSDBM_BACK_TO_IDLE_TIMEOUT = new fldComboField();
            this.fldBacklightDuration = new fldTextField();
            this.fldBacklightMode = new fldComboField();
            this.fldListOperationWrapAround = new fldCheckboxField();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.fldFrame2 = new fldFrame();
            this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL = new fldCheckboxField();
            this.grdAudibleIndicators = new fldGridField();
            this.fldAudibleIndicatorsLevel = new fldComboField();
            this.MinimumTone = new fldTextField();
            this.fldFrame3 = new fldFrame();
            this.fldAudibleMode = new fldComboField();
            this.fldConfidenceTonesLevel = new fldComboField();
            this.fldConfidenceTones = new fldCheckboxField();
            this.fldTextField4 = new fldTextField();
            this.fldCheckboxField1 = new fldCheckboxField();
            this.fldComboField1 = new fldComboField();
            this.fldTextField1 = new fldTextField();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.fldFrame4 = new fldFrame();
            this.fldCheckboxField3 = new fldCheckboxField();
            this.fldCheckboxField2 = new fldCheckboxField();
            this.TabControl.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fldFrame5.SuspendLayout();
            this.fldFrame1.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.fldFrame3.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.fldFrame4.SuspendLayout();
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
            this.TabPage0.Controls.Add(this.fldFrame5);
            this.TabPage0.Controls.Add(this.fldFrame1);
            resources.ApplyResources(this.TabPage0, "TabPage0");
            this.TabPage0.Name = "TabPage0";
            // 
            // fldFrame5
            // 
            this.fldFrame5.Controls.Add(this.DSDBM_UI_MEASUREMENT_UNITS);
            resources.ApplyResources(this.fldFrame5, "fldFrame5");
            this.fldFrame5.Name = "fldFrame5";
            this.fldFrame5.TabStop = false;
            // 
            // DSDBM_UI_MEASUREMENT_UNITS
            // 
            this.DSDBM_UI_MEASUREMENT_UNITS.AllowDrop = true;
            this.DSDBM_UI_MEASUREMENT_UNITS.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_UI_MEASUREMENT_UNITS.Caption = "DSDBM_UI_MEASUREMENT_UNITS";
            resources.ApplyResources(this.DSDBM_UI_MEASUREMENT_UNITS, "DSDBM_UI_MEASUREMENT_UNITS");
            this.DSDBM_UI_MEASUREMENT_UNITS.ID = "DSDBM_UI_MEASUREMENT_UNITS";
            this.DSDBM_UI_MEASUREMENT_UNITS.LabelWidthFactor = 0.5D;
            this.DSDBM_UI_MEASUREMENT_UNITS.Name = "DSDBM_UI_MEASUREMENT_UNITS";
            this.DSDBM_UI_MEASUREMENT_UNITS.NavigatorStream = 0;
            // 
            // fldFrame1
            // 
            this.fldFrame1.Controls.Add(this.DSDBM_CONTRAST_LEVEL);
            this.fldFrame1.Controls.Add(this.cboDSDBM_BACK_TO_IDLE_TIMEOUT);
            this.fldFrame1.Controls.Add(this.fldBacklightDuration);
            this.fldFrame1.Controls.Add(this.fldBacklightMode);
            this.fldFrame1.Controls.Add(this.fldListOperationWrapAround);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            // 
            // DSDBM_CONTRAST_LEVEL
            // 
            this.DSDBM_CONTRAST_LEVEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CONTRAST_LEVEL.Caption = "DSDBM_CONTRAST_LEVEL";
            resources.ApplyResources(this.DSDBM_CONTRAST_LEVEL, "DSDBM_CONTRAST_LEVEL");
            this.DSDBM_CONTRAST_LEVEL.ID = "DSDBM_CONTRAST_LEVEL";
            this.DSDBM_CONTRAST_LEVEL.LabelWidthFactor = 0.5D;
            this.DSDBM_CONTRAST_LEVEL.Name = "DSDBM_CONTRAST_LEVEL";
            this.DSDBM_CONTRAST_LEVEL.NavigatorStream = 0;
            this.DSDBM_CONTRAST_LEVEL.ReadOnly = false;
            // 
            // cboDSDBM_BACK_TO_IDLE_TIMEOUT
            // 
            this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.AllowDrop = true;
            this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.BackColor = System.Drawing.SystemColors.Control;
            this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.Caption = "DSDBM_BACK_TO_IDLE_TIMEOUT";
            resources.ApplyResources(this.cboDSDBM_BACK_TO_IDLE_TIMEOUT, "cboDSDBM_BACK_TO_IDLE_TIMEOUT");
            this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.ID = "DSDBM_BACK_TO_IDLE_TIMEOUT";
            this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.LabelWidthFactor = 0.5D;
            this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.Name = "cboDSDBM_BACK_TO_IDLE_TIMEOUT";
            this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.NavigatorStream = 0;
            // 
            // fldBacklightDuration
            // 
            this.fldBacklightDuration.BackColor = System.Drawing.SystemColors.Control;
            this.fldBacklightDuration.Caption = "BacklightDuration";
            resources.ApplyResources(this.fldBacklightDuration, "fldBacklightDuration");
            this.fldBacklightDuration.ID = "BacklightDuration";
            this.fldBacklightDuration.LabelWidthFactor = 0.5D;
            this.fldBacklightDuration.Name = "fldBacklightDuration";
            this.fldBacklightDuration.NavigatorStream = 0;
            this.fldBacklightDuration.ReadOnly = false;
            // 
            // fldBacklightMode
            // 
            this.fldBacklightMode.AllowDrop = true;
            this.fldBacklightMode.BackColor = System.Drawing.SystemColors.Control;
            this.fldBacklightMode.Caption = "BacklightMode";
            resources.ApplyResources(this.fldBacklightMode, "fldBacklightMode");
            this.fldBacklightMode.ID = "BacklightMode";
            this.fldBacklightMode.LabelWidthFactor = 0.5D;
            this.fldBacklightMode.Name = "fldBacklightMode";
            this.fldBacklightMode.NavigatorStream = 0;
            // 
            // fldListOperationWrapAround
            // 
            this.fldListOperationWrapAround.AllowDrop = true;
            this.fldListOperationWrapAround.BackColor = System.Drawing.SystemColors.Control;
            this.fldListOperationWrapAround.Caption = "ListOperationWrapAround";
            resources.ApplyResources(this.fldListOperationWrapAround, "fldListOperationWrapAround");
            this.fldListOperationWrapAround.ID = "ListOperationWrapAround";
            this.fldListOperationWrapAround.LabelWidthFactor = 0.5D;
            this.fldListOperationWrapAround.Name = "fldListOperationWrapAround";
            this.fldListOperationWrapAround.NavigatorStream = 0;
            this.fldListOperationWrapAround.Value = System.Convert.ToInt16(0);
            // 
            // TabPage1
            // 
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this.fldFrame2);
            this.TabPage1.Controls.Add(this.fldFrame3);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            // 
            // fldFrame2
            // 
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Controls.Add(this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL);
            this.fldFrame2.Controls.Add(this.grdAudibleIndicators);
            this.fldFrame2.Controls.Add(this.fldAudibleIndicatorsLevel);
            this.fldFrame2.Controls.Add(this.MinimumTone);
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            // 
            // DSDBM_UI_DYNAMIC_VOLUME_LEVEL
            // 
            this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.AllowDrop = true;
            this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.Caption = "DSDBM_UI_DYNAMIC_VOLUME_LEVEL";
            resources.ApplyResources(this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL, "DSDBM_UI_DYNAMIC_VOLUME_LEVEL");
            this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.ID = "DSDBM_UI_DYNAMIC_VOLUME_LEVEL";
            this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.LabelWidthFactor = 0.55D;
            this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.Name = "DSDBM_UI_DYNAMIC_VOLUME_LEVEL";
            this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.NavigatorStream = 0;
            this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.Value = System.Convert.ToInt16(0);
            // 
            // grdAudibleIndicators
            // 
            this.grdAudibleIndicators.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.grdAudibleIndicators, "grdAudibleIndicators");
            this.grdAudibleIndicators.BackColor = System.Drawing.SystemColors.Control;
            this.grdAudibleIndicators.ButtonAdd = false;
            this.grdAudibleIndicators.ButtonDelete = false;
            this.grdAudibleIndicators.ButtonRepeat = false;
            this.grdAudibleIndicators.Fields = "|AudibleIndicators_t9k|0  |Text|-1||EnabledFlag|950   |Combo|0|";
            this.grdAudibleIndicators.ID = "grdAudibleIndicators";
            this.grdAudibleIndicators.Name = "grdAudibleIndicators";
            this.grdAudibleIndicators.Sortable = false;
            // 
            // fldAudibleIndicatorsLevel
            // 
            this.fldAudibleIndicatorsLevel.AllowDrop = true;
            this.fldAudibleIndicatorsLevel.BackColor = System.Drawing.SystemColors.Control;
            this.fldAudibleIndicatorsLevel.Caption = "AudibleIndicatorsLevel";
            resources.ApplyResources(this.fldAudibleIndicatorsLevel, "fldAudibleIndicatorsLevel");
            this.fldAudibleIndicatorsLevel.ID = "AudibleIndicatorsLevel";
            this.fldAudibleIndicatorsLevel.LabelWidthFactor = 0.55D;
            this.fldAudibleIndicatorsLevel.Name = "fldAudibleIndicatorsLevel";
            this.fldAudibleIndicatorsLevel.NavigatorStream = 0;
            // 
            // MinimumTone
            // 
            this.MinimumTone.BackColor = System.Drawing.SystemColors.Control;
            this.MinimumTone.Caption = "MinimumTone";
            resources.ApplyResources(this.MinimumTone, "MinimumTone");
            this.MinimumTone.ID = "MinimumTone";
            this.MinimumTone.LabelWidthFactor = 0.55D;
            this.MinimumTone.Name = "MinimumTone";
            this.MinimumTone.NavigatorStream = 0;
            this.MinimumTone.ReadOnly = false;
            // 
            // fldFrame3
            // 
            this.fldFrame3.Controls.Add(this.fldAudibleMode);
            this.fldFrame3.Controls.Add(this.fldConfidenceTonesLevel);
            this.fldFrame3.Controls.Add(this.fldConfidenceTones);
            this.fldFrame3.Controls.Add(this.fldTextField4);
            this.fldFrame3.Controls.Add(this.fldCheckboxField1);
            this.fldFrame3.Controls.Add(this.fldComboField1);
            this.fldFrame3.Controls.Add(this.fldTextField1);
            resources.ApplyResources(this.fldFrame3, "fldFrame3");
            this.fldFrame3.Name = "fldFrame3";
            this.fldFrame3.TabStop = false;
            // 
            // fldAudibleMode
            // 
            this.fldAudibleMode.AllowDrop = true;
            this.fldAudibleMode.BackColor = System.Drawing.SystemColors.Control;
            this.fldAudibleMode.Caption = "Audible Operation Mode";
            resources.ApplyResources(this.fldAudibleMode, "fldAudibleMode");
            this.fldAudibleMode.ID = "DSDBM_AUDIBLE_OPERATION_MODE";
            this.fldAudibleMode.LabelWidthFactor = 0.5D;
            this.fldAudibleMode.Name = "fldAudibleMode";
            this.fldAudibleMode.NavigatorStream = 0;
            // 
            // fldConfidenceTonesLevel
            // 
            this.fldConfidenceTonesLevel.AllowDrop = true;
            this.fldConfidenceTonesLevel.BackColor = System.Drawing.SystemColors.Control;
            this.fldConfidenceTonesLevel.Caption = "ConfidenceTonesLevel";
            resources.ApplyResources(this.fldConfidenceTonesLevel, "fldConfidenceTonesLevel");
            this.fldConfidenceTonesLevel.ID = "ConfidenceTonesLevel";
            this.fldConfidenceTonesLevel.LabelWidthFactor = 0.5D;
            this.fldConfidenceTonesLevel.Name = "fldConfidenceTonesLevel";
            this.fldConfidenceTonesLevel.NavigatorStream = 0;
            // 
            // fldConfidenceTones
            // 
            this.fldConfidenceTones.AllowDrop = true;
            this.fldConfidenceTones.BackColor = System.Drawing.SystemColors.Control;
            this.fldConfidenceTones.Caption = "ConfidenceTones";
            resources.ApplyResources(this.fldConfidenceTones, "fldConfidenceTones");
            this.fldConfidenceTones.ID = "ConfidenceTones";
            this.fldConfidenceTones.LabelWidthFactor = 0.5D;
            this.fldConfidenceTones.Name = "fldConfidenceTones";
            this.fldConfidenceTones.NavigatorStream = 0;
            this.fldConfidenceTones.Value = System.Convert.ToInt16(0);
            // 
            // fldTextField4
            // 
            this.fldTextField4.BackColor = System.Drawing.SystemColors.Control;
            this.fldTextField4.Caption = "MinimumVolumeLevel";
            resources.ApplyResources(this.fldTextField4, "fldTextField4");
            this.fldTextField4.ID = "MinimumVolumeLevel";
            this.fldTextField4.LabelWidthFactor = 0.5D;
            this.fldTextField4.Name = "fldTextField4";
            this.fldTextField4.NavigatorStream = 0;
            this.fldTextField4.ReadOnly = false;
            // 
            // fldCheckboxField1
            // 
            this.fldCheckboxField1.AllowDrop = true;
            this.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField1.Caption = "T2000MicAttached_t9k";
            resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
            this.fldCheckboxField1.ID = "T2000MicAttached_t9k";
            this.fldCheckboxField1.LabelWidthFactor = 0.5D;
            this.fldCheckboxField1.Name = "fldCheckboxField1";
            this.fldCheckboxField1.NavigatorStream = 0;
            this.fldCheckboxField1.Value = System.Convert.ToInt16(0);
            // 
            // fldComboField1
            // 
            this.fldComboField1.AllowDrop = true;
            this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldComboField1.Caption = "CovertMicFitted_t9k";
            resources.ApplyResources(this.fldComboField1, "fldComboField1");
            this.fldComboField1.ID = "CovertMicFitted_t9k";
            this.fldComboField1.LabelWidthFactor = 0.5D;
            this.fldComboField1.Name = "fldComboField1";
            this.fldComboField1.NavigatorStream = 0;
            // 
            // fldTextField1
            // 
            this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldTextField1.Caption = "ScramblerFrequency";
            resources.ApplyResources(this.fldTextField1, "fldTextField1");
            this.fldTextField1.ID = "ScramblerFrequency";
            this.fldTextField1.LabelWidthFactor = 0.5D;
            this.fldTextField1.Name = "fldTextField1";
            this.fldTextField1.NavigatorStream = 0;
            this.fldTextField1.ReadOnly = false;
            // 
            // TabPage2
            // 
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(this.fldFrame4);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            // 
            // fldFrame4
            // 
            this.fldFrame4.Controls.Add(this.fldCheckboxField3);
            this.fldFrame4.Controls.Add(this.fldCheckboxField2);
            resources.ApplyResources(this.fldFrame4, "fldFrame4");
            this.fldFrame4.Name = "fldFrame4";
            this.fldFrame4.TabStop = false;
            // 
            // fldCheckboxField3
            // 
            this.fldCheckboxField3.AllowDrop = true;
            this.fldCheckboxField3.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField3.Caption = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            resources.ApplyResources(this.fldCheckboxField3, "fldCheckboxField3");
            this.fldCheckboxField3.ID = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            this.fldCheckboxField3.LabelWidthFactor = 0.75D;
            this.fldCheckboxField3.Name = "fldCheckboxField3";
            this.fldCheckboxField3.NavigatorStream = 0;
            this.fldCheckboxField3.Value = System.Convert.ToInt16(0);
            // 
            // fldCheckboxField2
            // 
            this.fldCheckboxField2.AllowDrop = true;
            this.fldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField2.Caption = "DSDBM_LISTEN_IN_ENABLED";
            resources.ApplyResources(this.fldCheckboxField2, "fldCheckboxField2");
            this.fldCheckboxField2.ID = "DSDBM_LISTEN_IN_ENABLED";
            this.fldCheckboxField2.LabelWidthFactor = 0.75D;
            this.fldCheckboxField2.Name = "fldCheckboxField2";
            this.fldCheckboxField2.NavigatorStream = 0;
            this.fldCheckboxField2.Value = System.Convert.ToInt16(0);
            // 
            // usrctlUIPreferences
            // 
            this.Controls.Add(this.TabControl);
            this.Name = "usrctlUIPreferences";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TabControl, 0);
            this.TabControl.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.fldFrame5.ResumeLayout(false);
            this.fldFrame1.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fldFrame2.ResumeLayout(false);
            this.fldFrame3.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.fldFrame4.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
