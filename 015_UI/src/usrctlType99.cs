using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The Type 99 two-tone signalling page: its records (grid Type99) with the tone table, tones and
    /// periods that the tier's field-enabled and Type 99 form validation handle.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlType99 : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlType99()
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
        private TabControl TabControl1;
        private TabPage TabPage0;
        private fldComboField T99TableFormat_t9k;
        private fldCheckboxField T99Custom_t9k;
        private fldTextField T99NetworkID_t9k;
        private fldFrame fraType99;
        private TabPage TabPage1;
        private fldTextField T99ToneA_t9k;
        private fldTextField T99ToneB_t9k;
        private fldTextField T99ToneC_t9k;
        private fldTextField T99ToneD_t9k;
        private fldTextField T99CustomToneA_t9k;
        private fldTextField T99CustomToneB_t9k;
        private fldTextField T99CustomToneC_t9k;
        private fldTextField T99CustomToneD_t9k;
        private fldFrame fraTones;
        private TabPage TabPage2;
        private fldTextField T99MinFirstTonePeriod_t9k;
        private fldTextField T99MinSecondTonePeriod_t9k;
        private fldTextField T99MinGapPeriod_t9k;
        private fldTextField T99MinAllCallTonePeriod_t9k;
        private fldTextField T99MaxFirstTonePeriod_t9k;
        private fldTextField T99MaxSecondTonePeriod_t9k;
        private fldTextField T99MaxGapPeriod_t9k;
        private fldTextField T99MaxAllCallTonePeriod_t9k;
        private fldFrame fraPeriods;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.TabControl1 = new TabControl();
            this.TabPage0 = new TabPage();
            this.T99TableFormat_t9k = new fldComboField();
            this.T99Custom_t9k = new fldCheckboxField();
            this.T99NetworkID_t9k = new fldTextField();
            this.fraType99 = new fldFrame();
            this.TabPage1 = new TabPage();
            this.T99ToneA_t9k = new fldTextField();
            this.T99ToneB_t9k = new fldTextField();
            this.T99ToneC_t9k = new fldTextField();
            this.T99ToneD_t9k = new fldTextField();
            this.T99CustomToneA_t9k = new fldTextField();
            this.T99CustomToneB_t9k = new fldTextField();
            this.T99CustomToneC_t9k = new fldTextField();
            this.T99CustomToneD_t9k = new fldTextField();
            this.fraTones = new fldFrame();
            this.TabPage2 = new TabPage();
            this.T99MinFirstTonePeriod_t9k = new fldTextField();
            this.T99MinSecondTonePeriod_t9k = new fldTextField();
            this.T99MinGapPeriod_t9k = new fldTextField();
            this.T99MinAllCallTonePeriod_t9k = new fldTextField();
            this.T99MaxFirstTonePeriod_t9k = new fldTextField();
            this.T99MaxSecondTonePeriod_t9k = new fldTextField();
            this.T99MaxGapPeriod_t9k = new fldTextField();
            this.T99MaxAllCallTonePeriod_t9k = new fldTextField();
            this.fraPeriods = new fldFrame();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.TabControl1.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fraType99.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fraTones.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.fraPeriods.SuspendLayout();
            this.SuspendLayout();
            // 
            // T99TableFormat_t9k
            // 
            this.T99TableFormat_t9k.Caption = "T99 table format";
            this.T99TableFormat_t9k.ID = "T99TableFormat_t9k";
            this.T99TableFormat_t9k.LabelWidthFactor = 0.6;
            this.T99TableFormat_t9k.Location = new System.Drawing.Point(8, 18);
            this.T99TableFormat_t9k.Name = "T99TableFormat_t9k";
            this.T99TableFormat_t9k.NavigatorStream = 1;
            this.T99TableFormat_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99Custom_t9k
            // 
            this.T99Custom_t9k.Caption = "T99 custom";
            this.T99Custom_t9k.ID = "T99Custom_t9k";
            this.T99Custom_t9k.LabelWidthFactor = 0.6;
            this.T99Custom_t9k.Location = new System.Drawing.Point(8, 44);
            this.T99Custom_t9k.Name = "T99Custom_t9k";
            this.T99Custom_t9k.NavigatorStream = 1;
            this.T99Custom_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99NetworkID_t9k
            // 
            this.T99NetworkID_t9k.Caption = "T99 network id";
            this.T99NetworkID_t9k.ID = "T99NetworkID_t9k";
            this.T99NetworkID_t9k.LabelWidthFactor = 0.6;
            this.T99NetworkID_t9k.Location = new System.Drawing.Point(8, 70);
            this.T99NetworkID_t9k.Name = "T99NetworkID_t9k";
            this.T99NetworkID_t9k.NavigatorStream = 1;
            this.T99NetworkID_t9k.ReadOnly = false;
            this.T99NetworkID_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // fraType99
            // 
            this.fraType99.Controls.Add(this.T99TableFormat_t9k);
            this.fraType99.Controls.Add(this.T99Custom_t9k);
            this.fraType99.Controls.Add(this.T99NetworkID_t9k);
            this.fraType99.Location = new System.Drawing.Point(6, 6);
            this.fraType99.Name = "fraType99";
            this.fraType99.Size = new System.Drawing.Size(406, 100);
            this.fraType99.TabStop = false;
            this.fraType99.Text = "Type 99";
            // 
            // T99ToneA_t9k
            // 
            this.T99ToneA_t9k.Caption = "T99 tone A";
            this.T99ToneA_t9k.ID = "T99ToneA_t9k";
            this.T99ToneA_t9k.LabelWidthFactor = 0.6;
            this.T99ToneA_t9k.Location = new System.Drawing.Point(8, 18);
            this.T99ToneA_t9k.Name = "T99ToneA_t9k";
            this.T99ToneA_t9k.NavigatorStream = 1;
            this.T99ToneA_t9k.ReadOnly = false;
            this.T99ToneA_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneB_t9k
            // 
            this.T99ToneB_t9k.Caption = "T99 tone B";
            this.T99ToneB_t9k.ID = "T99ToneB_t9k";
            this.T99ToneB_t9k.LabelWidthFactor = 0.6;
            this.T99ToneB_t9k.Location = new System.Drawing.Point(8, 44);
            this.T99ToneB_t9k.Name = "T99ToneB_t9k";
            this.T99ToneB_t9k.NavigatorStream = 1;
            this.T99ToneB_t9k.ReadOnly = false;
            this.T99ToneB_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneC_t9k
            // 
            this.T99ToneC_t9k.Caption = "T99 tone C";
            this.T99ToneC_t9k.ID = "T99ToneC_t9k";
            this.T99ToneC_t9k.LabelWidthFactor = 0.6;
            this.T99ToneC_t9k.Location = new System.Drawing.Point(8, 70);
            this.T99ToneC_t9k.Name = "T99ToneC_t9k";
            this.T99ToneC_t9k.NavigatorStream = 1;
            this.T99ToneC_t9k.ReadOnly = false;
            this.T99ToneC_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneD_t9k
            // 
            this.T99ToneD_t9k.Caption = "T99 tone D";
            this.T99ToneD_t9k.ID = "T99ToneD_t9k";
            this.T99ToneD_t9k.LabelWidthFactor = 0.6;
            this.T99ToneD_t9k.Location = new System.Drawing.Point(8, 96);
            this.T99ToneD_t9k.Name = "T99ToneD_t9k";
            this.T99ToneD_t9k.NavigatorStream = 1;
            this.T99ToneD_t9k.ReadOnly = false;
            this.T99ToneD_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneA_t9k
            // 
            this.T99CustomToneA_t9k.Caption = "T99 custom tone A";
            this.T99CustomToneA_t9k.ID = "T99CustomToneA_t9k";
            this.T99CustomToneA_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneA_t9k.Location = new System.Drawing.Point(8, 122);
            this.T99CustomToneA_t9k.Name = "T99CustomToneA_t9k";
            this.T99CustomToneA_t9k.NavigatorStream = 1;
            this.T99CustomToneA_t9k.ReadOnly = false;
            this.T99CustomToneA_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneB_t9k
            // 
            this.T99CustomToneB_t9k.Caption = "T99 custom tone B";
            this.T99CustomToneB_t9k.ID = "T99CustomToneB_t9k";
            this.T99CustomToneB_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneB_t9k.Location = new System.Drawing.Point(8, 148);
            this.T99CustomToneB_t9k.Name = "T99CustomToneB_t9k";
            this.T99CustomToneB_t9k.NavigatorStream = 1;
            this.T99CustomToneB_t9k.ReadOnly = false;
            this.T99CustomToneB_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneC_t9k
            // 
            this.T99CustomToneC_t9k.Caption = "T99 custom tone C";
            this.T99CustomToneC_t9k.ID = "T99CustomToneC_t9k";
            this.T99CustomToneC_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneC_t9k.Location = new System.Drawing.Point(8, 174);
            this.T99CustomToneC_t9k.Name = "T99CustomToneC_t9k";
            this.T99CustomToneC_t9k.NavigatorStream = 1;
            this.T99CustomToneC_t9k.ReadOnly = false;
            this.T99CustomToneC_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneD_t9k
            // 
            this.T99CustomToneD_t9k.Caption = "T99 custom tone D";
            this.T99CustomToneD_t9k.ID = "T99CustomToneD_t9k";
            this.T99CustomToneD_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneD_t9k.Location = new System.Drawing.Point(8, 200);
            this.T99CustomToneD_t9k.Name = "T99CustomToneD_t9k";
            this.T99CustomToneD_t9k.NavigatorStream = 1;
            this.T99CustomToneD_t9k.ReadOnly = false;
            this.T99CustomToneD_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // fraTones
            // 
            this.fraTones.Controls.Add(this.T99ToneA_t9k);
            this.fraTones.Controls.Add(this.T99ToneB_t9k);
            this.fraTones.Controls.Add(this.T99ToneC_t9k);
            this.fraTones.Controls.Add(this.T99ToneD_t9k);
            this.fraTones.Controls.Add(this.T99CustomToneA_t9k);
            this.fraTones.Controls.Add(this.T99CustomToneB_t9k);
            this.fraTones.Controls.Add(this.T99CustomToneC_t9k);
            this.fraTones.Controls.Add(this.T99CustomToneD_t9k);
            this.fraTones.Location = new System.Drawing.Point(6, 6);
            this.fraTones.Name = "fraTones";
            this.fraTones.Size = new System.Drawing.Size(406, 230);
            this.fraTones.TabStop = false;
            this.fraTones.Text = "Tones";
            // 
            // T99MinFirstTonePeriod_t9k
            // 
            this.T99MinFirstTonePeriod_t9k.Caption = "T99 min first tone period";
            this.T99MinFirstTonePeriod_t9k.ID = "T99MinFirstTonePeriod_t9k";
            this.T99MinFirstTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MinFirstTonePeriod_t9k.Location = new System.Drawing.Point(8, 18);
            this.T99MinFirstTonePeriod_t9k.Name = "T99MinFirstTonePeriod_t9k";
            this.T99MinFirstTonePeriod_t9k.NavigatorStream = 1;
            this.T99MinFirstTonePeriod_t9k.ReadOnly = false;
            this.T99MinFirstTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MinSecondTonePeriod_t9k
            // 
            this.T99MinSecondTonePeriod_t9k.Caption = "T99 min second tone period";
            this.T99MinSecondTonePeriod_t9k.ID = "T99MinSecondTonePeriod_t9k";
            this.T99MinSecondTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MinSecondTonePeriod_t9k.Location = new System.Drawing.Point(8, 44);
            this.T99MinSecondTonePeriod_t9k.Name = "T99MinSecondTonePeriod_t9k";
            this.T99MinSecondTonePeriod_t9k.NavigatorStream = 1;
            this.T99MinSecondTonePeriod_t9k.ReadOnly = false;
            this.T99MinSecondTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MinGapPeriod_t9k
            // 
            this.T99MinGapPeriod_t9k.Caption = "T99 min gap period";
            this.T99MinGapPeriod_t9k.ID = "T99MinGapPeriod_t9k";
            this.T99MinGapPeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MinGapPeriod_t9k.Location = new System.Drawing.Point(8, 70);
            this.T99MinGapPeriod_t9k.Name = "T99MinGapPeriod_t9k";
            this.T99MinGapPeriod_t9k.NavigatorStream = 1;
            this.T99MinGapPeriod_t9k.ReadOnly = false;
            this.T99MinGapPeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MinAllCallTonePeriod_t9k
            // 
            this.T99MinAllCallTonePeriod_t9k.Caption = "T99 min all call tone period";
            this.T99MinAllCallTonePeriod_t9k.ID = "T99MinAllCallTonePeriod_t9k";
            this.T99MinAllCallTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MinAllCallTonePeriod_t9k.Location = new System.Drawing.Point(8, 96);
            this.T99MinAllCallTonePeriod_t9k.Name = "T99MinAllCallTonePeriod_t9k";
            this.T99MinAllCallTonePeriod_t9k.NavigatorStream = 1;
            this.T99MinAllCallTonePeriod_t9k.ReadOnly = false;
            this.T99MinAllCallTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MaxFirstTonePeriod_t9k
            // 
            this.T99MaxFirstTonePeriod_t9k.Caption = "T99 max first tone period";
            this.T99MaxFirstTonePeriod_t9k.ID = "T99MaxFirstTonePeriod_t9k";
            this.T99MaxFirstTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MaxFirstTonePeriod_t9k.Location = new System.Drawing.Point(8, 122);
            this.T99MaxFirstTonePeriod_t9k.Name = "T99MaxFirstTonePeriod_t9k";
            this.T99MaxFirstTonePeriod_t9k.NavigatorStream = 1;
            this.T99MaxFirstTonePeriod_t9k.ReadOnly = false;
            this.T99MaxFirstTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MaxSecondTonePeriod_t9k
            // 
            this.T99MaxSecondTonePeriod_t9k.Caption = "T99 max second tone period";
            this.T99MaxSecondTonePeriod_t9k.ID = "T99MaxSecondTonePeriod_t9k";
            this.T99MaxSecondTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MaxSecondTonePeriod_t9k.Location = new System.Drawing.Point(8, 148);
            this.T99MaxSecondTonePeriod_t9k.Name = "T99MaxSecondTonePeriod_t9k";
            this.T99MaxSecondTonePeriod_t9k.NavigatorStream = 1;
            this.T99MaxSecondTonePeriod_t9k.ReadOnly = false;
            this.T99MaxSecondTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MaxGapPeriod_t9k
            // 
            this.T99MaxGapPeriod_t9k.Caption = "T99 max gap period";
            this.T99MaxGapPeriod_t9k.ID = "T99MaxGapPeriod_t9k";
            this.T99MaxGapPeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MaxGapPeriod_t9k.Location = new System.Drawing.Point(8, 174);
            this.T99MaxGapPeriod_t9k.Name = "T99MaxGapPeriod_t9k";
            this.T99MaxGapPeriod_t9k.NavigatorStream = 1;
            this.T99MaxGapPeriod_t9k.ReadOnly = false;
            this.T99MaxGapPeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MaxAllCallTonePeriod_t9k
            // 
            this.T99MaxAllCallTonePeriod_t9k.Caption = "T99 max all call tone period";
            this.T99MaxAllCallTonePeriod_t9k.ID = "T99MaxAllCallTonePeriod_t9k";
            this.T99MaxAllCallTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MaxAllCallTonePeriod_t9k.Location = new System.Drawing.Point(8, 200);
            this.T99MaxAllCallTonePeriod_t9k.Name = "T99MaxAllCallTonePeriod_t9k";
            this.T99MaxAllCallTonePeriod_t9k.NavigatorStream = 1;
            this.T99MaxAllCallTonePeriod_t9k.ReadOnly = false;
            this.T99MaxAllCallTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // fraPeriods
            // 
            this.fraPeriods.Controls.Add(this.T99MinFirstTonePeriod_t9k);
            this.fraPeriods.Controls.Add(this.T99MinSecondTonePeriod_t9k);
            this.fraPeriods.Controls.Add(this.T99MinGapPeriod_t9k);
            this.fraPeriods.Controls.Add(this.T99MinAllCallTonePeriod_t9k);
            this.fraPeriods.Controls.Add(this.T99MaxFirstTonePeriod_t9k);
            this.fraPeriods.Controls.Add(this.T99MaxSecondTonePeriod_t9k);
            this.fraPeriods.Controls.Add(this.T99MaxGapPeriod_t9k);
            this.fraPeriods.Controls.Add(this.T99MaxAllCallTonePeriod_t9k);
            this.fraPeriods.Location = new System.Drawing.Point(6, 6);
            this.fraPeriods.Name = "fraPeriods";
            this.fraPeriods.Size = new System.Drawing.Size(406, 230);
            this.fraPeriods.TabStop = false;
            this.fraPeriods.Text = "Periods";
            // 
            // TabPage0
            // 
            this.TabPage0.Controls.Add(this.fraType99);
            this.TabPage0.Location = new System.Drawing.Point(4, 22);
            this.TabPage0.Name = "TabPage0";
            this.TabPage0.Size = new System.Drawing.Size(832, 270);
            this.TabPage0.Text = "Type 99";
            // 
            // TabPage1
            // 
            this.TabPage1.Controls.Add(this.fraTones);
            this.TabPage1.Location = new System.Drawing.Point(4, 22);
            this.TabPage1.Name = "TabPage1";
            this.TabPage1.Size = new System.Drawing.Size(832, 270);
            this.TabPage1.Text = "Tones";
            // 
            // TabPage2
            // 
            this.TabPage2.Controls.Add(this.fraPeriods);
            this.TabPage2.Location = new System.Drawing.Point(4, 22);
            this.TabPage2.Name = "TabPage2";
            this.TabPage2.Size = new System.Drawing.Size(832, 270);
            this.TabPage2.Text = "Periods";
            // 
            // TabControl1
            // 
            this.TabControl1.Controls.Add(this.TabPage0);
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Location = new System.Drawing.Point(8, 76);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            this.TabControl1.Size = new System.Drawing.Size(840, 300);
            // 
            // fldPageNavigator1
            // 
            this.fldPageNavigator1.ButtonAdd = true;
            this.fldPageNavigator1.ButtonDelete = true;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = "Type99";
            this.fldPageNavigator1.GuideUIID = "T99NetworkID_t9k";
            this.fldPageNavigator1.Location = new System.Drawing.Point(8, 6);
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentType99Nr";
            this.fldPageNavigator1.Size = new System.Drawing.Size(840, 64);
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlType99
            // 
            this.Controls.Add(this.TabControl1);
            this.Controls.Add(this.fldPageNavigator1);
            this.AutoScroll = true;
            this.Name = "usrctlType99";
            this.Size = new System.Drawing.Size(848, 386);
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraPeriods.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.fraTones.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fraType99.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.TabControl1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
