namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlLocationReportTriggers : XPAUserControlBase
	{
		private System.ComponentModel.IContainer components;
		private fldFrame _frameAutoReporting;
		private fldFrame _frameBasic;
		private fldComboField DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR;
		private fldCheckboxField DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT;
		private fldFrame _frameAutoStateReporting;
		private fldCheckboxField DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST;
		private fldCheckboxField DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE;
		private fldCheckboxField DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP;
		private fldFrame _frameAutoDistanceSpeedReporting;
		private fldTextField DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME;
		private fldCheckboxField DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX;
		private fldTextField DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL;
		private fldCheckboxField DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION;
		private fldTextField DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD;
		private fldGridField AutoDistanceSpeedThresholds;
		private fldTextField DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD;
		private fldTextField DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD;
		private fldPageNavigator _reportTriggersNavigator;
		private fldFrame _frameGlobal;
		private fldCheckboxField FldCheckboxField2;
		private fldTextField DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL;
		private fldCheckboxField DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST;
		private fldCheckboxField DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK;

#region "Windows Form Designer generated code "
		public usrctlLocationReportTriggers() : base()
		{
			InitializeComponent();

			// HACK: XNET-9912. This code assumes DMR location services code is in use
			if (!XpaCore.CommonGlobals.IsApcoProgTier(modProjectGlobals.TransformerInterface.TierName))
			{
				_frameBasic.Controls.Remove(DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR);
				_frameBasic.Controls.Remove(DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK);
				_frameBasic.Controls.Remove(DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST);
				DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.Location = DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR.Location;
			}
		}

		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing)
				{
					if ((components != null))
					{
						components.Dispose();
					}
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.
		//Do not modify it using the code editor.
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlLocationReportTriggers));
			this._frameAutoReporting = new UI.fldFrame();
			this.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD = new UI.fldTextField();
			this.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD = new UI.fldTextField();
			this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION = new UI.fldCheckboxField();
			this.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL = new UI.fldTextField();
			this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX = new UI.fldCheckboxField();
			this.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME = new UI.fldTextField();
			this._frameBasic = new UI.fldFrame();
			this.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL = new UI.fldTextField();
			this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT = new UI.fldCheckboxField();
			this.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR = new UI.fldComboField();
			this._frameAutoStateReporting = new UI.fldFrame();
			this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST = new UI.fldCheckboxField();
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE = new UI.fldCheckboxField();
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP = new UI.fldCheckboxField();
			this._frameAutoDistanceSpeedReporting = new UI.fldFrame();
			this.AutoDistanceSpeedThresholds = new UI.fldGridField();
			this.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD = new UI.fldTextField();
			this._reportTriggersNavigator = new UI.fldPageNavigator();
			this._frameGlobal = new UI.fldFrame();
			this.FldCheckboxField2 = new UI.fldCheckboxField();
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK = new UI.fldCheckboxField();
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST = new UI.fldCheckboxField();
			this._frameAutoReporting.SuspendLayout();
			this._frameBasic.SuspendLayout();
			this._frameAutoStateReporting.SuspendLayout();
			this._frameAutoDistanceSpeedReporting.SuspendLayout();
			this._frameGlobal.SuspendLayout();
			this.SuspendLayout();
			//
			//_frameAutoReporting
			//
			resources.ApplyResources(this._frameAutoReporting, "_frameAutoReporting");
			this._frameAutoReporting.Controls.Add(this.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD);
			this._frameAutoReporting.Controls.Add(this.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD);
			this._frameAutoReporting.Controls.Add(this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION);
			this._frameAutoReporting.Controls.Add(this.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL);
			this._frameAutoReporting.Controls.Add(this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX);
			this._frameAutoReporting.Controls.Add(this.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME);
			this._frameAutoReporting.Name = "_frameAutoReporting";
			this._frameAutoReporting.TabStop = false;
			//
			//DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD
			//
			this.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD.Caption = "DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD, "DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD");
			this.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD.ID = "DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD";
			this.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD.Name = "DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD";
			this.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD.ReadOnly = false;
			//
			//DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD
			//
			this.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD.Caption = "DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD, "DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD");
			this.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD.ID = "DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD";
			this.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD.Name = "DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD";
			this.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD.ReadOnly = false;
			//
			//DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION
			//
			this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.AllowDrop = true;
			this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.Caption = "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION, "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION");
			this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.ID = "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION";
			this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.Name = "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION";
			this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.Value = 0;
			//
			//DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL
			//
			this.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.Caption = "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL, "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL");
			this.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.ID = "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL";
			this.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.Name = "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL";
			this.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.ReadOnly = false;
			//
			//DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX
			//
			this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX.AllowDrop = true;
			this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX.Caption = "DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX";
			resources.ApplyResources(this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX, "DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX");
			this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX.ID = "DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX";
			this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX.Name = "DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX";
			this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX.NavigatorStream = 1;
			this.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX.Value = 0;
			//
			//DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME
			//
			this.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.Caption = "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME, "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME");
			this.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.ID = "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME";
			this.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.Name = "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME";
			this.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.ReadOnly = false;
			//
			//_frameBasic
			//
			this._frameBasic.Controls.Add(this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST);
			this._frameBasic.Controls.Add(this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK);
			this._frameBasic.Controls.Add(this.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL);
			this._frameBasic.Controls.Add(this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT);
			this._frameBasic.Controls.Add(this.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR);
			resources.ApplyResources(this._frameBasic, "_frameBasic");
			this._frameBasic.Name = "_frameBasic";
			this._frameBasic.TabStop = false;
			//
			//DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL
			//
			this.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.Caption = "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL";
			resources.ApplyResources(this.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL, "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL");
			this.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.ID = "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL";
			this.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.Name = "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL";
			this.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.NavigatorStream = 1;
			this.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.ReadOnly = false;
			//
			//DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT
			//
			this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.AllowDrop = true;
			this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.Caption = "DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT";
			resources.ApplyResources(this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT, "DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT");
			this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.ID = "DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT";
			this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.Name = "DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT";
			this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.NavigatorStream = 1;
			this.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.Value = 0;
			//
			//DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR
			//
			this.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR.AllowDrop = true;
			this.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR.Caption = "DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR";
			resources.ApplyResources(this.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR, "DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR");
			this.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR.ID = "DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR";
			this.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR.Name = "DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR";
			this.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR.NavigatorStream = 1;
			//
			//_frameAutoStateReporting
			//
			this._frameAutoStateReporting.Controls.Add(this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST);
			this._frameAutoStateReporting.Controls.Add(this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE);
			this._frameAutoStateReporting.Controls.Add(this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP);
			resources.ApplyResources(this._frameAutoStateReporting, "_frameAutoStateReporting");
			this._frameAutoStateReporting.Name = "_frameAutoStateReporting";
			this._frameAutoStateReporting.TabStop = false;
			//
			//DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST
			//
			this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST.AllowDrop = true;
			this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST.Caption = "DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST, "DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST");
			this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST.ID = "DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST";
			this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST.LabelWidthFactor = 0.75;
			this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST.Name = "DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST";
			this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST.Value = 0;
			//
			//DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE
			//
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE.AllowDrop = true;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE.Caption = "DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE, "DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE");
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE.ID = "DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE";
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE.LabelWidthFactor = 0.75;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE.Name = "DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE";
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE.Value = 0;
			//
			//DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP
			//
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP.AllowDrop = true;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP.Caption = "DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP, "DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP");
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP.ID = "DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP";
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP.LabelWidthFactor = 0.75;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP.Name = "DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP";
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP.Value = 0;
			//
			//_frameAutoDistanceSpeedReporting
			//
			resources.ApplyResources(this._frameAutoDistanceSpeedReporting, "_frameAutoDistanceSpeedReporting");
			this._frameAutoDistanceSpeedReporting.Controls.Add(this.AutoDistanceSpeedThresholds);
			this._frameAutoDistanceSpeedReporting.Controls.Add(this.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD);
			this._frameAutoDistanceSpeedReporting.Name = "_frameAutoDistanceSpeedReporting";
			this._frameAutoDistanceSpeedReporting.TabStop = false;
			//
			//AutoDistanceSpeedThresholds
			//
			this.AutoDistanceSpeedThresholds.AllowUserToDeleteRows = true;
			resources.ApplyResources(this.AutoDistanceSpeedThresholds, "AutoDistanceSpeedThresholds");
			this.AutoDistanceSpeedThresholds.BackColor = System.Drawing.SystemColors.Control;
			this.AutoDistanceSpeedThresholds.ButtonAdd = true;
			this.AutoDistanceSpeedThresholds.ButtonDelete = true;
			this.AutoDistanceSpeedThresholds.ButtonRepeat = false;
			this.AutoDistanceSpeedThresholds.Fields = "|DSDBM_GPS_SPEED_THRESHOLD|1600   |Text|0|-1\r\n|DSDBM_GPS_DISTANCE_THRESHOLD|0   " + "|Text|0|-1";
			this.AutoDistanceSpeedThresholds.ID = "AutoDistanceSpeedThresholds";
			this.AutoDistanceSpeedThresholds.Name = "AutoDistanceSpeedThresholds";
			//
			//DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD
			//
			this.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD.Caption = "DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD, "DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD");
			this.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD.ID = "DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD";
			this.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD.LabelWidthFactor = 0.75;
			this.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD.Name = "DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD";
			this.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD.ReadOnly = false;
			//
			//_reportTriggersNavigator
			//
			resources.ApplyResources(this._reportTriggersNavigator, "_reportTriggersNavigator");
			this._reportTriggersNavigator.BackColor = System.Drawing.SystemColors.Control;
			this._reportTriggersNavigator.ButtonAdd = true;
			this._reportTriggersNavigator.ButtonDelete = true;
			this._reportTriggersNavigator.ButtonRepeat = false;
			this._reportTriggersNavigator.Cursor = System.Windows.Forms.Cursors.Default;
			this._reportTriggersNavigator.GridID = "ReportTriggers";
			this._reportTriggersNavigator.GuideUIID = "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL";
			this._reportTriggersNavigator.Name = "_reportTriggersNavigator";
			this._reportTriggersNavigator.NavigatorStream = 1;
			this._reportTriggersNavigator.PositionStorageUIID = "DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD";
			//
			//_frameGlobal
			//
			this._frameGlobal.Controls.Add(this.FldCheckboxField2);
			resources.ApplyResources(this._frameGlobal, "_frameGlobal");
			this._frameGlobal.Name = "_frameGlobal";
			this._frameGlobal.TabStop = false;
			//
			//FldCheckboxField2
			//
			this.FldCheckboxField2.AllowDrop = true;
			this.FldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
			this.FldCheckboxField2.Caption = "GPSEnabled";
			resources.ApplyResources(this.FldCheckboxField2, "FldCheckboxField2");
			this.FldCheckboxField2.ID = "GPSEnabled";
			this.FldCheckboxField2.LabelWidthFactor = 0.53;
			this.FldCheckboxField2.Name = "FldCheckboxField2";
			this.FldCheckboxField2.NavigatorStream = 0;
			this.FldCheckboxField2.Value = 0;
			//
			//DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK
			//
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK.AllowDrop = true;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK.Caption = "DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK, "DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK");
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK.ID = "DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK";
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK.Name = "DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK";
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK.Value = 0;
			//
			//DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST
			//
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST.AllowDrop = true;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST.Caption = "DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST";
			resources.ApplyResources(this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST, "DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST");
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST.ID = "DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST";
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST.LabelWidthFactor = 0.53;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST.Name = "DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST";
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST.NavigatorStream = 1;
			this.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST.Value = 0;
			//
			//usrctlLocationReportTriggers
			//
			this.Controls.Add(this._frameGlobal);
			this.Controls.Add(this._reportTriggersNavigator);
			this.Controls.Add(this._frameAutoDistanceSpeedReporting);
			this.Controls.Add(this._frameAutoStateReporting);
			this.Controls.Add(this._frameAutoReporting);
			this.Controls.Add(this._frameBasic);
			this.Name = "usrctlLocationReportTriggers";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this._frameBasic, 0);
			this.Controls.SetChildIndex(this._frameAutoReporting, 0);
			this.Controls.SetChildIndex(this._frameAutoStateReporting, 0);
			this.Controls.SetChildIndex(this._frameAutoDistanceSpeedReporting, 0);
			this.Controls.SetChildIndex(this._reportTriggersNavigator, 0);
			this.Controls.SetChildIndex(this._frameGlobal, 0);
			this._frameAutoReporting.ResumeLayout(false);
			this._frameBasic.ResumeLayout(false);
			this._frameAutoStateReporting.ResumeLayout(false);
			this._frameAutoDistanceSpeedReporting.ResumeLayout(false);
			this._frameGlobal.ResumeLayout(false);
			this.ResumeLayout(false);

		}
#endregion
	}
}
