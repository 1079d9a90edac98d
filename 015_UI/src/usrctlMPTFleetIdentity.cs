using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The MPT fleet identity page: the dialling scheme, the fleet structure and the interfleet
    /// table (grids FleetStructureDefinition and ANNInterfleet) of the current MPT network.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlMPTFleetIdentity : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlMPTFleetIdentity()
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
        private fldComboField DSDBM_MPT_DIALLING_SCHEME;
        private fldComboField DSDBM_MPT_ANN_NUMBERING_MODEL;
        private fldTextField DSDBM_MPT_ANN_FPP;
        private fldTextField DSDBM_MPT_ANN_MEP;
        private fldFrame fraFleetIdentity;
        private TabPage TabPage1;
        private fldGridField grdFleetStructureDefinition;
        private fldFrame fraFleetStructure;
        private TabPage TabPage2;
        private fldGridField grdANNInterfleet;
        private fldFrame fraInterfleet;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.TabControl1 = new TabControl();
            this.TabPage0 = new TabPage();
            this.DSDBM_MPT_DIALLING_SCHEME = new fldComboField();
            this.DSDBM_MPT_ANN_NUMBERING_MODEL = new fldComboField();
            this.DSDBM_MPT_ANN_FPP = new fldTextField();
            this.DSDBM_MPT_ANN_MEP = new fldTextField();
            this.fraFleetIdentity = new fldFrame();
            this.TabPage1 = new TabPage();
            this.grdFleetStructureDefinition = new fldGridField();
            this.fraFleetStructure = new fldFrame();
            this.TabPage2 = new TabPage();
            this.grdANNInterfleet = new fldGridField();
            this.fraInterfleet = new fldFrame();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.TabControl1.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fraFleetIdentity.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fraFleetStructure.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.fraInterfleet.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_MPT_DIALLING_SCHEME
            // 
            this.DSDBM_MPT_DIALLING_SCHEME.Caption = "MPT dialling scheme";
            this.DSDBM_MPT_DIALLING_SCHEME.ID = "DSDBM_MPT_DIALLING_SCHEME";
            this.DSDBM_MPT_DIALLING_SCHEME.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_DIALLING_SCHEME.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_MPT_DIALLING_SCHEME.Name = "DSDBM_MPT_DIALLING_SCHEME";
            this.DSDBM_MPT_DIALLING_SCHEME.NavigatorStream = 1;
            this.DSDBM_MPT_DIALLING_SCHEME.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_ANN_NUMBERING_MODEL
            // 
            this.DSDBM_MPT_ANN_NUMBERING_MODEL.Caption = "MPT ANN numbering model";
            this.DSDBM_MPT_ANN_NUMBERING_MODEL.ID = "DSDBM_MPT_ANN_NUMBERING_MODEL";
            this.DSDBM_MPT_ANN_NUMBERING_MODEL.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_ANN_NUMBERING_MODEL.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_MPT_ANN_NUMBERING_MODEL.Name = "DSDBM_MPT_ANN_NUMBERING_MODEL";
            this.DSDBM_MPT_ANN_NUMBERING_MODEL.NavigatorStream = 1;
            this.DSDBM_MPT_ANN_NUMBERING_MODEL.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_ANN_FPP
            // 
            this.DSDBM_MPT_ANN_FPP.Caption = "MPT ANN FPP";
            this.DSDBM_MPT_ANN_FPP.ID = "DSDBM_MPT_ANN_FPP";
            this.DSDBM_MPT_ANN_FPP.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_ANN_FPP.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_MPT_ANN_FPP.Name = "DSDBM_MPT_ANN_FPP";
            this.DSDBM_MPT_ANN_FPP.NavigatorStream = 1;
            this.DSDBM_MPT_ANN_FPP.ReadOnly = false;
            this.DSDBM_MPT_ANN_FPP.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_ANN_MEP
            // 
            this.DSDBM_MPT_ANN_MEP.Caption = "MPT ANN MEP";
            this.DSDBM_MPT_ANN_MEP.ID = "DSDBM_MPT_ANN_MEP";
            this.DSDBM_MPT_ANN_MEP.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_ANN_MEP.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_MPT_ANN_MEP.Name = "DSDBM_MPT_ANN_MEP";
            this.DSDBM_MPT_ANN_MEP.NavigatorStream = 1;
            this.DSDBM_MPT_ANN_MEP.ReadOnly = false;
            this.DSDBM_MPT_ANN_MEP.Size = new System.Drawing.Size(390, 24);
            // 
            // fraFleetIdentity
            // 
            this.fraFleetIdentity.Controls.Add(this.DSDBM_MPT_DIALLING_SCHEME);
            this.fraFleetIdentity.Controls.Add(this.DSDBM_MPT_ANN_NUMBERING_MODEL);
            this.fraFleetIdentity.Controls.Add(this.DSDBM_MPT_ANN_FPP);
            this.fraFleetIdentity.Controls.Add(this.DSDBM_MPT_ANN_MEP);
            this.fraFleetIdentity.Location = new System.Drawing.Point(6, 6);
            this.fraFleetIdentity.Name = "fraFleetIdentity";
            this.fraFleetIdentity.Size = new System.Drawing.Size(406, 126);
            this.fraFleetIdentity.TabStop = false;
            this.fraFleetIdentity.Text = "Fleet identity";
            // 
            // grdFleetStructureDefinition
            // 
            this.grdFleetStructureDefinition.AllowUserToDeleteRows = true;
            this.grdFleetStructureDefinition.ButtonAdd = true;
            this.grdFleetStructureDefinition.ButtonDelete = true;
            this.grdFleetStructureDefinition.ButtonRepeat = false;
            this.grdFleetStructureDefinition.Fields = "|DSDBM_MPT_ANN_PREFIX_START|1200|Text|0|\r\n|DSDBM_MPT_ANN_PREFIX_STOP|1200|Text|0|\r\n|DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM|1500|Text|0|\r\n|DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER|0|Text|0|";
            this.grdFleetStructureDefinition.ID = "FleetStructureDefinition";
            this.grdFleetStructureDefinition.Location = new System.Drawing.Point(8, 18);
            this.grdFleetStructureDefinition.Name = "grdFleetStructureDefinition";
            this.grdFleetStructureDefinition.Size = new System.Drawing.Size(390, 160);
            // 
            // fraFleetStructure
            // 
            this.fraFleetStructure.Controls.Add(this.grdFleetStructureDefinition);
            this.fraFleetStructure.Location = new System.Drawing.Point(6, 6);
            this.fraFleetStructure.Name = "fraFleetStructure";
            this.fraFleetStructure.Size = new System.Drawing.Size(406, 194);
            this.fraFleetStructure.TabStop = false;
            this.fraFleetStructure.Text = "Fleet structure";
            // 
            // grdANNInterfleet
            // 
            this.grdANNInterfleet.AllowUserToDeleteRows = true;
            this.grdANNInterfleet.ButtonAdd = true;
            this.grdANNInterfleet.ButtonDelete = true;
            this.grdANNInterfleet.ButtonRepeat = false;
            this.grdANNInterfleet.Fields = "|DSDBM_ANN_UIID|1000|Text|0|\r\n|DSDBM_ANN_FLEET|1200|Text|0|\r\n|DSDBM_ANN_PREFIX|1200|Text|0|\r\n|DSDBM_ANN_LEAD|0|Text|0|";
            this.grdANNInterfleet.ID = "ANNInterfleet";
            this.grdANNInterfleet.Location = new System.Drawing.Point(8, 18);
            this.grdANNInterfleet.Name = "grdANNInterfleet";
            this.grdANNInterfleet.Size = new System.Drawing.Size(390, 160);
            // 
            // fraInterfleet
            // 
            this.fraInterfleet.Controls.Add(this.grdANNInterfleet);
            this.fraInterfleet.Location = new System.Drawing.Point(6, 6);
            this.fraInterfleet.Name = "fraInterfleet";
            this.fraInterfleet.Size = new System.Drawing.Size(406, 194);
            this.fraInterfleet.TabStop = false;
            this.fraInterfleet.Text = "Interfleet";
            // 
            // TabPage0
            // 
            this.TabPage0.Controls.Add(this.fraFleetIdentity);
            this.TabPage0.Location = new System.Drawing.Point(4, 22);
            this.TabPage0.Name = "TabPage0";
            this.TabPage0.Size = new System.Drawing.Size(832, 234);
            this.TabPage0.Text = "Fleet identity";
            // 
            // TabPage1
            // 
            this.TabPage1.Controls.Add(this.fraFleetStructure);
            this.TabPage1.Location = new System.Drawing.Point(4, 22);
            this.TabPage1.Name = "TabPage1";
            this.TabPage1.Size = new System.Drawing.Size(832, 234);
            this.TabPage1.Text = "Fleet structure";
            // 
            // TabPage2
            // 
            this.TabPage2.Controls.Add(this.fraInterfleet);
            this.TabPage2.Location = new System.Drawing.Point(4, 22);
            this.TabPage2.Name = "TabPage2";
            this.TabPage2.Size = new System.Drawing.Size(832, 234);
            this.TabPage2.Text = "Interfleet";
            // 
            // TabControl1
            // 
            this.TabControl1.Controls.Add(this.TabPage0);
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Location = new System.Drawing.Point(8, 76);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            this.TabControl1.Size = new System.Drawing.Size(840, 264);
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
            // usrctlMPTFleetIdentity
            // 
            this.Controls.Add(this.TabControl1);
            this.Controls.Add(this.fldPageNavigator1);
            this.AutoScroll = true;
            this.Name = "usrctlMPTFleetIdentity";
            this.Size = new System.Drawing.Size(848, 350);
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraInterfleet.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.fraFleetStructure.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fraFleetIdentity.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.TabControl1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
