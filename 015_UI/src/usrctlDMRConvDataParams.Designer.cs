namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	class usrctlDMRConvDataParams : UI.XPAUserControlBase
	{
		
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlDMRConvDataParams()
		{
			InitializeComponent();
		}
		
		//Form overrides dispose to clean up the component list.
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDMRConvDataParams));
			this.TabControl = new System.Windows.Forms.TabControl();
			this.TabPage0 = new System.Windows.Forms.TabPage();
			this.Data = new fldFrame();
			this.DSDBM_DATA_UART_WRITE_DELAY = new fldTextField();
			this.chkDataIgnoreEsc = new fldCheckboxField();
			this.DataOptionsEnabled = new fldCheckboxField();
			this.fldFrame1 = new fldFrame();
			this.DataPowerupState = new fldComboField();
			this.fldFrame3 = new fldFrame();
			this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED = new fldCheckboxField();
			this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED = new fldCheckboxField();
			this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED = new fldCheckboxField();
			this.CCDISDMOutputEnabled = new fldCheckboxField();
			this.CCDISelcallOutputEnabled = new fldCheckboxField();
			this.CCDIProgressMessageEnabled = new fldCheckboxField();
			this.TabPage1 = new System.Windows.Forms.TabPage();
			this.CCDIOptions = new fldFrame();
			this.DSDBM_DATA_FFSK_BAUD_RATE = new fldComboField();
			this.MuteOnFFSKReceiving = new fldCheckboxField();
			this.DataLeadInDelay = new fldTextField();
			this.DataIgnoreSubAud = new fldCheckboxField();
			this.DataLeadOutDelay = new fldTextField();
			this.TabPage2 = new System.Windows.Forms.TabPage();
			this.fldFrame2 = new fldFrame();
			this.GPSSDMCompatibility = new fldComboField();
			this.DataIdentity = new fldTextField();
			this.DataSDMOptionsEnabled = new fldCheckboxField();
			this.SDMOptions = new fldFrame();
			this.TextSDMIndicator = new fldCheckboxField();
			this.DataSDMWaitForAck = new fldTextField();
			this.TextSDMAutoAckReception = new fldCheckboxField();
			this.DataSDMAutoAckDelay = new fldTextField();
			this.SDMEncodeCallerIDEnabled = new fldCheckboxField();
			this.TextSDMAutoAckTransmission = new fldCheckboxField();
			this.TabPage3 = new System.Windows.Forms.TabPage();
			this.fraTransportOptions = new fldFrame();
			this.txtGPSSDMLeadInDelay = new fldTextField();
			this.GPSPollResponseDelayTime = new fldTextField();
			this.fraAlarmMode = new fldFrame();
			this.txtCalloutInterval = new fldTextField();
			this.txtGPSMaxNumberCallouts = new fldTextField();
			this.fraChannels = new fldFrame();
			this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR = new fldIdTrackerFieldLegacy();
			this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID = new fldIdTrackerFieldLegacy();
			this.GPSPollResponseChannelType = new fldComboField();
			this.fraGeneral = new fldFrame();
			this.GPSEnabled = new fldCheckboxField();
			this.txtGPSAVLDespatcherAddress = new fldTextField();
			this.TabControl.SuspendLayout();
			this.TabPage0.SuspendLayout();
			this.Data.SuspendLayout();
			this.fldFrame1.SuspendLayout();
			this.fldFrame3.SuspendLayout();
			this.TabPage1.SuspendLayout();
			this.CCDIOptions.SuspendLayout();
			this.TabPage2.SuspendLayout();
			this.fldFrame2.SuspendLayout();
			this.SDMOptions.SuspendLayout();
			this.TabPage3.SuspendLayout();
			this.fraTransportOptions.SuspendLayout();
			this.fraAlarmMode.SuspendLayout();
			this.fraChannels.SuspendLayout();
			this.fraGeneral.SuspendLayout();
			this.SuspendLayout();
			// 
			// TabControl
			// 
			resources.ApplyResources(this.TabControl, "TabControl");
			this.TabControl.Controls.Add(this.TabPage0);
			this.TabControl.Controls.Add(this.TabPage1);
			this.TabControl.Controls.Add(this.TabPage2);
			this.TabControl.Controls.Add(this.TabPage3);
			this.TabControl.Multiline = true;
			this.TabControl.Name = "TabControl";
			this.TabControl.SelectedIndex = 0;
			this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
			// 
			// TabPage0
			// 
			this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage0.Controls.Add(this.Data);
			this.TabPage0.Controls.Add(this.fldFrame1);
			this.TabPage0.Controls.Add(this.fldFrame3);
			resources.ApplyResources(this.TabPage0, "TabPage0");
			this.TabPage0.Name = "TabPage0";
			// 
			// Data
			// 
			this.Data.Controls.Add(this.DSDBM_DATA_UART_WRITE_DELAY);
			this.Data.Controls.Add(this.chkDataIgnoreEsc);
			this.Data.Controls.Add(this.DataOptionsEnabled);
			resources.ApplyResources(this.Data, "Data");
			this.Data.Name = "Data";
			this.Data.TabStop = false;
			// 
			// DSDBM_DATA_UART_WRITE_DELAY
			// 
			this.DSDBM_DATA_UART_WRITE_DELAY.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_UART_WRITE_DELAY.Caption = "DSDBM_DATA_UART_WRITE_DELAY";
			resources.ApplyResources(this.DSDBM_DATA_UART_WRITE_DELAY, "DSDBM_DATA_UART_WRITE_DELAY");
			this.DSDBM_DATA_UART_WRITE_DELAY.ID = "DSDBM_DATA_UART_WRITE_DELAY";
			this.DSDBM_DATA_UART_WRITE_DELAY.LabelWidthFactor = 0.7;
			this.DSDBM_DATA_UART_WRITE_DELAY.Name = "DSDBM_DATA_UART_WRITE_DELAY";
			this.DSDBM_DATA_UART_WRITE_DELAY.NavigatorStream = 0;
			this.DSDBM_DATA_UART_WRITE_DELAY.ReadOnly = false;
			// 
			// chkDataIgnoreEsc
			// 
			this.chkDataIgnoreEsc.AllowDrop = true;
			this.chkDataIgnoreEsc.BackColor = System.Drawing.SystemColors.Control;
			this.chkDataIgnoreEsc.Caption = "DataIgnoreEsc";
			resources.ApplyResources(this.chkDataIgnoreEsc, "chkDataIgnoreEsc");
			this.chkDataIgnoreEsc.ID = "DataIgnoreEsc";
			this.chkDataIgnoreEsc.LabelWidthFactor = 0.7;
			this.chkDataIgnoreEsc.Name = "chkDataIgnoreEsc";
			this.chkDataIgnoreEsc.NavigatorStream = 0;
			this.chkDataIgnoreEsc.Value = System.Convert.ToInt16(0);
			// 
			// DataOptionsEnabled
			// 
			this.DataOptionsEnabled.AllowDrop = true;
			this.DataOptionsEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.DataOptionsEnabled.Caption = "DataOptionsEnabled";
			resources.ApplyResources(this.DataOptionsEnabled, "DataOptionsEnabled");
			this.DataOptionsEnabled.ID = "DataOptionsEnabled";
			this.DataOptionsEnabled.LabelWidthFactor = 0.7;
			this.DataOptionsEnabled.Name = "DataOptionsEnabled";
			this.DataOptionsEnabled.NavigatorStream = 0;
			this.DataOptionsEnabled.Value = System.Convert.ToInt16(0);
			// 
			// fldFrame1
			// 
			this.fldFrame1.Controls.Add(this.DataPowerupState);
			resources.ApplyResources(this.fldFrame1, "fldFrame1");
			this.fldFrame1.Name = "fldFrame1";
			this.fldFrame1.TabStop = false;
			// 
			// DataPowerupState
			// 
			this.DataPowerupState.AllowDrop = true;
			this.DataPowerupState.BackColor = System.Drawing.SystemColors.Control;
			this.DataPowerupState.Caption = "DataPowerupState";
			resources.ApplyResources(this.DataPowerupState, "DataPowerupState");
			this.DataPowerupState.ID = "DataPowerupState";
			this.DataPowerupState.LabelWidthFactor = 0.55;
			this.DataPowerupState.Name = "DataPowerupState";
			this.DataPowerupState.NavigatorStream = 0;
			// 
			// fldFrame3
			// 
			this.fldFrame3.Controls.Add(this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED);
			this.fldFrame3.Controls.Add(this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED);
			this.fldFrame3.Controls.Add(this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED);
			this.fldFrame3.Controls.Add(this.CCDISDMOutputEnabled);
			this.fldFrame3.Controls.Add(this.CCDISelcallOutputEnabled);
			this.fldFrame3.Controls.Add(this.CCDIProgressMessageEnabled);
			resources.ApplyResources(this.fldFrame3, "fldFrame3");
			this.fldFrame3.Name = "fldFrame3";
			this.fldFrame3.TabStop = false;
			// 
			// DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED
			// 
			this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED.AllowDrop = true;
			this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED.Caption = "DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED";
			resources.ApplyResources(this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED, "DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED");
			this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED.ID = "DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED";
			this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED.LabelWidthFactor = 0.7;
			this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED.Name = "DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED";
			this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED.NavigatorStream = 0;
			this.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED.Value = System.Convert.ToInt16(0);
			// 
			// DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED
			// 
			this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED.AllowDrop = true;
			this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED.Caption = "DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED";
			resources.ApplyResources(this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED, "DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED");
			this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED.ID = "DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED";
			this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED.LabelWidthFactor = 0.7;
			this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED.Name = "DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED";
			this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED.NavigatorStream = 0;
			this.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED.Value = System.Convert.ToInt16(0);
			// 
			// DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED
			// 
			this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED.AllowDrop = true;
			this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED.Caption = "DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED";
			resources.ApplyResources(this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED, "DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED");
			this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED.ID = "DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED";
			this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED.LabelWidthFactor = 0.7;
			this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED.Name = "DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED";
			this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED.NavigatorStream = 0;
			this.DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED.Value = System.Convert.ToInt16(0);
			// 
			// CCDISDMOutputEnabled
			// 
			this.CCDISDMOutputEnabled.AllowDrop = true;
			this.CCDISDMOutputEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.CCDISDMOutputEnabled.Caption = "CCDISDMOutputEnabled";
			resources.ApplyResources(this.CCDISDMOutputEnabled, "CCDISDMOutputEnabled");
			this.CCDISDMOutputEnabled.ID = "CCDISDMOutputEnabled";
			this.CCDISDMOutputEnabled.LabelWidthFactor = 0.7;
			this.CCDISDMOutputEnabled.Name = "CCDISDMOutputEnabled";
			this.CCDISDMOutputEnabled.NavigatorStream = 0;
			this.CCDISDMOutputEnabled.Value = System.Convert.ToInt16(0);
			// 
			// CCDISelcallOutputEnabled
			// 
			this.CCDISelcallOutputEnabled.AllowDrop = true;
			this.CCDISelcallOutputEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.CCDISelcallOutputEnabled.Caption = "CCDISelcallOutputEnabled";
			resources.ApplyResources(this.CCDISelcallOutputEnabled, "CCDISelcallOutputEnabled");
			this.CCDISelcallOutputEnabled.ID = "CCDISelcallOutputEnabled";
			this.CCDISelcallOutputEnabled.LabelWidthFactor = 0.7;
			this.CCDISelcallOutputEnabled.Name = "CCDISelcallOutputEnabled";
			this.CCDISelcallOutputEnabled.NavigatorStream = 0;
			this.CCDISelcallOutputEnabled.Value = System.Convert.ToInt16(0);
			// 
			// CCDIProgressMessageEnabled
			// 
			this.CCDIProgressMessageEnabled.AllowDrop = true;
			this.CCDIProgressMessageEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.CCDIProgressMessageEnabled.Caption = "CCDIProgressMessageEnabled";
			resources.ApplyResources(this.CCDIProgressMessageEnabled, "CCDIProgressMessageEnabled");
			this.CCDIProgressMessageEnabled.ID = "CCDIProgressMessageEnabled";
			this.CCDIProgressMessageEnabled.LabelWidthFactor = 0.7;
			this.CCDIProgressMessageEnabled.Name = "CCDIProgressMessageEnabled";
			this.CCDIProgressMessageEnabled.NavigatorStream = 0;
			this.CCDIProgressMessageEnabled.Value = System.Convert.ToInt16(0);
			// 
			// TabPage1
			// 
			this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage1.Controls.Add(this.CCDIOptions);
			resources.ApplyResources(this.TabPage1, "TabPage1");
			this.TabPage1.Name = "TabPage1";
			// 
			// CCDIOptions
			// 
			this.CCDIOptions.Controls.Add(this.DSDBM_DATA_FFSK_BAUD_RATE);
			this.CCDIOptions.Controls.Add(this.MuteOnFFSKReceiving);
			this.CCDIOptions.Controls.Add(this.DataLeadInDelay);
			this.CCDIOptions.Controls.Add(this.DataIgnoreSubAud);
			this.CCDIOptions.Controls.Add(this.DataLeadOutDelay);
			resources.ApplyResources(this.CCDIOptions, "CCDIOptions");
			this.CCDIOptions.Name = "CCDIOptions";
			this.CCDIOptions.TabStop = false;
			// 
			// DSDBM_DATA_FFSK_BAUD_RATE
			// 
			this.DSDBM_DATA_FFSK_BAUD_RATE.AllowDrop = true;
			this.DSDBM_DATA_FFSK_BAUD_RATE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_FFSK_BAUD_RATE.Caption = "DSDBM_DATA_FFSK_BAUD_RATE";
			resources.ApplyResources(this.DSDBM_DATA_FFSK_BAUD_RATE, "DSDBM_DATA_FFSK_BAUD_RATE");
			this.DSDBM_DATA_FFSK_BAUD_RATE.ID = "DSDBM_DATA_FFSK_BAUD_RATE";
			this.DSDBM_DATA_FFSK_BAUD_RATE.LabelWidthFactor = 0.7;
			this.DSDBM_DATA_FFSK_BAUD_RATE.Name = "DSDBM_DATA_FFSK_BAUD_RATE";
			this.DSDBM_DATA_FFSK_BAUD_RATE.NavigatorStream = 0;
			// 
			// MuteOnFFSKReceiving
			// 
			this.MuteOnFFSKReceiving.AllowDrop = true;
			this.MuteOnFFSKReceiving.BackColor = System.Drawing.SystemColors.Control;
			this.MuteOnFFSKReceiving.Caption = "MuteOnFFSKReceiving";
			resources.ApplyResources(this.MuteOnFFSKReceiving, "MuteOnFFSKReceiving");
			this.MuteOnFFSKReceiving.ID = "MuteOnFFSKReceiving";
			this.MuteOnFFSKReceiving.LabelWidthFactor = 0.7;
			this.MuteOnFFSKReceiving.Name = "MuteOnFFSKReceiving";
			this.MuteOnFFSKReceiving.NavigatorStream = 0;
			this.MuteOnFFSKReceiving.Value = System.Convert.ToInt16(0);
			// 
			// DataLeadInDelay
			// 
			this.DataLeadInDelay.BackColor = System.Drawing.SystemColors.Control;
			this.DataLeadInDelay.Caption = "DataLeadInDelay";
			resources.ApplyResources(this.DataLeadInDelay, "DataLeadInDelay");
			this.DataLeadInDelay.ID = "DataLeadInDelay";
			this.DataLeadInDelay.LabelWidthFactor = 0.7;
			this.DataLeadInDelay.Name = "DataLeadInDelay";
			this.DataLeadInDelay.NavigatorStream = 0;
			this.DataLeadInDelay.ReadOnly = false;
			// 
			// DataIgnoreSubAud
			// 
			this.DataIgnoreSubAud.AllowDrop = true;
			this.DataIgnoreSubAud.BackColor = System.Drawing.SystemColors.Control;
			this.DataIgnoreSubAud.Caption = "DataIgnoreSubAud";
			resources.ApplyResources(this.DataIgnoreSubAud, "DataIgnoreSubAud");
			this.DataIgnoreSubAud.ID = "DataIgnoreSubAud";
			this.DataIgnoreSubAud.LabelWidthFactor = 0.7;
			this.DataIgnoreSubAud.Name = "DataIgnoreSubAud";
			this.DataIgnoreSubAud.NavigatorStream = 0;
			this.DataIgnoreSubAud.Value = System.Convert.ToInt16(0);
			// 
			// DataLeadOutDelay
			// 
			this.DataLeadOutDelay.BackColor = System.Drawing.SystemColors.Control;
			this.DataLeadOutDelay.Caption = "DataLeadOutDelay";
			resources.ApplyResources(this.DataLeadOutDelay, "DataLeadOutDelay");
			this.DataLeadOutDelay.ID = "DataLeadOutDelay";
			this.DataLeadOutDelay.LabelWidthFactor = 0.7;
			this.DataLeadOutDelay.Name = "DataLeadOutDelay";
			this.DataLeadOutDelay.NavigatorStream = 0;
			this.DataLeadOutDelay.ReadOnly = false;
			// 
			// TabPage2
			// 
			this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage2.Controls.Add(this.fldFrame2);
			this.TabPage2.Controls.Add(this.SDMOptions);
			resources.ApplyResources(this.TabPage2, "TabPage2");
			this.TabPage2.Name = "TabPage2";
			// 
			// fldFrame2
			// 
			this.fldFrame2.Controls.Add(this.GPSSDMCompatibility);
			this.fldFrame2.Controls.Add(this.DataIdentity);
			this.fldFrame2.Controls.Add(this.DataSDMOptionsEnabled);
			resources.ApplyResources(this.fldFrame2, "fldFrame2");
			this.fldFrame2.Name = "fldFrame2";
			this.fldFrame2.TabStop = false;
			// 
			// GPSSDMCompatibility
			// 
			this.GPSSDMCompatibility.AllowDrop = true;
			this.GPSSDMCompatibility.BackColor = System.Drawing.SystemColors.Control;
			this.GPSSDMCompatibility.Caption = "GPSSDMCompatibility";
			resources.ApplyResources(this.GPSSDMCompatibility, "GPSSDMCompatibility");
			this.GPSSDMCompatibility.ID = "GPSSDMCompatibility";
			this.GPSSDMCompatibility.LabelWidthFactor = 0.65;
			this.GPSSDMCompatibility.Name = "GPSSDMCompatibility";
			this.GPSSDMCompatibility.NavigatorStream = 0;
			// 
			// DataIdentity
			// 
			this.DataIdentity.BackColor = System.Drawing.SystemColors.Control;
			this.DataIdentity.Caption = "DataIdentity";
			resources.ApplyResources(this.DataIdentity, "DataIdentity");
			this.DataIdentity.ID = "DataIdentity";
			this.DataIdentity.LabelWidthFactor = 0.65;
			this.DataIdentity.Name = "DataIdentity";
			this.DataIdentity.NavigatorStream = 0;
			this.DataIdentity.ReadOnly = false;
			// 
			// DataSDMOptionsEnabled
			// 
			this.DataSDMOptionsEnabled.AllowDrop = true;
			this.DataSDMOptionsEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.DataSDMOptionsEnabled.Caption = "DataSDMOptionsEnabled";
			resources.ApplyResources(this.DataSDMOptionsEnabled, "DataSDMOptionsEnabled");
			this.DataSDMOptionsEnabled.ID = "DataSDMOptionsEnabled";
			this.DataSDMOptionsEnabled.LabelWidthFactor = 0.65;
			this.DataSDMOptionsEnabled.Name = "DataSDMOptionsEnabled";
			this.DataSDMOptionsEnabled.NavigatorStream = 0;
			this.DataSDMOptionsEnabled.Value = System.Convert.ToInt16(0);
			// 
			// SDMOptions
			// 
			this.SDMOptions.Controls.Add(this.TextSDMIndicator);
			this.SDMOptions.Controls.Add(this.DataSDMWaitForAck);
			this.SDMOptions.Controls.Add(this.TextSDMAutoAckReception);
			this.SDMOptions.Controls.Add(this.DataSDMAutoAckDelay);
			this.SDMOptions.Controls.Add(this.SDMEncodeCallerIDEnabled);
			this.SDMOptions.Controls.Add(this.TextSDMAutoAckTransmission);
			resources.ApplyResources(this.SDMOptions, "SDMOptions");
			this.SDMOptions.Name = "SDMOptions";
			this.SDMOptions.TabStop = false;
			// 
			// TextSDMIndicator
			// 
			this.TextSDMIndicator.AllowDrop = true;
			this.TextSDMIndicator.BackColor = System.Drawing.SystemColors.Control;
			this.TextSDMIndicator.Caption = "TextSDMIndicator";
			resources.ApplyResources(this.TextSDMIndicator, "TextSDMIndicator");
			this.TextSDMIndicator.ID = "TextSDMIndicator";
			this.TextSDMIndicator.LabelWidthFactor = 0.65;
			this.TextSDMIndicator.Name = "TextSDMIndicator";
			this.TextSDMIndicator.NavigatorStream = 0;
			this.TextSDMIndicator.Value = System.Convert.ToInt16(0);
			// 
			// DataSDMWaitForAck
			// 
			this.DataSDMWaitForAck.BackColor = System.Drawing.SystemColors.Control;
			this.DataSDMWaitForAck.Caption = "DataSDMWaitForAck";
			resources.ApplyResources(this.DataSDMWaitForAck, "DataSDMWaitForAck");
			this.DataSDMWaitForAck.ID = "DataSDMWaitForAck";
			this.DataSDMWaitForAck.LabelWidthFactor = 0.65;
			this.DataSDMWaitForAck.Name = "DataSDMWaitForAck";
			this.DataSDMWaitForAck.NavigatorStream = 0;
			this.DataSDMWaitForAck.ReadOnly = false;
			// 
			// TextSDMAutoAckReception
			// 
			this.TextSDMAutoAckReception.AllowDrop = true;
			this.TextSDMAutoAckReception.BackColor = System.Drawing.SystemColors.Control;
			this.TextSDMAutoAckReception.Caption = "TextSDMAutoAckReception";
			resources.ApplyResources(this.TextSDMAutoAckReception, "TextSDMAutoAckReception");
			this.TextSDMAutoAckReception.ID = "TextSDMAutoAckReception";
			this.TextSDMAutoAckReception.LabelWidthFactor = 0.65;
			this.TextSDMAutoAckReception.Name = "TextSDMAutoAckReception";
			this.TextSDMAutoAckReception.NavigatorStream = 0;
			this.TextSDMAutoAckReception.Value = System.Convert.ToInt16(0);
			// 
			// DataSDMAutoAckDelay
			// 
			this.DataSDMAutoAckDelay.BackColor = System.Drawing.SystemColors.Control;
			this.DataSDMAutoAckDelay.Caption = "DataSDMAutoAckDelay";
			resources.ApplyResources(this.DataSDMAutoAckDelay, "DataSDMAutoAckDelay");
			this.DataSDMAutoAckDelay.ID = "DataSDMAutoAckDelay";
			this.DataSDMAutoAckDelay.LabelWidthFactor = 0.65;
			this.DataSDMAutoAckDelay.Name = "DataSDMAutoAckDelay";
			this.DataSDMAutoAckDelay.NavigatorStream = 0;
			this.DataSDMAutoAckDelay.ReadOnly = false;
			// 
			// SDMEncodeCallerIDEnabled
			// 
			this.SDMEncodeCallerIDEnabled.AllowDrop = true;
			this.SDMEncodeCallerIDEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.SDMEncodeCallerIDEnabled.Caption = "SDMEncodeCallerIDEnabled";
			resources.ApplyResources(this.SDMEncodeCallerIDEnabled, "SDMEncodeCallerIDEnabled");
			this.SDMEncodeCallerIDEnabled.ID = "SDMEncodeCallerIDEnabled";
			this.SDMEncodeCallerIDEnabled.LabelWidthFactor = 0.65;
			this.SDMEncodeCallerIDEnabled.Name = "SDMEncodeCallerIDEnabled";
			this.SDMEncodeCallerIDEnabled.NavigatorStream = 0;
			this.SDMEncodeCallerIDEnabled.Value = System.Convert.ToInt16(0);
			// 
			// TextSDMAutoAckTransmission
			// 
			this.TextSDMAutoAckTransmission.AllowDrop = true;
			this.TextSDMAutoAckTransmission.BackColor = System.Drawing.SystemColors.Control;
			this.TextSDMAutoAckTransmission.Caption = "TextSDMAutoAckTransmission";
			resources.ApplyResources(this.TextSDMAutoAckTransmission, "TextSDMAutoAckTransmission");
			this.TextSDMAutoAckTransmission.ID = "TextSDMAutoAckTransmission";
			this.TextSDMAutoAckTransmission.LabelWidthFactor = 0.65;
			this.TextSDMAutoAckTransmission.Name = "TextSDMAutoAckTransmission";
			this.TextSDMAutoAckTransmission.NavigatorStream = 0;
			this.TextSDMAutoAckTransmission.Value = System.Convert.ToInt16(0);
			// 
			// TabPage3
			// 
			this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage3.Controls.Add(this.fraTransportOptions);
			this.TabPage3.Controls.Add(this.fraAlarmMode);
			this.TabPage3.Controls.Add(this.fraChannels);
			this.TabPage3.Controls.Add(this.fraGeneral);
			resources.ApplyResources(this.TabPage3, "TabPage3");
			this.TabPage3.Name = "TabPage3";
			// 
			// fraTransportOptions
			// 
			this.fraTransportOptions.Controls.Add(this.txtGPSSDMLeadInDelay);
			this.fraTransportOptions.Controls.Add(this.GPSPollResponseDelayTime);
			resources.ApplyResources(this.fraTransportOptions, "fraTransportOptions");
			this.fraTransportOptions.Name = "fraTransportOptions";
			this.fraTransportOptions.TabStop = false;
			// 
			// txtGPSSDMLeadInDelay
			// 
			this.txtGPSSDMLeadInDelay.BackColor = System.Drawing.SystemColors.Control;
			this.txtGPSSDMLeadInDelay.Caption = "GPSSDMLeadInDelay";
			resources.ApplyResources(this.txtGPSSDMLeadInDelay, "txtGPSSDMLeadInDelay");
			this.txtGPSSDMLeadInDelay.ID = "GPSSDMLeadInDelay";
			this.txtGPSSDMLeadInDelay.LabelWidthFactor = 0.5;
			this.txtGPSSDMLeadInDelay.Name = "txtGPSSDMLeadInDelay";
			this.txtGPSSDMLeadInDelay.NavigatorStream = 0;
			this.txtGPSSDMLeadInDelay.ReadOnly = false;
			// 
			// GPSPollResponseDelayTime
			// 
			this.GPSPollResponseDelayTime.BackColor = System.Drawing.SystemColors.Control;
			this.GPSPollResponseDelayTime.Caption = "GPSPollResponseDelayTime";
			resources.ApplyResources(this.GPSPollResponseDelayTime, "GPSPollResponseDelayTime");
			this.GPSPollResponseDelayTime.ID = "GPSPollResponseDelayTime";
			this.GPSPollResponseDelayTime.LabelWidthFactor = 0.5;
			this.GPSPollResponseDelayTime.Name = "GPSPollResponseDelayTime";
			this.GPSPollResponseDelayTime.NavigatorStream = 0;
			this.GPSPollResponseDelayTime.ReadOnly = false;
			// 
			// fraAlarmMode
			// 
			this.fraAlarmMode.Controls.Add(this.txtCalloutInterval);
			this.fraAlarmMode.Controls.Add(this.txtGPSMaxNumberCallouts);
			resources.ApplyResources(this.fraAlarmMode, "fraAlarmMode");
			this.fraAlarmMode.Name = "fraAlarmMode";
			this.fraAlarmMode.TabStop = false;
			// 
			// txtCalloutInterval
			// 
			this.txtCalloutInterval.BackColor = System.Drawing.SystemColors.Control;
			this.txtCalloutInterval.Caption = "GPSAlarmCalloutInterval";
			resources.ApplyResources(this.txtCalloutInterval, "txtCalloutInterval");
			this.txtCalloutInterval.ID = "GPSAlarmCalloutInterval";
			this.txtCalloutInterval.LabelWidthFactor = 0.65;
			this.txtCalloutInterval.Name = "txtCalloutInterval";
			this.txtCalloutInterval.NavigatorStream = 0;
			this.txtCalloutInterval.ReadOnly = false;
			// 
			// txtGPSMaxNumberCallouts
			// 
			this.txtGPSMaxNumberCallouts.BackColor = System.Drawing.SystemColors.Control;
			this.txtGPSMaxNumberCallouts.Caption = "GPSMaxNumberCallouts";
			resources.ApplyResources(this.txtGPSMaxNumberCallouts, "txtGPSMaxNumberCallouts");
			this.txtGPSMaxNumberCallouts.ID = "GPSMaxNumberCallouts";
			this.txtGPSMaxNumberCallouts.LabelWidthFactor = 0.65;
			this.txtGPSMaxNumberCallouts.Name = "txtGPSMaxNumberCallouts";
			this.txtGPSMaxNumberCallouts.NavigatorStream = 0;
			this.txtGPSMaxNumberCallouts.ReadOnly = false;
			// 
			// fraChannels
			// 
			this.fraChannels.Controls.Add(this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR);
			this.fraChannels.Controls.Add(this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID);
			this.fraChannels.Controls.Add(this.GPSPollResponseChannelType);
			resources.ApplyResources(this.fraChannels, "fraChannels");
			this.fraChannels.Name = "fraChannels";
			this.fraChannels.TabStop = false;
			// 
			// DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR
			// 
			this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR.AllowDrop = true;
			this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR.Caption = "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR";
			resources.ApplyResources(this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR, "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR");
			this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR.ID = "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR";
			this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR.LabelWidthFactor = 0.5;
			this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR.Name = "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR";
			this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR.NavigatorStream = 0;
			// 
			// DSDBM_GPSPOLL_RESPONSE_ZONE_ID
			// 
			this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID.AllowDrop = true;
			this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID.Caption = "DSDBM_GPSPOLL_RESPONSE_ZONE_ID";
			resources.ApplyResources(this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID, "DSDBM_GPSPOLL_RESPONSE_ZONE_ID");
			this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID.ID = "DSDBM_GPSPOLL_RESPONSE_ZONE_ID";
			this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID.LabelWidthFactor = 0.5;
			this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID.Name = "DSDBM_GPSPOLL_RESPONSE_ZONE_ID";
			this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID.NavigatorStream = 0;
			// 
			// GPSPollResponseChannelType
			// 
			this.GPSPollResponseChannelType.AllowDrop = true;
			this.GPSPollResponseChannelType.BackColor = System.Drawing.SystemColors.Control;
			this.GPSPollResponseChannelType.Caption = "GPSPollResponseChannelType";
			resources.ApplyResources(this.GPSPollResponseChannelType, "GPSPollResponseChannelType");
			this.GPSPollResponseChannelType.ID = "GPSPollResponseChannelType";
			this.GPSPollResponseChannelType.LabelWidthFactor = 0.65;
			this.GPSPollResponseChannelType.Name = "GPSPollResponseChannelType";
			this.GPSPollResponseChannelType.NavigatorStream = 0;
			// 
			// fraGeneral
			// 
			this.fraGeneral.Controls.Add(this.GPSEnabled);
			this.fraGeneral.Controls.Add(this.txtGPSAVLDespatcherAddress);
			resources.ApplyResources(this.fraGeneral, "fraGeneral");
			this.fraGeneral.Name = "fraGeneral";
			this.fraGeneral.TabStop = false;
			// 
			// GPSEnabled
			// 
			this.GPSEnabled.AllowDrop = true;
			this.GPSEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.GPSEnabled.Caption = "GPSEnabled";
			resources.ApplyResources(this.GPSEnabled, "GPSEnabled");
			this.GPSEnabled.ID = "GPSEnabled";
			this.GPSEnabled.LabelWidthFactor = 0.5;
			this.GPSEnabled.Name = "GPSEnabled";
			this.GPSEnabled.NavigatorStream = 0;
			this.GPSEnabled.Value = System.Convert.ToInt16(0);
			// 
			// txtGPSAVLDespatcherAddress
			// 
			this.txtGPSAVLDespatcherAddress.BackColor = System.Drawing.SystemColors.Control;
			this.txtGPSAVLDespatcherAddress.Caption = "GPSAVLDespatcherAddress";
			resources.ApplyResources(this.txtGPSAVLDespatcherAddress, "txtGPSAVLDespatcherAddress");
			this.txtGPSAVLDespatcherAddress.ID = "GPSAVLDespatcherAddress";
			this.txtGPSAVLDespatcherAddress.LabelWidthFactor = 0.5;
			this.txtGPSAVLDespatcherAddress.Name = "txtGPSAVLDespatcherAddress";
			this.txtGPSAVLDespatcherAddress.NavigatorStream = 0;
			this.txtGPSAVLDespatcherAddress.ReadOnly = false;
			// 
			// usrctlDMRConvDataParams
			// 
			this.Controls.Add(this.TabControl);
			this.Name = "usrctlDMRConvDataParams";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.TabControl, 0);
			this.TabControl.ResumeLayout(false);
			this.TabPage0.ResumeLayout(false);
			this.Data.ResumeLayout(false);
			this.fldFrame1.ResumeLayout(false);
			this.fldFrame3.ResumeLayout(false);
			this.TabPage1.ResumeLayout(false);
			this.CCDIOptions.ResumeLayout(false);
			this.TabPage2.ResumeLayout(false);
			this.fldFrame2.ResumeLayout(false);
			this.SDMOptions.ResumeLayout(false);
			this.TabPage3.ResumeLayout(false);
			this.fraTransportOptions.ResumeLayout(false);
			this.fraAlarmMode.ResumeLayout(false);
			this.fraChannels.ResumeLayout(false);
			this.fraGeneral.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		private global::System.Windows.Forms.TabControl TabControl;
		private global::System.Windows.Forms.TabPage TabPage0;
		private fldFrame Data;
		private fldTextField DSDBM_DATA_UART_WRITE_DELAY;
		private fldCheckboxField chkDataIgnoreEsc;
		private fldCheckboxField DataOptionsEnabled;
		private fldFrame fldFrame1;
		private fldComboField DataPowerupState;
		private fldFrame fldFrame3;
		private fldCheckboxField DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED;
		private fldCheckboxField DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED;
		private fldCheckboxField DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED;
		private fldCheckboxField CCDISDMOutputEnabled;
		private fldCheckboxField CCDISelcallOutputEnabled;
		private fldCheckboxField CCDIProgressMessageEnabled;
		private global::System.Windows.Forms.TabPage TabPage1;
		private fldFrame CCDIOptions;
		private fldComboField DSDBM_DATA_FFSK_BAUD_RATE;
		private fldCheckboxField MuteOnFFSKReceiving;
		private fldTextField DataLeadInDelay;
		private fldCheckboxField DataIgnoreSubAud;
		private fldTextField DataLeadOutDelay;
		private global::System.Windows.Forms.TabPage TabPage2;
		private fldFrame fldFrame2;
		private fldComboField GPSSDMCompatibility;
		private fldTextField DataIdentity;
		private fldCheckboxField DataSDMOptionsEnabled;
		private fldFrame SDMOptions;
		private fldCheckboxField TextSDMIndicator;
		private fldTextField DataSDMWaitForAck;
		private fldCheckboxField TextSDMAutoAckReception;
		private fldTextField DataSDMAutoAckDelay;
		private fldCheckboxField SDMEncodeCallerIDEnabled;
		private fldCheckboxField TextSDMAutoAckTransmission;
		private global::System.Windows.Forms.TabPage TabPage3;
		private fldFrame fraTransportOptions;
		private fldTextField txtGPSSDMLeadInDelay;
		private fldTextField GPSPollResponseDelayTime;
		private fldFrame fraAlarmMode;
		private fldTextField txtCalloutInterval;
		private fldTextField txtGPSMaxNumberCallouts;
		private fldFrame fraChannels;
		private fldIdTrackerFieldLegacy DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR;
		private fldIdTrackerFieldLegacy DSDBM_GPSPOLL_RESPONSE_ZONE_ID;
		private fldComboField GPSPollResponseChannelType;
		private fldFrame fraGeneral;
		private fldCheckboxField GPSEnabled;
		private fldTextField txtGPSAVLDespatcherAddress;
	}
}
