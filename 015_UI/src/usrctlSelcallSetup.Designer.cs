#define CODE_ANALYSIS
using Microsoft.VisualBasic.CompilerServices;
using System.ComponentModel;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Windows.Forms;
namespace UI
{
    [DesignerGenerated()]
    internal class usrctlSelcallSetup : XPAUserControlBase
    {

        //UserControl overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is object)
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
        [DebuggerNonUserCode()]
        public usrctlSelcallSetup() : base()
        {
            // This call is required by the Windows Form Designer.
            InitializeComponent();
        }

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer. 
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlSelcallSetup));
            tabControl = new TabControl();
            TabPage0 = new TabPage();
            fldGridField1 = new fldGridField();
            TabPage1 = new TabPage();
            fldFrame2 = new fldFrame();
            fldUpdateCurrent = new fldCheckboxField();
            fldUseLabels = new fldCheckboxField();
            fldTextField9 = new fldTextField();
            fldCheckboxField6 = new fldCheckboxField();
            fldCheckboxField5 = new fldCheckboxField();
            fldCheckboxField4 = new fldCheckboxField();
            fldCheckboxField3 = new fldCheckboxField();
            fldCheckboxField2 = new fldCheckboxField();
            fldCheckboxField1 = new fldCheckboxField();
            chkMonFixedFormat_t9k = new fldCheckboxField();
            fldTextField1 = new fldTextField();
            fldTextField2 = new fldTextField();
            fldTextField3 = new fldTextField();
            fldTextField4 = new fldTextField();
            fldTextField5 = new fldTextField();
            TabPage2 = new TabPage();
            fldTextField10 = new fldTextField();
            fldTextField8 = new fldTextField();
            fldTextField7 = new fldTextField();
            fldTextField6 = new fldTextField();
            fldCheckboxField8 = new fldCheckboxField();
            fldCheckboxField7 = new fldCheckboxField();
            fldPageNavigator1 = new fldPageNavigator();
            tabControl.SuspendLayout();
            TabPage0.SuspendLayout();
            TabPage1.SuspendLayout();
            fldFrame2.SuspendLayout();
            TabPage2.SuspendLayout();
            SuspendLayout();
            // 
            // tabControl
            // 
            resources.ApplyResources(tabControl, "tabControl");
            tabControl.Controls.Add(TabPage0);
            tabControl.Controls.Add(TabPage1);
            tabControl.Controls.Add(TabPage2);
            tabControl.Multiline = true;
            tabControl.Name = "tabControl";
            tabControl.SelectedIndex = 0;
            tabControl.SizeMode = TabSizeMode.FillToRight;
            // 
            // TabPage0
            // 
            TabPage0.BackColor = System.Drawing.SystemColors.Control;
            TabPage0.Controls.Add(fldGridField1);
            resources.ApplyResources(TabPage0, "TabPage0");
            TabPage0.Name = "TabPage0";
            // 
            // fldGridField1
            // 
            fldGridField1.AllowUserToDeleteRows = true;
            resources.ApplyResources(fldGridField1, "fldGridField1");
            fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            fldGridField1.ButtonAdd = false;
            fldGridField1.ButtonDelete = false;
            fldGridField1.ButtonRepeat = false;
            fldGridField1.Fields = "|SignalSystemId_t9k|500   |Text|-1||TxFormat_t9k|1500  |Text|0||RxFormat_t9k|1500  |T" + "ext|0||RxDecodeSeq1_t9k|1500  |Text|0||RxDecodeSeq2_t9k|1500  |Text|0||RMRBurst_t9k|" + "0     |Text|0|";
            fldGridField1.ID = "Selcall9000";
            fldGridField1.Name = "fldGridField1";
            // 
            // TabPage1
            // 
            TabPage1.BackColor = System.Drawing.SystemColors.Control;
            TabPage1.Controls.Add(fldFrame2);
            resources.ApplyResources(TabPage1, "TabPage1");
            TabPage1.Name = "TabPage1";
            // 
            // fldFrame2
            // 
            fldFrame2.Controls.Add(fldUpdateCurrent);
            fldFrame2.Controls.Add(fldUseLabels);
            fldFrame2.Controls.Add(fldTextField9);
            fldFrame2.Controls.Add(fldCheckboxField6);
            fldFrame2.Controls.Add(fldCheckboxField5);
            fldFrame2.Controls.Add(fldCheckboxField4);
            fldFrame2.Controls.Add(fldCheckboxField3);
            fldFrame2.Controls.Add(fldCheckboxField2);
            fldFrame2.Controls.Add(fldCheckboxField1);
            fldFrame2.Controls.Add(chkMonFixedFormat_t9k);
            fldFrame2.Controls.Add(fldTextField1);
            fldFrame2.Controls.Add(fldTextField2);
            fldFrame2.Controls.Add(fldTextField3);
            fldFrame2.Controls.Add(fldTextField4);
            fldFrame2.Controls.Add(fldTextField5);
            resources.ApplyResources(fldFrame2, "fldFrame2");
            fldFrame2.Name = "fldFrame2";
            fldFrame2.TabStop = false;
            // 
            // fldUpdateCurrent
            // 
            fldUpdateCurrent.AllowDrop = true;
            fldUpdateCurrent.BackColor = System.Drawing.SystemColors.Control;
            fldUpdateCurrent.Caption = "DSDBM_SELCALL_UPDATE_STATUS_ON_CALL_SETUP";
            resources.ApplyResources(fldUpdateCurrent, "fldUpdateCurrent");
            fldUpdateCurrent.ID = "DSDBM_SELCALL_UPDATE_STATUS_ON_CALL_SETUP";
            fldUpdateCurrent.LabelWidthFactor = 0.9D;
            fldUpdateCurrent.Name = "fldUpdateCurrent";
            fldUpdateCurrent.NavigatorStream = 1;
            fldUpdateCurrent.Value = Conversions.ToShort("0");
            // 
            // fldUseLabels
            // 
            fldUseLabels.AllowDrop = true;
            fldUseLabels.BackColor = System.Drawing.SystemColors.Control;
            fldUseLabels.Caption = "DSDBM_SELCALL_USE_STATUS_LABELS";
            resources.ApplyResources(fldUseLabels, "fldUseLabels");
            fldUseLabels.ID = "DSDBM_SELCALL_USE_STATUS_LABELS";
            fldUseLabels.LabelWidthFactor = 0.9D;
            fldUseLabels.Name = "fldUseLabels";
            fldUseLabels.NavigatorStream = 1;
            fldUseLabels.Value = Conversions.ToShort("0");
            // 
            // fldTextField9
            // 
            fldTextField9.BackColor = System.Drawing.SystemColors.Control;
            fldTextField9.Caption = "DigOutControlStatusCallDelay";
            resources.ApplyResources(fldTextField9, "fldTextField9");
            fldTextField9.ID = "DigOutControlStatusCallDelay";
            fldTextField9.LabelWidthFactor = 0.85D;
            fldTextField9.Name = "fldTextField9";
            fldTextField9.NavigatorStream = 1;
            fldTextField9.ReadOnly = false;
            // 
            // fldCheckboxField6
            // 
            fldCheckboxField6.AllowDrop = true;
            fldCheckboxField6.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField6.Caption = "AlertDigOutControlStatus";
            resources.ApplyResources(fldCheckboxField6, "fldCheckboxField6");
            fldCheckboxField6.ID = "AlertDigOutControlStatus";
            fldCheckboxField6.LabelWidthFactor = 0.85D;
            fldCheckboxField6.Name = "fldCheckboxField6";
            fldCheckboxField6.NavigatorStream = 1;
            fldCheckboxField6.Value = Conversions.ToShort("0");
            // 
            // fldCheckboxField5
            // 
            fldCheckboxField5.AllowDrop = true;
            fldCheckboxField5.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField5.Caption = "RptBurstSuppressOnBusy_t9k";
            resources.ApplyResources(fldCheckboxField5, "fldCheckboxField5");
            fldCheckboxField5.ID = "RptBurstSuppressOnBusy_t9k";
            fldCheckboxField5.LabelWidthFactor = 0.85D;
            fldCheckboxField5.Name = "fldCheckboxField5";
            fldCheckboxField5.NavigatorStream = 1;
            fldCheckboxField5.Value = Conversions.ToShort("0");
            // 
            // fldCheckboxField4
            // 
            fldCheckboxField4.AllowDrop = true;
            fldCheckboxField4.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField4.Caption = "InvalidCallReset_t9k";
            resources.ApplyResources(fldCheckboxField4, "fldCheckboxField4");
            fldCheckboxField4.ID = "InvalidCallReset_t9k";
            fldCheckboxField4.LabelWidthFactor = 0.85D;
            fldCheckboxField4.Name = "fldCheckboxField4";
            fldCheckboxField4.NavigatorStream = 1;
            fldCheckboxField4.Value = Conversions.ToShort("0");
            // 
            // fldCheckboxField3
            // 
            fldCheckboxField3.AllowDrop = true;
            fldCheckboxField3.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField3.Caption = "CToneReset_t9k";
            resources.ApplyResources(fldCheckboxField3, "fldCheckboxField3");
            fldCheckboxField3.ID = "CToneReset_t9k";
            fldCheckboxField3.LabelWidthFactor = 0.85D;
            fldCheckboxField3.Name = "fldCheckboxField3";
            fldCheckboxField3.NavigatorStream = 1;
            fldCheckboxField3.Value = Conversions.ToShort("0");
            // 
            // fldCheckboxField2
            // 
            fldCheckboxField2.AllowDrop = true;
            fldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField2.Caption = "ThirdToneReset_t9k";
            resources.ApplyResources(fldCheckboxField2, "fldCheckboxField2");
            fldCheckboxField2.ID = "ThirdToneReset_t9k";
            fldCheckboxField2.LabelWidthFactor = 0.85D;
            fldCheckboxField2.Name = "fldCheckboxField2";
            fldCheckboxField2.NavigatorStream = 1;
            fldCheckboxField2.Value = Conversions.ToShort("0");
            // 
            // fldCheckboxField1
            // 
            fldCheckboxField1.AllowDrop = true;
            fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField1.Caption = "SubSeqEnabled_t9k";
            resources.ApplyResources(fldCheckboxField1, "fldCheckboxField1");
            fldCheckboxField1.ID = "SubSeqEnabled_t9k";
            fldCheckboxField1.LabelWidthFactor = 0.85D;
            fldCheckboxField1.Name = "fldCheckboxField1";
            fldCheckboxField1.NavigatorStream = 1;
            fldCheckboxField1.Value = Conversions.ToShort("0");
            // 
            // chkMonFixedFormat_t9k
            // 
            chkMonFixedFormat_t9k.AllowDrop = true;
            chkMonFixedFormat_t9k.BackColor = System.Drawing.SystemColors.Control;
            chkMonFixedFormat_t9k.Caption = "MonFixedFormat_t9k";
            resources.ApplyResources(chkMonFixedFormat_t9k, "chkMonFixedFormat_t9k");
            chkMonFixedFormat_t9k.ID = "MonFixedFormat_t9k";
            chkMonFixedFormat_t9k.LabelWidthFactor = 0.85D;
            chkMonFixedFormat_t9k.Name = "chkMonFixedFormat_t9k";
            chkMonFixedFormat_t9k.NavigatorStream = 1;
            chkMonFixedFormat_t9k.Value = Conversions.ToShort("0");
            // 
            // fldTextField1
            // 
            fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            fldTextField1.Caption = "TxFormat_t9k";
            resources.ApplyResources(fldTextField1, "fldTextField1");
            fldTextField1.ID = "TxFormat_t9k";
            fldTextField1.LabelWidthFactor = 0.5D;
            fldTextField1.Name = "fldTextField1";
            fldTextField1.NavigatorStream = 1;
            fldTextField1.ReadOnly = false;
            // 
            // fldTextField2
            // 
            fldTextField2.BackColor = System.Drawing.SystemColors.Control;
            fldTextField2.Caption = "RxFormat_t9k";
            resources.ApplyResources(fldTextField2, "fldTextField2");
            fldTextField2.ID = "RxFormat_t9k";
            fldTextField2.LabelWidthFactor = 0.5D;
            fldTextField2.Name = "fldTextField2";
            fldTextField2.NavigatorStream = 1;
            fldTextField2.ReadOnly = false;
            // 
            // fldTextField3
            // 
            fldTextField3.BackColor = System.Drawing.SystemColors.Control;
            fldTextField3.Caption = "RxDecodeSeq1_t9k";
            resources.ApplyResources(fldTextField3, "fldTextField3");
            fldTextField3.ID = "RxDecodeSeq1_t9k";
            fldTextField3.LabelWidthFactor = 0.5D;
            fldTextField3.Name = "fldTextField3";
            fldTextField3.NavigatorStream = 1;
            fldTextField3.ReadOnly = false;
            // 
            // fldTextField4
            // 
            fldTextField4.BackColor = System.Drawing.SystemColors.Control;
            fldTextField4.Caption = "RxDecodeSeq2_t9k";
            resources.ApplyResources(fldTextField4, "fldTextField4");
            fldTextField4.ID = "RxDecodeSeq2_t9k";
            fldTextField4.LabelWidthFactor = 0.5D;
            fldTextField4.Name = "fldTextField4";
            fldTextField4.NavigatorStream = 1;
            fldTextField4.ReadOnly = false;
            // 
            // fldTextField5
            // 
            fldTextField5.BackColor = System.Drawing.SystemColors.Control;
            fldTextField5.Caption = "RMRBurst_t9k";
            resources.ApplyResources(fldTextField5, "fldTextField5");
            fldTextField5.ID = "RMRBurst_t9k";
            fldTextField5.LabelWidthFactor = 0.5D;
            fldTextField5.Name = "fldTextField5";
            fldTextField5.NavigatorStream = 1;
            fldTextField5.ReadOnly = false;
            // 
            // TabPage2
            // 
            TabPage2.BackColor = System.Drawing.SystemColors.Control;
            TabPage2.Controls.Add(fldTextField10);
            TabPage2.Controls.Add(fldTextField8);
            TabPage2.Controls.Add(fldTextField7);
            TabPage2.Controls.Add(fldTextField6);
            TabPage2.Controls.Add(fldCheckboxField8);
            TabPage2.Controls.Add(fldCheckboxField7);
            resources.ApplyResources(TabPage2, "TabPage2");
            TabPage2.Name = "TabPage2";
            // 
            // fldTextField10
            // 
            fldTextField10.BackColor = System.Drawing.SystemColors.Control;
            fldTextField10.Caption = "DSDBM_SELCALL_DIALLING_STATUS_BURST";
            resources.ApplyResources(fldTextField10, "fldTextField10");
            fldTextField10.ID = "DSDBM_SELCALL_DIALLING_STATUS_BURST";
            fldTextField10.LabelWidthFactor = 0.5D;
            fldTextField10.Name = "fldTextField10";
            fldTextField10.NavigatorStream = 1;
            fldTextField10.ReadOnly = false;
            // 
            // fldTextField8
            // 
            fldTextField8.BackColor = System.Drawing.SystemColors.Control;
            fldTextField8.Caption = "DSDBM_SELCALL_DIALLING_TX_CALL_BURST";
            resources.ApplyResources(fldTextField8, "fldTextField8");
            fldTextField8.ID = "DSDBM_SELCALL_DIALLING_TX_CALL_BURST";
            fldTextField8.LabelWidthFactor = 0.5D;
            fldTextField8.Name = "fldTextField8";
            fldTextField8.NavigatorStream = 1;
            fldTextField8.ReadOnly = false;
            // 
            // fldTextField7
            // 
            fldTextField7.BackColor = System.Drawing.SystemColors.Control;
            fldTextField7.Caption = "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST";
            resources.ApplyResources(fldTextField7, "fldTextField7");
            fldTextField7.ID = "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST";
            fldTextField7.LabelWidthFactor = 0.5D;
            fldTextField7.Name = "fldTextField7";
            fldTextField7.NavigatorStream = 1;
            fldTextField7.ReadOnly = false;
            // 
            // fldTextField6
            // 
            fldTextField6.BackColor = System.Drawing.SystemColors.Control;
            fldTextField6.Caption = "DSDBM_SELCALL_DIALLING_REPEATER_BURST";
            resources.ApplyResources(fldTextField6, "fldTextField6");
            fldTextField6.ID = "DSDBM_SELCALL_DIALLING_REPEATER_BURST";
            fldTextField6.LabelWidthFactor = 0.5D;
            fldTextField6.Name = "fldTextField6";
            fldTextField6.NavigatorStream = 1;
            fldTextField6.ReadOnly = false;
            // 
            // fldCheckboxField8
            // 
            fldCheckboxField8.AllowDrop = true;
            fldCheckboxField8.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField8.Caption = "DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED";
            resources.ApplyResources(fldCheckboxField8, "fldCheckboxField8");
            fldCheckboxField8.ID = "DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED";
            fldCheckboxField8.LabelWidthFactor = 0.9D;
            fldCheckboxField8.Name = "fldCheckboxField8";
            fldCheckboxField8.NavigatorStream = 1;
            fldCheckboxField8.Value = Conversions.ToShort("0");
            // 
            // fldCheckboxField7
            // 
            fldCheckboxField7.AllowDrop = true;
            fldCheckboxField7.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField7.Caption = "DSDBM_SELCALL_CALL_DIALLING_ENABLED";
            resources.ApplyResources(fldCheckboxField7, "fldCheckboxField7");
            fldCheckboxField7.ID = "DSDBM_SELCALL_CALL_DIALLING_ENABLED";
            fldCheckboxField7.LabelWidthFactor = 0.9D;
            fldCheckboxField7.Name = "fldCheckboxField7";
            fldCheckboxField7.NavigatorStream = 1;
            fldCheckboxField7.Value = Conversions.ToShort("0");
            // 
            // fldPageNavigator1
            // 
            resources.ApplyResources(fldPageNavigator1, "fldPageNavigator1");
            fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            fldPageNavigator1.ButtonAdd = true;
            fldPageNavigator1.ButtonDelete = true;
            fldPageNavigator1.ButtonRepeat = false;
            fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            fldPageNavigator1.GridControl = fldGridField1;
            fldPageNavigator1.GridID = "Selcall9000";
            fldPageNavigator1.GuideUIID = "SignalSystemId_t9k";
            fldPageNavigator1.NumberRecords = 0;
            fldPageNavigator1.Name = "fldPageNavigator1";
            fldPageNavigator1.NavigatorStream = 1;
            fldPageNavigator1.Position = 0;
            fldPageNavigator1.PositionStorageUIID = "CurrentSelcallNumber";
            fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlSelcallSetup
            // 
            Controls.Add(tabControl);
            Controls.Add(fldPageNavigator1);
            Name = "usrctlSelcallSetup";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(fldPageNavigator1, 0);
            Controls.SetChildIndex(tabControl, 0);
            tabControl.ResumeLayout(false);
            TabPage0.ResumeLayout(false);
            TabPage1.ResumeLayout(false);
            fldFrame2.ResumeLayout(false);
            TabPage2.ResumeLayout(false);
            ResumeLayout(false);
        }

        private TabControl tabControl;
        private TabPage TabPage0;
        private fldGridField fldGridField1;
        private TabPage TabPage1;
        private fldFrame fldFrame2;
        private fldCheckboxField fldUpdateCurrent;
        private fldCheckboxField fldUseLabels;
        private fldTextField fldTextField9;
        private fldCheckboxField fldCheckboxField6;
        private fldCheckboxField fldCheckboxField5;
        private fldCheckboxField fldCheckboxField4;
        private fldCheckboxField fldCheckboxField3;
        private fldCheckboxField fldCheckboxField2;
        private fldCheckboxField fldCheckboxField1;
        private fldCheckboxField chkMonFixedFormat_t9k;
        private fldTextField fldTextField1;
        private fldTextField fldTextField2;
        private fldTextField fldTextField3;
        private fldTextField fldTextField4;
        private fldTextField fldTextField5;
        private TabPage TabPage2;
        private fldTextField fldTextField10;
        private fldTextField fldTextField8;
        private fldTextField fldTextField7;
        private fldTextField fldTextField6;
        private fldCheckboxField fldCheckboxField8;
        private fldCheckboxField fldCheckboxField7;
        private fldPageNavigator fldPageNavigator1;
    }
}
