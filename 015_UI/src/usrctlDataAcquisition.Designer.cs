using System.Data;
using System.Drawing;
using System.Windows.Forms;
namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
	internal class usrctlDataAcquisition : XPAUserControlBase
	{
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlDataAcquisition()
		{
			InitializeComponent();
		}

		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			} finally {
				base.Dispose(disposing);
			}
		}

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDataAcquisition));
			this._tabControl = new TabControl();
			this._profilesTabPage = new TabPage();
			this.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME = new fldTextField();
			this.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL = new fldTextField();
			this._dataAcqInputConfigGrid = new fldGridField();
			this._dataAcqProfilesNavigator = new fldPageNavigator();
			this._stateCodesTabPage = new TabPage();
			this._stateCodesGrid = new fldGridField();
			this._tabControl.SuspendLayout();
			this._profilesTabPage.SuspendLayout();
			this._stateCodesTabPage.SuspendLayout();
			this.SuspendLayout();
			//_tabControl
			resources.ApplyResources(this._tabControl, "_tabControl");
			this._tabControl.Controls.Add(this._profilesTabPage);
			this._tabControl.Controls.Add(this._stateCodesTabPage);
			this._tabControl.Name = "_tabControl";
			this._tabControl.SelectedIndex = 0;
			//_profilesTabPage
			this._profilesTabPage.BackColor = SystemColors.Control;
			this._profilesTabPage.Controls.Add(this.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME);
			this._profilesTabPage.Controls.Add(this.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL);
			this._profilesTabPage.Controls.Add(this._dataAcqInputConfigGrid);
			this._profilesTabPage.Controls.Add(this._dataAcqProfilesNavigator);
			resources.ApplyResources(this._profilesTabPage, "_profilesTabPage");
			this._profilesTabPage.Name = "_profilesTabPage";
			//DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME
			this.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.Caption = "DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME";
			this.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.ID = "DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME";
			this.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.LabelWidthFactor = 0.5;
			resources.ApplyResources(this.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME, "DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME");
			this.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.Name = "DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME";
			this.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.NavigatorStream = 1;
			this.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.ReadOnly = false;
			//DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL
			this.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.Caption = "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL";
			this.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.ID = "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL";
			this.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.LabelWidthFactor = 0.5;
			resources.ApplyResources(this.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL, "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL");
			this.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.Name = "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL";
			this.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.NavigatorStream = 1;
			this.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.ReadOnly = false;
			//_dataAcqInputConfigGrid
			this._dataAcqInputConfigGrid.AllowUserToDeleteRows = false;
			resources.ApplyResources(this._dataAcqInputConfigGrid, "_dataAcqInputConfigGrid");
			this._dataAcqInputConfigGrid.BackColor = SystemColors.Control;
			this._dataAcqInputConfigGrid.ButtonAdd = false;
			this._dataAcqInputConfigGrid.ButtonDelete = false;
			this._dataAcqInputConfigGrid.ButtonRepeat = false;
			this._dataAcqInputConfigGrid.Fields = resources.GetString("_dataAcqInputConfigGrid.Fields");
			this._dataAcqInputConfigGrid.ID = "DataAcquisitionInputConfig";
			this._dataAcqInputConfigGrid.Name = "_dataAcqInputConfigGrid";
			this._dataAcqInputConfigGrid.Sortable = false;
			//_dataAcqProfilesNavigator
			resources.ApplyResources(this._dataAcqProfilesNavigator, "_dataAcqProfilesNavigator");
			this._dataAcqProfilesNavigator.BackColor = SystemColors.Control;
			this._dataAcqProfilesNavigator.ButtonAdd = true;
			this._dataAcqProfilesNavigator.ButtonDelete = true;
			this._dataAcqProfilesNavigator.ButtonRepeat = false;
			this._dataAcqProfilesNavigator.Cursor = Cursors.Default;
			this._dataAcqProfilesNavigator.GridControl = null;
			this._dataAcqProfilesNavigator.GridID = "DataAcquisitionProfiles";
			this._dataAcqProfilesNavigator.GuideUIID = "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL";
			this._dataAcqProfilesNavigator.NumberRecords = 0;
			this._dataAcqProfilesNavigator.Name = "_dataAcqProfilesNavigator";
			this._dataAcqProfilesNavigator.NavigatorStream = 1;
			this._dataAcqProfilesNavigator.Position = 0;
			this._dataAcqProfilesNavigator.PositionStorageUIID = "DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD";
			this._dataAcqProfilesNavigator.SubNavigator = "";
			//_stateCodesTabPage
			this._stateCodesTabPage.BackColor = SystemColors.Control;
			this._stateCodesTabPage.Controls.Add(this._stateCodesGrid);
			resources.ApplyResources(this._stateCodesTabPage, "_stateCodesTabPage");
			this._stateCodesTabPage.Name = "_stateCodesTabPage";
			//_stateCodesGrid
			this._stateCodesGrid.AllowUserToDeleteRows = true;
			resources.ApplyResources(this._stateCodesGrid, "_stateCodesGrid");
			this._stateCodesGrid.BackColor = SystemColors.Control;
			this._stateCodesGrid.ButtonAdd = true;
			this._stateCodesGrid.ButtonDelete = true;
			this._stateCodesGrid.ButtonRepeat = false;
			this._stateCodesGrid.Fields = "|DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID|1500|ID Tracker|0|" + Microsoft.VisualBasic.Strings.ChrW(13) + Microsoft.VisualBasic.Strings.ChrW(10) + "|DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION|0|Text|0|";
			this._stateCodesGrid.ID = "DataAcquisitionStateCodes";
			this._stateCodesGrid.Name = "_stateCodesGrid";
			//usrctlDataAcquisition
			this.Controls.Add(this._tabControl);
			this.Name = "usrctlDataAcquisition";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this._tabControl, 0);
			this._tabControl.ResumeLayout(false);
			this._profilesTabPage.ResumeLayout(false);
			this._stateCodesTabPage.ResumeLayout(false);
			this.ResumeLayout(false);
		}
		private TabControl _tabControl;
		internal TabPage _profilesTabPage;
		internal TabPage _stateCodesTabPage;
		private fldPageNavigator _dataAcqProfilesNavigator;
		private fldGridField _dataAcqInputConfigGrid;
		private fldGridField _stateCodesGrid;
		private fldTextField DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL;
		private fldTextField DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME;
	}
}
