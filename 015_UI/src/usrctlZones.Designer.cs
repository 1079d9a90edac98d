namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlZones : XPAUserControlBase
	{
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlZones()
		{
			InitializeComponent();
		}
		
		//UserControl overrides dispose to clean up the component list.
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
		
		private System.ComponentModel.IContainer components;
		private fldGridField fldGridZones;
		private fldPageNavigator fldNavZone;
		//NOTE: The following procedure is required by the UserControl Designer
		//It can be modified using the UserControl Designer.
		//Do not modify it using the code editor.
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlZones));
			this.fldGridZones = new fldGridField();
			this.fldNavZone = new fldPageNavigator();
			this.SuspendLayout();
			//fldGridZones
			this.fldGridZones.AllowUserToDeleteRows = true;
			resources.ApplyResources(this.fldGridZones, "fldGridZones");
			this.fldGridZones.BackColor = global::System.Drawing.SystemColors.Control;
			this.fldGridZones.ButtonAdd = false;
			this.fldGridZones.ButtonDelete = false;
			this.fldGridZones.ButtonRepeat = false;
			this.fldGridZones.CanReorderRows = true;
			this.fldGridZones.Fields = "|ZoneID|650   |Text|-1||ZoneLabel|1200  |Text|0|";
			this.fldGridZones.ID = "Zones";
			this.fldGridZones.Name = "fldGridZones";
			this.fldGridZones.Sortable = false;
			//fldNavZone
			resources.ApplyResources(this.fldNavZone, "fldNavZone");
			this.fldNavZone.BackColor = global::System.Drawing.SystemColors.Control;
			this.fldNavZone.ButtonAdd = true;
			this.fldNavZone.ButtonDelete = true;
			this.fldNavZone.ButtonRepeat = false;
			this.fldNavZone.Cursor = global::System.Windows.Forms.Cursors.Default;
			this.fldNavZone.GridControl = this.fldGridZones;
			this.fldNavZone.GridID = "Zones";
			this.fldNavZone.GuideUIID = "ZoneLabel";
			this.fldNavZone.NumberRecords = 0;
			this.fldNavZone.Name = "fldNavZone";
			this.fldNavZone.NavigatorStream = NavigatorStreamEnum.SECONDARY_STREAM;
			this.fldNavZone.Position = 0;
			this.fldNavZone.PositionStorageUIID = "CurrentZoneNr";
			this.fldNavZone.SubNavigator = "";
			//usrctlZones
			this.Controls.Add(this.fldGridZones);
			this.Controls.Add(this.fldNavZone);
			this.Name = "usrctlZones";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fldNavZone, 0);
			this.Controls.SetChildIndex(this.fldGridZones, 0);
			this.ResumeLayout(false);
			
		}
	}
}
