#pragma warning disable 1591

namespace UI
{
	partial class Mpt1327Conversion : global::UI.XPAUserControlBase
	{
		
		//UserControl1 overrides dispose to clean up the component list.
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

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Mpt1327Conversion));
			this._commonFrame = new global::UI.fldFrame();
			this.DSDBM_MPT1327_CONVERSION_ENTRY_TYPE = new global::UI.fldComboField();
			this.DSDBM_MPT_DIALLING_SCHEME = new global::UI.fldTextField();
			this._nokiaAnnFrame = new global::UI.fldFrame();
			this.DSDBM_MPT1327_CONVERSION_ANN_UIID = new global::UI.fldTextField();
			this.DSDBM_MPT1327_CONVERSION_ANN_FLEET = new global::UI.fldTextField();
			this.DSDBM_MPT1327_CONVERSION_ANN_PREFIX = new global::UI.fldTextField();
			this.DSDBM_MPT1327_CONVERSION_ANN_LEAD = new global::UI.fldTextField();
			this._mpt1343Frame = new global::UI.fldFrame();
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL = new global::UI.fldTextField();
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL = new global::UI.fldTextField();
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL = new global::UI.fldTextField();
			this._commonFrame.SuspendLayout();
			this._nokiaAnnFrame.SuspendLayout();
			this._mpt1343Frame.SuspendLayout();
			this.SuspendLayout();
			// 
			// _commonFrame
			// 
			this._commonFrame.Controls.Add(this.DSDBM_MPT1327_CONVERSION_ENTRY_TYPE);
			this._commonFrame.Controls.Add(this.DSDBM_MPT_DIALLING_SCHEME);
			resources.ApplyResources(this._commonFrame, "_commonFrame");
			this._commonFrame.Name = "_commonFrame";
			this._commonFrame.TabStop = false;
			// 
			// DSDBM_MPT1327_CONVERSION_ENTRY_TYPE
			// 
			this.DSDBM_MPT1327_CONVERSION_ENTRY_TYPE.Caption = "DSDBM_MPT1327_CONVERSION_ENTRY_TYPE";
			this.DSDBM_MPT1327_CONVERSION_ENTRY_TYPE.ID = "DSDBM_MPT1327_CONVERSION_ENTRY_TYPE";
			this.DSDBM_MPT1327_CONVERSION_ENTRY_TYPE.LabelWidthFactor = 0.5;
			resources.ApplyResources(this.DSDBM_MPT1327_CONVERSION_ENTRY_TYPE, "DSDBM_MPT1327_CONVERSION_ENTRY_TYPE");
			this.DSDBM_MPT1327_CONVERSION_ENTRY_TYPE.Name = "DSDBM_MPT1327_CONVERSION_ENTRY_TYPE";
			this.DSDBM_MPT1327_CONVERSION_ENTRY_TYPE.NavigatorStream = global::UI.NavigatorStreamEnum.StreamDefault;
			// 
			// DSDBM_MPT_DIALLING_SCHEME
			// 
			this.DSDBM_MPT_DIALLING_SCHEME.Caption = "DSDBM_MPT_DIALLING_SCHEME";
			this.DSDBM_MPT_DIALLING_SCHEME.DisplayEnumString = true;
			this.DSDBM_MPT_DIALLING_SCHEME.ID = "DSDBM_MPT_DIALLING_SCHEME";
			this.DSDBM_MPT_DIALLING_SCHEME.LabelWidthFactor = 0.5;
			resources.ApplyResources(this.DSDBM_MPT_DIALLING_SCHEME, "DSDBM_MPT_DIALLING_SCHEME");
			this.DSDBM_MPT_DIALLING_SCHEME.Name = "DSDBM_MPT_DIALLING_SCHEME";
			this.DSDBM_MPT_DIALLING_SCHEME.NavigatorStream = global::UI.NavigatorStreamEnum.StreamDefault;
			this.DSDBM_MPT_DIALLING_SCHEME.ReadOnly = true;
			// 
			// _nokiaAnnFrame
			// 
			this._nokiaAnnFrame.Controls.Add(this.DSDBM_MPT1327_CONVERSION_ANN_UIID);
			this._nokiaAnnFrame.Controls.Add(this.DSDBM_MPT1327_CONVERSION_ANN_FLEET);
			this._nokiaAnnFrame.Controls.Add(this.DSDBM_MPT1327_CONVERSION_ANN_PREFIX);
			this._nokiaAnnFrame.Controls.Add(this.DSDBM_MPT1327_CONVERSION_ANN_LEAD);
			resources.ApplyResources(this._nokiaAnnFrame, "_nokiaAnnFrame");
			this._nokiaAnnFrame.Name = "_nokiaAnnFrame";
			this._nokiaAnnFrame.TabStop = false;
			// 
			// DSDBM_MPT1327_CONVERSION_ANN_UIID
			// 
			this.DSDBM_MPT1327_CONVERSION_ANN_UIID.Caption = "DSDBM_MPT1327_CONVERSION_ANN_UIID";
			this.DSDBM_MPT1327_CONVERSION_ANN_UIID.ID = "DSDBM_MPT1327_CONVERSION_ANN_UIID";
			this.DSDBM_MPT1327_CONVERSION_ANN_UIID.LabelWidthFactor = 0.025;
			resources.ApplyResources(this.DSDBM_MPT1327_CONVERSION_ANN_UIID, "DSDBM_MPT1327_CONVERSION_ANN_UIID");
			this.DSDBM_MPT1327_CONVERSION_ANN_UIID.Name = "DSDBM_MPT1327_CONVERSION_ANN_UIID";
			this.DSDBM_MPT1327_CONVERSION_ANN_UIID.NavigatorStream = global::UI.NavigatorStreamEnum.StreamDefault;
			this.DSDBM_MPT1327_CONVERSION_ANN_UIID.ReadOnly = false;
			// 
			// DSDBM_MPT1327_CONVERSION_ANN_FLEET
			// 
			this.DSDBM_MPT1327_CONVERSION_ANN_FLEET.Caption = "DSDBM_MPT1327_CONVERSION_ANN_FLEET";
			this.DSDBM_MPT1327_CONVERSION_ANN_FLEET.ID = "DSDBM_MPT1327_CONVERSION_ANN_FLEET";
			this.DSDBM_MPT1327_CONVERSION_ANN_FLEET.LabelWidthFactor = 0.025;
			resources.ApplyResources(this.DSDBM_MPT1327_CONVERSION_ANN_FLEET, "DSDBM_MPT1327_CONVERSION_ANN_FLEET");
			this.DSDBM_MPT1327_CONVERSION_ANN_FLEET.Name = "DSDBM_MPT1327_CONVERSION_ANN_FLEET";
			this.DSDBM_MPT1327_CONVERSION_ANN_FLEET.NavigatorStream = global::UI.NavigatorStreamEnum.StreamDefault;
			this.DSDBM_MPT1327_CONVERSION_ANN_FLEET.ReadOnly = false;
			// 
			// DSDBM_MPT1327_CONVERSION_ANN_PREFIX
			// 
			this.DSDBM_MPT1327_CONVERSION_ANN_PREFIX.Caption = "DSDBM_MPT1327_CONVERSION_ANN_PREFIX";
			this.DSDBM_MPT1327_CONVERSION_ANN_PREFIX.ID = "DSDBM_MPT1327_CONVERSION_ANN_PREFIX";
			this.DSDBM_MPT1327_CONVERSION_ANN_PREFIX.LabelWidthFactor = 0.025;
			resources.ApplyResources(this.DSDBM_MPT1327_CONVERSION_ANN_PREFIX, "DSDBM_MPT1327_CONVERSION_ANN_PREFIX");
			this.DSDBM_MPT1327_CONVERSION_ANN_PREFIX.Name = "DSDBM_MPT1327_CONVERSION_ANN_PREFIX";
			this.DSDBM_MPT1327_CONVERSION_ANN_PREFIX.NavigatorStream = global::UI.NavigatorStreamEnum.StreamDefault;
			this.DSDBM_MPT1327_CONVERSION_ANN_PREFIX.ReadOnly = false;
			// 
			// DSDBM_MPT1327_CONVERSION_ANN_LEAD
			// 
			this.DSDBM_MPT1327_CONVERSION_ANN_LEAD.Caption = "DSDBM_MPT1327_CONVERSION_ANN_LEAD";
			this.DSDBM_MPT1327_CONVERSION_ANN_LEAD.ID = "DSDBM_MPT1327_CONVERSION_ANN_LEAD";
			this.DSDBM_MPT1327_CONVERSION_ANN_LEAD.LabelWidthFactor = 0.025;
			resources.ApplyResources(this.DSDBM_MPT1327_CONVERSION_ANN_LEAD, "DSDBM_MPT1327_CONVERSION_ANN_LEAD");
			this.DSDBM_MPT1327_CONVERSION_ANN_LEAD.Name = "DSDBM_MPT1327_CONVERSION_ANN_LEAD";
			this.DSDBM_MPT1327_CONVERSION_ANN_LEAD.NavigatorStream = global::UI.NavigatorStreamEnum.StreamDefault;
			this.DSDBM_MPT1327_CONVERSION_ANN_LEAD.ReadOnly = false;
			// 
			// _mpt1343Frame
			// 
			this._mpt1343Frame.Controls.Add(this.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL);
			this._mpt1343Frame.Controls.Add(this.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL);
			this._mpt1343Frame.Controls.Add(this.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL);
			resources.ApplyResources(this._mpt1343Frame, "_mpt1343Frame");
			this._mpt1343Frame.Name = "_mpt1343Frame";
			this._mpt1343Frame.TabStop = false;
			// 
			// DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL
			// 
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL.Caption = "DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL";
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL.ID = "DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL";
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL.LabelWidthFactor = 0.025;
			resources.ApplyResources(this.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL, "DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL");
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL.Name = "DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL";
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL.NavigatorStream = global::UI.NavigatorStreamEnum.StreamDefault;
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL.ReadOnly = false;
			// 
			// DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL
			// 
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL.Caption = "DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL";
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL.ID = "DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL";
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL.LabelWidthFactor = 0.025;
			resources.ApplyResources(this.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL, "DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL");
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL.Name = "DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL";
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL.NavigatorStream = global::UI.NavigatorStreamEnum.StreamDefault;
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL.ReadOnly = false;
			// 
			// DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL
			// 
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL.Caption = "DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL";
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL.ID = "DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL";
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL.LabelWidthFactor = 0.025;
			resources.ApplyResources(this.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL, "DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL");
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL.Name = "DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL";
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL.NavigatorStream = global::UI.NavigatorStreamEnum.StreamDefault;
			this.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL.ReadOnly = false;
			// 
			// Mpt1327Conversion
			// 
			this.Controls.Add(this._mpt1343Frame);
			this.Controls.Add(this._nokiaAnnFrame);
			this.Controls.Add(this._commonFrame);
			this.Name = "Mpt1327Conversion";
			resources.ApplyResources(this, "$this");
			this.Load += new System.EventHandler(this.Mpt1327Conversion_Load);
			this.Controls.SetChildIndex(this._commonFrame, 0);
			this.Controls.SetChildIndex(this._nokiaAnnFrame, 0);
			this.Controls.SetChildIndex(this._mpt1343Frame, 0);
			this._commonFrame.ResumeLayout(false);
			this._nokiaAnnFrame.ResumeLayout(false);
			this._mpt1343Frame.ResumeLayout(false);
			this.ResumeLayout(false);
		}	

		internal global::UI.fldFrame _commonFrame;
		private global::UI.fldTextField DSDBM_MPT_DIALLING_SCHEME;
		internal global::UI.fldFrame _nokiaAnnFrame;
		internal global::UI.fldTextField DSDBM_MPT1327_CONVERSION_ANN_LEAD;
		private global::UI.fldFrame _mpt1343Frame;
		internal global::UI.fldTextField DSDBM_MPT1327_CONVERSION_ANN_PREFIX;
		internal global::UI.fldTextField DSDBM_MPT1327_CONVERSION_ANN_UIID;
		internal global::UI.fldTextField DSDBM_MPT1327_CONVERSION_ANN_FLEET;
		internal global::UI.fldTextField DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL;
		internal global::UI.fldTextField DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL;
		internal global::UI.fldTextField DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL;
		internal global::UI.fldComboField DSDBM_MPT1327_CONVERSION_ENTRY_TYPE;
	}
}
