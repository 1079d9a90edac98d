using System;
using System.Windows.Forms;


namespace UI
{
	  [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	  class usrctlDmrTier2 : XPAUserControlBase
	  {
		    
		    //UserControl overrides dispose to clean up the component list.
		    [System.Diagnostics.DebuggerNonUserCode()]
		    protected override void Dispose(bool disposing)
		    {
			      try {
				      if (disposing && components != null) {
					      components.Dispose();
				      }
			      }
			      finally {
				      base.Dispose(disposing);
			      }
		    }
		    
		    //Required by the Windows Form Designer
		    private fldPageNavigator _dmrT2Navigator;
		    private System.ComponentModel.IContainer components;
		    internal TabPage TabPage2;
		    private fldTextField DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER;
		    private fldTextField DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS;
		    internal fldCheckboxField DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION;
		    internal TabPage TabPage1;
		    private fldTextField DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION;
		    internal fldCheckboxField DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM;
		    internal fldCheckboxField DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED;
		    private fldTextField DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS;
		    private fldTextField DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES;
		    private fldTextField DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME;
		    private fldTextField DSDBM_NETWORK_DMR_T2_UNIT_ID;
		    internal TabControl TabControl1;

		
		    [System.Diagnostics.DebuggerNonUserCode()]
		    public usrctlDmrTier2() {
			      InitializeComponent();
		    }

		    
		    //NOTE: The following procedure is required by the Windows Form Designer
		    //It can be modified using the Windows Form Designer.  
		    //Do not modify it using the code editor.
		    [System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		    private void InitializeComponent() {
			      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDmrTier2));
			      this._dmrT2Navigator = new fldPageNavigator();
			      this.TabPage2 = new System.Windows.Forms.TabPage();
			      this.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER = new fldTextField();
			      this.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS = new fldTextField();
			      this.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION = new fldCheckboxField();
			      this.TabPage1 = new System.Windows.Forms.TabPage();
			      this.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION = new fldTextField();
			      this.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM = new fldCheckboxField();
			      this.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED = new fldCheckboxField();
			      this.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS = new fldTextField();
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES = new fldTextField();
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME = new fldTextField();
			      this.DSDBM_NETWORK_DMR_T2_UNIT_ID = new fldTextField();
			      this.TabControl1 = new System.Windows.Forms.TabControl();
			      this.TabPage2.SuspendLayout();
			      this.TabPage1.SuspendLayout();
			      this.TabControl1.SuspendLayout();
			      this.SuspendLayout();
			      //_dmrT2Navigator
			      resources.ApplyResources(this._dmrT2Navigator, "_dmrT2Navigator");
			      this._dmrT2Navigator.BackColor = System.Drawing.SystemColors.Control;
			      this._dmrT2Navigator.ButtonAdd = true;
			      this._dmrT2Navigator.ButtonDelete = true;
			      this._dmrT2Navigator.ButtonRepeat = false;
			      this._dmrT2Navigator.Cursor = System.Windows.Forms.Cursors.Default;
			      this._dmrT2Navigator.GridControl = null;
			      this._dmrT2Navigator.GridID = "DmrTier2";
			      this._dmrT2Navigator.GuideUIID = "DSDBM_NETWORK_DMR_T2_SYSTEM_ID";
			      this._dmrT2Navigator.NumberRecords = 0;
			      this._dmrT2Navigator.Name = "_dmrT2Navigator";
			      this._dmrT2Navigator.NavigatorStream = 1;
			      this._dmrT2Navigator.Position = 0;
			      this._dmrT2Navigator.PositionStorageUIID = "DSDBM_CURRENT_DMR_T2_NETWORK_NR";
			      this._dmrT2Navigator.SubNavigator = "";
			      //TabPage2
			      this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
			      this.TabPage2.Controls.Add(this.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER);
			      this.TabPage2.Controls.Add(this.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS);
			      this.TabPage2.Controls.Add(this.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION);
			      resources.ApplyResources(this.TabPage2, "TabPage2");
			      this.TabPage2.Name = "TabPage2";
			      //DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER
			      this.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER.BackColor = System.Drawing.SystemColors.Control;
			      this.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER.Caption = "DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER";
			      resources.ApplyResources(this.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER, "DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER");
			      this.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER.ID = "DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER";
			      this.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER.LabelWidthFactor = 0.6D;
			      this.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER.Name = "DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER";
			      this.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER.NavigatorStream = 1;
			      this.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER.ReadOnly = false;
			      //DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS
			      this.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS.BackColor = System.Drawing.SystemColors.Control;
			      this.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS.Caption = "DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS";
			      resources.ApplyResources(this.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS, "DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS");
			      this.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS.ID = "DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS";
			      this.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS.LabelWidthFactor = 0.6D;
			      this.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS.Name = "DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS";
			      this.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS.NavigatorStream = 1;
			      this.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS.ReadOnly = false;
			      //DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION
			      this.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION.Caption = "DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION";
			      this.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION.ID = "DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION";
			      this.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION.LabelWidthFactor = 0.6D;
			      resources.ApplyResources(this.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION, "DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION");
			      this.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION.Name = "DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION";
			      this.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION.NavigatorStream = 1;
			      this.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION.Value = System.Convert.ToInt16(0);
			      //TabPage1
			      this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
			      this.TabPage1.Controls.Add(this.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION);
			      this.TabPage1.Controls.Add(this.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM);
			      this.TabPage1.Controls.Add(this.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED);
			      this.TabPage1.Controls.Add(this.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS);
			      this.TabPage1.Controls.Add(this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES);
			      this.TabPage1.Controls.Add(this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME);
			      this.TabPage1.Controls.Add(this.DSDBM_NETWORK_DMR_T2_UNIT_ID);
			      resources.ApplyResources(this.TabPage1, "TabPage1");
			      this.TabPage1.Name = "TabPage1";
			      //DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION
			      this.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION.BackColor = System.Drawing.SystemColors.Control;
			      this.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION.Caption = "DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION";
			      resources.ApplyResources(this.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION, "DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION");
			      this.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION.ID = "DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION";
			      this.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION.LabelWidthFactor = 0.7D;
			      this.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION.Name = "DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION";
			      this.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION.NavigatorStream = 1;
			      this.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION.ReadOnly = false;
			      //DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM
			      this.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM.Caption = "DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM";
			      this.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM.ID = "DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM";
			      this.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM.LabelWidthFactor = 0.7D;
			      resources.ApplyResources(this.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM, "DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM");
			      this.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM.Name = "DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM";
			      this.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM.NavigatorStream = 1;
			      this.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM.Value = System.Convert.ToInt16(0);
			      //DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED
			      this.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED.Caption = "DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED";
			      this.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED.ID = "DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED";
			      this.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED.LabelWidthFactor = 0.7D;
			      resources.ApplyResources(this.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED, "DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED");
			      this.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED.Name = "DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED";
			      this.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED.NavigatorStream = 1;
			      this.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED.Value = System.Convert.ToInt16(0);
			      //DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS
			      this.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS.BackColor = System.Drawing.SystemColors.Control;
			      this.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS.Caption = "DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS";
			      resources.ApplyResources(this.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS, "DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS");
			      this.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS.ID = "DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS";
			      this.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS.LabelWidthFactor = 0.7D;
			      this.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS.Name = "DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS";
			      this.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS.NavigatorStream = 1;
			      this.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS.ReadOnly = false;
			      //DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES.BackColor = System.Drawing.SystemColors.Control;
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES.Caption = "DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES";
			      resources.ApplyResources(this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES, "DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES");
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES.ID = "DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES";
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES.LabelWidthFactor = 0.7D;
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES.Name = "DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES";
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES.NavigatorStream = 1;
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES.ReadOnly = false;
			      //DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME.BackColor = System.Drawing.SystemColors.Control;
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME.Caption = "DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME";
			      resources.ApplyResources(this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME, "DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME");
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME.ID = "DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME";
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME.LabelWidthFactor = 0.7D;
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME.Name = "DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME";
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME.NavigatorStream = 1;
			      this.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME.ReadOnly = false;
			      //DSDBM_NETWORK_DMR_T2_UNIT_ID
			      this.DSDBM_NETWORK_DMR_T2_UNIT_ID.BackColor = System.Drawing.SystemColors.Control;
			      this.DSDBM_NETWORK_DMR_T2_UNIT_ID.Caption = "DSDBM_NETWORK_DMR_T2_UNIT_ID";
			      resources.ApplyResources(this.DSDBM_NETWORK_DMR_T2_UNIT_ID, "DSDBM_NETWORK_DMR_T2_UNIT_ID");
			      this.DSDBM_NETWORK_DMR_T2_UNIT_ID.ID = "DSDBM_NETWORK_DMR_T2_UNIT_ID";
			      this.DSDBM_NETWORK_DMR_T2_UNIT_ID.LabelWidthFactor = 0.7D;
			      this.DSDBM_NETWORK_DMR_T2_UNIT_ID.Name = "DSDBM_NETWORK_DMR_T2_UNIT_ID";
			      this.DSDBM_NETWORK_DMR_T2_UNIT_ID.NavigatorStream = 1;
			      this.DSDBM_NETWORK_DMR_T2_UNIT_ID.ReadOnly = false;
			      //TabControl1
			      resources.ApplyResources(this.TabControl1, "TabControl1");
			      this.TabControl1.Controls.Add(this.TabPage1);
			      this.TabControl1.Controls.Add(this.TabPage2);
			      this.TabControl1.Name = "TabControl1";
			      this.TabControl1.SelectedIndex = 0;
			      //usrctlDmrTier2
			      this.Controls.Add(this.TabControl1);
			      this.Controls.Add(this._dmrT2Navigator);
			      this.Name = "usrctlDmrTier2";
			      resources.ApplyResources(this, "$this");
			      this.Controls.SetChildIndex(this._dmrT2Navigator, 0);
			      this.Controls.SetChildIndex(this.TabControl1, 0);
			      this.TabPage2.ResumeLayout(false);
			      this.TabPage1.ResumeLayout(false);
			      this.TabControl1.ResumeLayout(false);
			      this.ResumeLayout(false);

		    }
	  }
}
