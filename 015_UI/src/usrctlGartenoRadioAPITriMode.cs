/*
 * Builds a designer-generated settings panel: one multiline tab control with six pages, each
 * holding frames that group combo, checkbox and text fields. The constructor calls
 * InitializeComponent once. InitializeComponent creates every control and suspends layout on each
 * container. It then nests fields in frames and frames in pages, and applies sizes, positions and
 * text from the class's resource file. Finally it resumes layout from the inside out. Dispose
 * releases the components container before disposing the base control.
 */
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Diagnostics.CodeAnalysis;
namespace UI
{
	/// <summary>
	/// Marks the class as owned by the forms designer, so edits to InitializeComponent by hand may
	/// be overwritten on the next designer save.
	/// </summary>
	[DesignerGenerated()]
	internal class usrctlGartenoRadioAPITriMode : XPAUserControlBase
	{
		[DebuggerNonUserCode()]
		public usrctlGartenoRadioAPITriMode() : base()
		{
			InitializeComponent();
		}
		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				// When disposing is false the call comes from a finalizer, where other managed
				// objects must not be touched.
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}
			finally
			{
				// Running this in finally lets the base control release its handle even if
				// disposing the container throws.
				base.Dispose(disposing);
			}
		}
		
		/// <summary>
		/// ResumeLayout(false) at the end defers the layout pass, and SetChildIndex(TabControl0, 0)
		/// brings the tab control to the front of any controls the base class adds.
		/// </summary>
		[SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			var resources = new ComponentResourceManager(typeof(usrctlGartenoRadioAPITriMode));
			this.TabControl0 = new System.Windows.Forms.TabControl();
			this.TabPage0 = new System.Windows.Forms.TabPage();
			this.fldFrame5 = new UI.fldFrame();
			this.IOPCTS = new UI.fldComboField();
			this.IOPRTS = new UI.fldComboField();
			this.fldFrame2 = new UI.fldFrame();
			this.DataCCDIPort = new UI.fldComboField();
			this.fldFrame3 = new UI.fldFrame();
			this.DataTMBaudRate = new UI.fldComboField();
			this.DataTMFlowControl = new UI.fldComboField();
			this.DSDBM_DATA_CCDI_ENABLED = new UI.fldCheckboxField();
			this.fldFrame1 = new UI.fldFrame();
			this.DataCMFlowControl = new UI.fldComboField();
			this.DataCMBaudRate = new UI.fldComboField();
			this.fldFrame4 = new UI.fldFrame();
			this.DataXoff = new UI.fldTextField();
			this.DataXon = new UI.fldTextField();
			this.TabPage1 = new System.Windows.Forms.TabPage();
			this.fldFrame8 = new UI.fldFrame();
			this.DataIgnoreEsc = new UI.fldCheckboxField();
			this.DataOptionsEnabled = new UI.fldCheckboxField();
			this.fldFrame7 = new UI.fldFrame();
			this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS = new UI.fldCheckboxField();
			this.CCDIProgressMessageEnabled = new UI.fldCheckboxField();
			this.fldFrame6 = new UI.fldFrame();
			this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE = new UI.fldCheckboxField();
			this.DataPowerupState = new UI.fldComboField();
			this.TabPage2 = new System.Windows.Forms.TabPage();
			this.fldFrame10 = new UI.fldFrame();
			this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX = new UI.fldTextField();
			this.DSDBM_DATA_APCO_CAI_CCDI_TYPE = new UI.fldComboField();
			this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING = new UI.fldTextField();
			this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY = new UI.fldTextField();
			this.fldFrame9 = new UI.fldFrame();
			this.DSDBM_DATA_FFSK_BAUD_RATE = new UI.fldComboField();
			this.DataLeadOutDelay = new UI.fldTextField();
			this.MuteOnFFSKReceiving = new UI.fldCheckboxField();
			this.DataIgnoreSubAud = new UI.fldCheckboxField();
			this.DataLeadInDelay = new UI.fldTextField();
			this.TabPage3 = new System.Windows.Forms.TabPage();
			this._gpsSyncFrame = new UI.fldFrame();
			this._gpsSyncField = new UI.fldCheckboxField();
			this.fraGPSModem = new UI.fldFrame();
			this.DSDBM_GPS_SERIAL_PORT_ENABLED = new UI.fldCheckboxField();
			this.GPSConnectionTimeOut = new UI.fldTextField();
			this.GPSSerialPort = new UI.fldComboField();
			this.GPSBaudRate = new UI.fldComboField();
			this.TabPage4 = new System.Windows.Forms.TabPage();
			this.FldFrame15 = new UI.fldFrame();
			this.cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE = new UI.fldComboField();
			this.cboDSDBM_RAP_LINK_LAYER_TYPE = new UI.fldComboField();
			this.cboDSDBM_RAP_SERIAL_PORT = new UI.fldComboField();
			this.chkDSDBM_DATA_RAP_ENABLED = new UI.fldCheckboxField();
			this.TabPage5 = new System.Windows.Forms.TabPage();
			this.radioLogging1 = new UI.GlobalUI.RadioLogging();
			this.TabControl0.SuspendLayout();
			this.TabPage0.SuspendLayout();
			this.fldFrame5.SuspendLayout();
			this.fldFrame2.SuspendLayout();
			this.fldFrame3.SuspendLayout();
			this.fldFrame1.SuspendLayout();
			this.fldFrame4.SuspendLayout();
			this.TabPage1.SuspendLayout();
			this.fldFrame8.SuspendLayout();
			this.fldFrame7.SuspendLayout();
			this.fldFrame6.SuspendLayout();
			this.TabPage2.SuspendLayout();
			this.fldFrame10.SuspendLayout();
			this.fldFrame9.SuspendLayout();
			this.TabPage3.SuspendLayout();
			this._gpsSyncFrame.SuspendLayout();
			this.fraGPSModem.SuspendLayout();
			this.TabPage4.SuspendLayout();
			this.FldFrame15.SuspendLayout();
			this.TabPage5.SuspendLayout();
			this.SuspendLayout();
			// 
			// TabControl0
			// 
			this.TabControl0.Controls.Add(this.TabPage0);
			this.TabControl0.Controls.Add(this.TabPage1);
			this.TabControl0.Controls.Add(this.TabPage2);
			this.TabControl0.Controls.Add(this.TabPage3);
			this.TabControl0.Controls.Add(this.TabPage4);
			this.TabControl0.Controls.Add(this.TabPage5);
			resources.ApplyResources(this.TabControl0, "TabControl0");
			this.TabControl0.Multiline = true;
			this.TabControl0.Name = "TabControl0";
			this.TabControl0.SelectedIndex = 0;
			this.TabControl0.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
			// 
			// TabPage0
			// 
			this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage0.Controls.Add(this.fldFrame5);
			this.TabPage0.Controls.Add(this.fldFrame2);
			this.TabPage0.Controls.Add(this.fldFrame4);
			resources.ApplyResources(this.TabPage0, "TabPage0");
			this.TabPage0.Name = "TabPage0";
			// 
			// fldFrame5
			// 
			this.fldFrame5.Controls.Add(this.IOPCTS);
			this.fldFrame5.Controls.Add(this.IOPRTS);
			resources.ApplyResources(this.fldFrame5, "fldFrame5");
			this.fldFrame5.Name = "fldFrame5";
			this.fldFrame5.TabStop = false;
			// 
			// IOPCTS
			// 
			this.IOPCTS.AllowDrop = true;
			this.IOPCTS.BackColor = System.Drawing.SystemColors.Control;
			this.IOPCTS.Caption = "IOPCTS";
			resources.ApplyResources(this.IOPCTS, "IOPCTS");
			this.IOPCTS.ID = "IOPCTS";
			this.IOPCTS.LabelWidthFactor = 0.4;
			this.IOPCTS.Name = "IOPCTS";
			this.IOPCTS.NavigatorStream = 0;
			// 
			// IOPRTS
			// 
			this.IOPRTS.AllowDrop = true;
			this.IOPRTS.BackColor = System.Drawing.SystemColors.Control;
			this.IOPRTS.Caption = "IOPRTS";
			resources.ApplyResources(this.IOPRTS, "IOPRTS");
			this.IOPRTS.ID = "IOPRTS";
			this.IOPRTS.LabelWidthFactor = 0.4;
			this.IOPRTS.Name = "IOPRTS";
			this.IOPRTS.NavigatorStream = 0;
			// 
			// fldFrame2
			// 
			this.fldFrame2.Controls.Add(this.DataCCDIPort);
			this.fldFrame2.Controls.Add(this.fldFrame3);
			this.fldFrame2.Controls.Add(this.DSDBM_DATA_CCDI_ENABLED);
			this.fldFrame2.Controls.Add(this.fldFrame1);
			resources.ApplyResources(this.fldFrame2, "fldFrame2");
			this.fldFrame2.Name = "fldFrame2";
			this.fldFrame2.TabStop = false;
			// 
			// DataCCDIPort
			// 
			this.DataCCDIPort.AllowDrop = true;
			this.DataCCDIPort.BackColor = System.Drawing.SystemColors.Control;
			this.DataCCDIPort.Caption = "DataCCDIPort";
			resources.ApplyResources(this.DataCCDIPort, "DataCCDIPort");
			this.DataCCDIPort.ID = "DataCCDIPort";
			this.DataCCDIPort.LabelWidthFactor = 0.5;
			this.DataCCDIPort.Name = "DataCCDIPort";
			this.DataCCDIPort.NavigatorStream = 0;
			// 
			// fldFrame3
			// 
			this.fldFrame3.Controls.Add(this.DataTMBaudRate);
			this.fldFrame3.Controls.Add(this.DataTMFlowControl);
			resources.ApplyResources(this.fldFrame3, "fldFrame3");
			this.fldFrame3.Name = "fldFrame3";
			this.fldFrame3.TabStop = false;
			// 
			// DataTMBaudRate
			// 
			this.DataTMBaudRate.AllowDrop = true;
			this.DataTMBaudRate.BackColor = System.Drawing.SystemColors.Control;
			this.DataTMBaudRate.Caption = "DataTMBaudRate";
			resources.ApplyResources(this.DataTMBaudRate, "DataTMBaudRate");
			this.DataTMBaudRate.ID = "DataTMBaudRate";
			this.DataTMBaudRate.LabelWidthFactor = 0.5;
			this.DataTMBaudRate.Name = "DataTMBaudRate";
			this.DataTMBaudRate.NavigatorStream = 0;
			// 
			// DataTMFlowControl
			// 
			this.DataTMFlowControl.AllowDrop = true;
			this.DataTMFlowControl.BackColor = System.Drawing.SystemColors.Control;
			this.DataTMFlowControl.Caption = "DataTMFlowControl";
			resources.ApplyResources(this.DataTMFlowControl, "DataTMFlowControl");
			this.DataTMFlowControl.ID = "DataTMFlowControl";
			this.DataTMFlowControl.LabelWidthFactor = 0.5;
			this.DataTMFlowControl.Name = "DataTMFlowControl";
			this.DataTMFlowControl.NavigatorStream = 0;
			// 
			// DSDBM_DATA_CCDI_ENABLED
			// 
			this.DSDBM_DATA_CCDI_ENABLED.AllowDrop = true;
			this.DSDBM_DATA_CCDI_ENABLED.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_CCDI_ENABLED.Caption = "DSDBM_DATA_CCDI_ENABLED";
			resources.ApplyResources(this.DSDBM_DATA_CCDI_ENABLED, "DSDBM_DATA_CCDI_ENABLED");
			this.DSDBM_DATA_CCDI_ENABLED.ID = "DSDBM_DATA_CCDI_ENABLED";
			this.DSDBM_DATA_CCDI_ENABLED.LabelWidthFactor = 0.5;
			this.DSDBM_DATA_CCDI_ENABLED.Name = "DSDBM_DATA_CCDI_ENABLED";
			this.DSDBM_DATA_CCDI_ENABLED.NavigatorStream = 0;
			this.DSDBM_DATA_CCDI_ENABLED.Value = 0;
			// 
			// fldFrame1
			// 
			this.fldFrame1.Controls.Add(this.DataCMFlowControl);
			this.fldFrame1.Controls.Add(this.DataCMBaudRate);
			resources.ApplyResources(this.fldFrame1, "fldFrame1");
			this.fldFrame1.Name = "fldFrame1";
			this.fldFrame1.TabStop = false;
			// 
			// DataCMFlowControl
			// 
			this.DataCMFlowControl.AllowDrop = true;
			this.DataCMFlowControl.BackColor = System.Drawing.SystemColors.Control;
			this.DataCMFlowControl.Caption = "DataCMFlowControl";
			resources.ApplyResources(this.DataCMFlowControl, "DataCMFlowControl");
			this.DataCMFlowControl.ID = "DataCMFlowControl";
			this.DataCMFlowControl.LabelWidthFactor = 0.5;
			this.DataCMFlowControl.Name = "DataCMFlowControl";
			this.DataCMFlowControl.NavigatorStream = 0;
			// 
			// DataCMBaudRate
			// 
			this.DataCMBaudRate.AllowDrop = true;
			this.DataCMBaudRate.BackColor = System.Drawing.SystemColors.Control;
			this.DataCMBaudRate.Caption = "DataCMBaudRate";
			resources.ApplyResources(this.DataCMBaudRate, "DataCMBaudRate");
			this.DataCMBaudRate.ID = "DataCMBaudRate";
			this.DataCMBaudRate.LabelWidthFactor = 0.5;
			this.DataCMBaudRate.Name = "DataCMBaudRate";
			this.DataCMBaudRate.NavigatorStream = 0;
			// 
			// fldFrame4
			// 
			this.fldFrame4.Controls.Add(this.DataXoff);
			this.fldFrame4.Controls.Add(this.DataXon);
			resources.ApplyResources(this.fldFrame4, "fldFrame4");
			this.fldFrame4.Name = "fldFrame4";
			this.fldFrame4.TabStop = false;
			// 
			// DataXoff
			// 
			this.DataXoff.BackColor = System.Drawing.SystemColors.Control;
			this.DataXoff.Caption = "DataXoff";
			resources.ApplyResources(this.DataXoff, "DataXoff");
			this.DataXoff.ID = "DataXoff";
			this.DataXoff.LabelWidthFactor = 0.4;
			this.DataXoff.Name = "DataXoff";
			this.DataXoff.NavigatorStream = 0;
			this.DataXoff.ReadOnly = false;
			// 
			// DataXon
			// 
			this.DataXon.BackColor = System.Drawing.SystemColors.Control;
			this.DataXon.Caption = "DataXon";
			resources.ApplyResources(this.DataXon, "DataXon");
			this.DataXon.ID = "DataXon";
			this.DataXon.LabelWidthFactor = 0.4;
			this.DataXon.Name = "DataXon";
			this.DataXon.NavigatorStream = 0;
			this.DataXon.ReadOnly = false;
			// 
			// TabPage1
			// 
			this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage1.Controls.Add(this.fldFrame8);
			this.TabPage1.Controls.Add(this.fldFrame7);
			this.TabPage1.Controls.Add(this.fldFrame6);
			resources.ApplyResources(this.TabPage1, "TabPage1");
			this.TabPage1.Name = "TabPage1";
			// 
			// fldFrame8
			// 
			this.fldFrame8.Controls.Add(this.DataIgnoreEsc);
			this.fldFrame8.Controls.Add(this.DataOptionsEnabled);
			resources.ApplyResources(this.fldFrame8, "fldFrame8");
			this.fldFrame8.Name = "fldFrame8";
			this.fldFrame8.TabStop = false;
			// 
			// DataIgnoreEsc
			// 
			this.DataIgnoreEsc.AllowDrop = true;
			this.DataIgnoreEsc.BackColor = System.Drawing.SystemColors.Control;
			this.DataIgnoreEsc.Caption = "DataIgnoreEsc";
			resources.ApplyResources(this.DataIgnoreEsc, "DataIgnoreEsc");
			this.DataIgnoreEsc.ID = "DataIgnoreEsc";
			this.DataIgnoreEsc.LabelWidthFactor = 0.5;
			this.DataIgnoreEsc.Name = "DataIgnoreEsc";
			this.DataIgnoreEsc.NavigatorStream = 0;
			this.DataIgnoreEsc.Value = 0;
			// 
			// DataOptionsEnabled
			// 
			this.DataOptionsEnabled.AllowDrop = true;
			this.DataOptionsEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.DataOptionsEnabled.Caption = "DataOptionsEnabled";
			resources.ApplyResources(this.DataOptionsEnabled, "DataOptionsEnabled");
			this.DataOptionsEnabled.ID = "DataOptionsEnabled";
			this.DataOptionsEnabled.LabelWidthFactor = 0.5;
			this.DataOptionsEnabled.Name = "DataOptionsEnabled";
			this.DataOptionsEnabled.NavigatorStream = 0;
			this.DataOptionsEnabled.Value = 0;
			// 
			// fldFrame7
			// 
			this.fldFrame7.Controls.Add(this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS);
			this.fldFrame7.Controls.Add(this.CCDIProgressMessageEnabled);
			resources.ApplyResources(this.fldFrame7, "fldFrame7");
			this.fldFrame7.Name = "fldFrame7";
			this.fldFrame7.TabStop = false;
			// 
			// DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS
			// 
			this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS.AllowDrop = true;
			this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS.Caption = "DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS";
			resources.ApplyResources(this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS, "DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS");
			this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS.ID = "DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS";
			this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS.LabelWidthFactor = 0.5;
			this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS.Name = "DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS";
			this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS.NavigatorStream = 0;
			this.DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS.Value = 0;
			// 
			// CCDIProgressMessageEnabled
			// 
			this.CCDIProgressMessageEnabled.AllowDrop = true;
			this.CCDIProgressMessageEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.CCDIProgressMessageEnabled.Caption = "CCDIProgressMessageEnabled";
			resources.ApplyResources(this.CCDIProgressMessageEnabled, "CCDIProgressMessageEnabled");
			this.CCDIProgressMessageEnabled.ID = "CCDIProgressMessageEnabled";
			this.CCDIProgressMessageEnabled.LabelWidthFactor = 0.5;
			this.CCDIProgressMessageEnabled.Name = "CCDIProgressMessageEnabled";
			this.CCDIProgressMessageEnabled.NavigatorStream = 0;
			this.CCDIProgressMessageEnabled.Value = 0;
			// 
			// fldFrame6
			// 
			this.fldFrame6.Controls.Add(this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE);
			this.fldFrame6.Controls.Add(this.DataPowerupState);
			resources.ApplyResources(this.fldFrame6, "fldFrame6");
			this.fldFrame6.Name = "fldFrame6";
			this.fldFrame6.TabStop = false;
			// 
			// DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE
			// 
			this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.AllowDrop = true;
			this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.Caption = "DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE";
			resources.ApplyResources(this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE, "DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE");
			this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.ID = "DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE";
			this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.LabelWidthFactor = 0.5;
			this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.Name = "DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE";
			this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.NavigatorStream = 0;
			this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.Value = 0;
			// 
			// DataPowerupState
			// 
			this.DataPowerupState.AllowDrop = true;
			this.DataPowerupState.BackColor = System.Drawing.SystemColors.Control;
			this.DataPowerupState.Caption = "DataPowerupState";
			resources.ApplyResources(this.DataPowerupState, "DataPowerupState");
			this.DataPowerupState.ID = "DataPowerupState";
			this.DataPowerupState.LabelWidthFactor = 0.5;
			this.DataPowerupState.Name = "DataPowerupState";
			this.DataPowerupState.NavigatorStream = 0;
			// 
			// TabPage2
			// 
			this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage2.Controls.Add(this.fldFrame10);
			this.TabPage2.Controls.Add(this.fldFrame9);
			resources.ApplyResources(this.TabPage2, "TabPage2");
			this.TabPage2.Name = "TabPage2";
			// 
			// fldFrame10
			// 
			this.fldFrame10.Controls.Add(this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX);
			this.fldFrame10.Controls.Add(this.DSDBM_DATA_APCO_CAI_CCDI_TYPE);
			this.fldFrame10.Controls.Add(this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING);
			this.fldFrame10.Controls.Add(this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY);
			resources.ApplyResources(this.fldFrame10, "fldFrame10");
			this.fldFrame10.Name = "fldFrame10";
			this.fldFrame10.TabStop = false;
			// 
			// DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX
			// 
			this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.Caption = "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX";
			resources.ApplyResources(this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX, "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX");
			this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.ID = "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX";
			this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.LabelWidthFactor = 0.6;
			this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.Name = "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX";
			this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.NavigatorStream = 0;
			this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.ReadOnly = false;
			// 
			// DSDBM_DATA_APCO_CAI_CCDI_TYPE
			// 
			this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.AllowDrop = true;
			this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.Caption = "DSDBM_DATA_APCO_CAI_CCDI_TYPE";
			resources.ApplyResources(this.DSDBM_DATA_APCO_CAI_CCDI_TYPE, "DSDBM_DATA_APCO_CAI_CCDI_TYPE");
			this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.ID = "DSDBM_DATA_APCO_CAI_CCDI_TYPE";
			this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.LabelWidthFactor = 0.6;
			this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.Name = "DSDBM_DATA_APCO_CAI_CCDI_TYPE";
			this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.NavigatorStream = 0;
			// 
			// DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING
			// 
			this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.Caption = "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING";
			resources.ApplyResources(this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING, "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING");
			this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.ID = "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING";
			this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.LabelWidthFactor = 0.6;
			this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.Name = "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING";
			this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.NavigatorStream = 0;
			this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.ReadOnly = false;
			// 
			// DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY
			// 
			this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.Caption = "DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY";
			resources.ApplyResources(this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY, "DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY");
			this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.ID = "DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY";
			this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.LabelWidthFactor = 0.6;
			this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.Name = "DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY";
			this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.NavigatorStream = 0;
			this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.ReadOnly = false;
			// 
			// fldFrame9
			// 
			this.fldFrame9.Controls.Add(this.DSDBM_DATA_FFSK_BAUD_RATE);
			this.fldFrame9.Controls.Add(this.DataLeadOutDelay);
			this.fldFrame9.Controls.Add(this.MuteOnFFSKReceiving);
			this.fldFrame9.Controls.Add(this.DataIgnoreSubAud);
			this.fldFrame9.Controls.Add(this.DataLeadInDelay);
			resources.ApplyResources(this.fldFrame9, "fldFrame9");
			this.fldFrame9.Name = "fldFrame9";
			this.fldFrame9.TabStop = false;
			// 
			// DSDBM_DATA_FFSK_BAUD_RATE
			// 
			this.DSDBM_DATA_FFSK_BAUD_RATE.AllowDrop = true;
			this.DSDBM_DATA_FFSK_BAUD_RATE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATA_FFSK_BAUD_RATE.Caption = "DSDBM_DATA_FFSK_BAUD_RATE";
			resources.ApplyResources(this.DSDBM_DATA_FFSK_BAUD_RATE, "DSDBM_DATA_FFSK_BAUD_RATE");
			this.DSDBM_DATA_FFSK_BAUD_RATE.ID = "DSDBM_DATA_FFSK_BAUD_RATE";
			this.DSDBM_DATA_FFSK_BAUD_RATE.LabelWidthFactor = 0.6;
			this.DSDBM_DATA_FFSK_BAUD_RATE.Name = "DSDBM_DATA_FFSK_BAUD_RATE";
			this.DSDBM_DATA_FFSK_BAUD_RATE.NavigatorStream = 0;
			// 
			// DataLeadOutDelay
			// 
			this.DataLeadOutDelay.BackColor = System.Drawing.SystemColors.Control;
			this.DataLeadOutDelay.Caption = "DataLeadOutDelay";
			resources.ApplyResources(this.DataLeadOutDelay, "DataLeadOutDelay");
			this.DataLeadOutDelay.ID = "DataLeadOutDelay";
			this.DataLeadOutDelay.LabelWidthFactor = 0.6;
			this.DataLeadOutDelay.Name = "DataLeadOutDelay";
			this.DataLeadOutDelay.NavigatorStream = 0;
			this.DataLeadOutDelay.ReadOnly = false;
			// 
			// MuteOnFFSKReceiving
			// 
			this.MuteOnFFSKReceiving.AllowDrop = true;
			this.MuteOnFFSKReceiving.BackColor = System.Drawing.SystemColors.Control;
			this.MuteOnFFSKReceiving.Caption = "MuteOnFFSKReceiving";
			resources.ApplyResources(this.MuteOnFFSKReceiving, "MuteOnFFSKReceiving");
			this.MuteOnFFSKReceiving.ID = "MuteOnFFSKReceiving";
			this.MuteOnFFSKReceiving.LabelWidthFactor = 0.6;
			this.MuteOnFFSKReceiving.Name = "MuteOnFFSKReceiving";
			this.MuteOnFFSKReceiving.NavigatorStream = 0;
			this.MuteOnFFSKReceiving.Value = 0;
			// 
			// DataIgnoreSubAud
			// 
			this.DataIgnoreSubAud.AllowDrop = true;
			this.DataIgnoreSubAud.BackColor = System.Drawing.SystemColors.Control;
			this.DataIgnoreSubAud.Caption = "DataIgnoreSubAud";
			resources.ApplyResources(this.DataIgnoreSubAud, "DataIgnoreSubAud");
			this.DataIgnoreSubAud.ID = "DataIgnoreSubAud";
			this.DataIgnoreSubAud.LabelWidthFactor = 0.6;
			this.DataIgnoreSubAud.Name = "DataIgnoreSubAud";
			this.DataIgnoreSubAud.NavigatorStream = 0;
			this.DataIgnoreSubAud.Value = 0;
			// 
			// DataLeadInDelay
			// 
			this.DataLeadInDelay.BackColor = System.Drawing.SystemColors.Control;
			this.DataLeadInDelay.Caption = "DataLeadInDelay";
			resources.ApplyResources(this.DataLeadInDelay, "DataLeadInDelay");
			this.DataLeadInDelay.ID = "DataLeadInDelay";
			this.DataLeadInDelay.LabelWidthFactor = 0.6;
			this.DataLeadInDelay.Name = "DataLeadInDelay";
			this.DataLeadInDelay.NavigatorStream = 0;
			this.DataLeadInDelay.ReadOnly = false;
			// 
			// TabPage3
			// 
			this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage3.Controls.Add(this._gpsSyncFrame);
			this.TabPage3.Controls.Add(this.fraGPSModem);
			resources.ApplyResources(this.TabPage3, "TabPage3");
			this.TabPage3.Name = "TabPage3";
			// 
			// _gpsSyncFrame
			// 
			this._gpsSyncFrame.Controls.Add(this._gpsSyncField);
			resources.ApplyResources(this._gpsSyncFrame, "_gpsSyncFrame");
			this._gpsSyncFrame.Name = "_gpsSyncFrame";
			this._gpsSyncFrame.TabStop = false;
			// 
			// _gpsSyncField
			// 
			this._gpsSyncField.AllowDrop = true;
			this._gpsSyncField.BackColor = System.Drawing.SystemColors.Control;
			this._gpsSyncField.Caption = "DSDBM_SYNC_CLOCK_FROM_GPS";
			resources.ApplyResources(this._gpsSyncField, "_gpsSyncField");
			this._gpsSyncField.ID = "DSDBM_SYNC_CLOCK_FROM_GPS";
			this._gpsSyncField.LabelWidthFactor = 0.55;
			this._gpsSyncField.Name = "_gpsSyncField";
			this._gpsSyncField.NavigatorStream = 0;
			this._gpsSyncField.Value = 0;
			// 
			// fraGPSModem
			// 
			this.fraGPSModem.BackColor = System.Drawing.SystemColors.Control;
			this.fraGPSModem.Controls.Add(this.DSDBM_GPS_SERIAL_PORT_ENABLED);
			this.fraGPSModem.Controls.Add(this.GPSConnectionTimeOut);
			this.fraGPSModem.Controls.Add(this.GPSSerialPort);
			this.fraGPSModem.Controls.Add(this.GPSBaudRate);
			resources.ApplyResources(this.fraGPSModem, "fraGPSModem");
			this.fraGPSModem.Name = "fraGPSModem";
			this.fraGPSModem.TabStop = false;
			// 
			// DSDBM_GPS_SERIAL_PORT_ENABLED
			// 
			this.DSDBM_GPS_SERIAL_PORT_ENABLED.AllowDrop = true;
			this.DSDBM_GPS_SERIAL_PORT_ENABLED.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GPS_SERIAL_PORT_ENABLED.Caption = "DSDBM_GPS_SERIAL_PORT_ENABLED";
			resources.ApplyResources(this.DSDBM_GPS_SERIAL_PORT_ENABLED, "DSDBM_GPS_SERIAL_PORT_ENABLED");
			this.DSDBM_GPS_SERIAL_PORT_ENABLED.ID = "DSDBM_GPS_SERIAL_PORT_ENABLED";
			this.DSDBM_GPS_SERIAL_PORT_ENABLED.LabelWidthFactor = 0.55;
			this.DSDBM_GPS_SERIAL_PORT_ENABLED.Name = "DSDBM_GPS_SERIAL_PORT_ENABLED";
			this.DSDBM_GPS_SERIAL_PORT_ENABLED.NavigatorStream = 0;
			this.DSDBM_GPS_SERIAL_PORT_ENABLED.Value = 0;
			// 
			// GPSConnectionTimeOut
			// 
			this.GPSConnectionTimeOut.BackColor = System.Drawing.SystemColors.Control;
			this.GPSConnectionTimeOut.Caption = "GPSConnectionTimeOut";
			resources.ApplyResources(this.GPSConnectionTimeOut, "GPSConnectionTimeOut");
			this.GPSConnectionTimeOut.ID = "GPSConnectionTimeOut";
			this.GPSConnectionTimeOut.LabelWidthFactor = 0.55;
			this.GPSConnectionTimeOut.Name = "GPSConnectionTimeOut";
			this.GPSConnectionTimeOut.NavigatorStream = 0;
			this.GPSConnectionTimeOut.ReadOnly = false;
			// 
			// GPSSerialPort
			// 
			this.GPSSerialPort.AllowDrop = true;
			this.GPSSerialPort.BackColor = System.Drawing.SystemColors.Control;
			this.GPSSerialPort.Caption = "GPSSerialPort";
			resources.ApplyResources(this.GPSSerialPort, "GPSSerialPort");
			this.GPSSerialPort.ID = "GPSSerialPort";
			this.GPSSerialPort.LabelWidthFactor = 0.55;
			this.GPSSerialPort.Name = "GPSSerialPort";
			this.GPSSerialPort.NavigatorStream = 0;
			// 
			// GPSBaudRate
			// 
			this.GPSBaudRate.AllowDrop = true;
			this.GPSBaudRate.BackColor = System.Drawing.SystemColors.Control;
			this.GPSBaudRate.Caption = "GPSBaudRate";
			resources.ApplyResources(this.GPSBaudRate, "GPSBaudRate");
			this.GPSBaudRate.ID = "GPSBaudRate";
			this.GPSBaudRate.LabelWidthFactor = 0.55;
			this.GPSBaudRate.Name = "GPSBaudRate";
			this.GPSBaudRate.NavigatorStream = 0;
			// 
			// TabPage4
			// 
			this.TabPage4.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage4.Controls.Add(this.FldFrame15);
			resources.ApplyResources(this.TabPage4, "TabPage4");
			this.TabPage4.Name = "TabPage4";
			// 
			// FldFrame15
			// 
			this.FldFrame15.Controls.Add(this.cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE);
			this.FldFrame15.Controls.Add(this.cboDSDBM_RAP_LINK_LAYER_TYPE);
			this.FldFrame15.Controls.Add(this.cboDSDBM_RAP_SERIAL_PORT);
			this.FldFrame15.Controls.Add(this.chkDSDBM_DATA_RAP_ENABLED);
			resources.ApplyResources(this.FldFrame15, "FldFrame15");
			this.FldFrame15.Name = "FldFrame15";
			this.FldFrame15.TabStop = false;
			// 
			// cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE
			// 
			this.cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE.AllowDrop = true;
			this.cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE.BackColor = System.Drawing.SystemColors.Control;
			this.cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE.Caption = "DSDBM_RAP_SERIAL_PORT_BAUD_RATE";
			resources.ApplyResources(this.cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE, "cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE");
			this.cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE.ID = "DSDBM_RAP_SERIAL_PORT_BAUD_RATE";
			this.cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE.LabelWidthFactor = 0.5;
			this.cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE.Name = "cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE";
			this.cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE.NavigatorStream = 0;
			// 
			// cboDSDBM_RAP_LINK_LAYER_TYPE
			// 
			this.cboDSDBM_RAP_LINK_LAYER_TYPE.AllowDrop = true;
			this.cboDSDBM_RAP_LINK_LAYER_TYPE.BackColor = System.Drawing.SystemColors.Control;
			this.cboDSDBM_RAP_LINK_LAYER_TYPE.Caption = "DSDBM_RAP_LINK_LAYER_TYPE";
			resources.ApplyResources(this.cboDSDBM_RAP_LINK_LAYER_TYPE, "cboDSDBM_RAP_LINK_LAYER_TYPE");
			this.cboDSDBM_RAP_LINK_LAYER_TYPE.ID = "DSDBM_RAP_LINK_LAYER_TYPE";
			this.cboDSDBM_RAP_LINK_LAYER_TYPE.LabelWidthFactor = 0.5;
			this.cboDSDBM_RAP_LINK_LAYER_TYPE.Name = "cboDSDBM_RAP_LINK_LAYER_TYPE";
			this.cboDSDBM_RAP_LINK_LAYER_TYPE.NavigatorStream = 0;
			// 
			// cboDSDBM_RAP_SERIAL_PORT
			// 
			this.cboDSDBM_RAP_SERIAL_PORT.AllowDrop = true;
			this.cboDSDBM_RAP_SERIAL_PORT.BackColor = System.Drawing.SystemColors.Control;
			this.cboDSDBM_RAP_SERIAL_PORT.Caption = "DSDBM_RAP_SERIAL_PORT";
			resources.ApplyResources(this.cboDSDBM_RAP_SERIAL_PORT, "cboDSDBM_RAP_SERIAL_PORT");
			this.cboDSDBM_RAP_SERIAL_PORT.ID = "DSDBM_RAP_SERIAL_PORT";
			this.cboDSDBM_RAP_SERIAL_PORT.LabelWidthFactor = 0.5;
			this.cboDSDBM_RAP_SERIAL_PORT.Name = "cboDSDBM_RAP_SERIAL_PORT";
			this.cboDSDBM_RAP_SERIAL_PORT.NavigatorStream = 0;
			// 
			// chkDSDBM_DATA_RAP_ENABLED
			// 
			this.chkDSDBM_DATA_RAP_ENABLED.AllowDrop = true;
			this.chkDSDBM_DATA_RAP_ENABLED.BackColor = System.Drawing.SystemColors.Control;
			this.chkDSDBM_DATA_RAP_ENABLED.Caption = "DSDBM_DATA_RAP_ENABLED";
			resources.ApplyResources(this.chkDSDBM_DATA_RAP_ENABLED, "chkDSDBM_DATA_RAP_ENABLED");
			this.chkDSDBM_DATA_RAP_ENABLED.ID = "DSDBM_DATA_RAP_ENABLED";
			this.chkDSDBM_DATA_RAP_ENABLED.LabelWidthFactor = 0.5;
			this.chkDSDBM_DATA_RAP_ENABLED.Name = "chkDSDBM_DATA_RAP_ENABLED";
			this.chkDSDBM_DATA_RAP_ENABLED.NavigatorStream = 0;
			this.chkDSDBM_DATA_RAP_ENABLED.Value = 0;
			// 
			// TabPage5
			// 
			this.TabPage5.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage5.Controls.Add(this.radioLogging1);
			resources.ApplyResources(this.TabPage5, "TabPage5");
			this.TabPage5.Name = "TabPage5";
			// 
			// radioLogging1
			// 
			resources.ApplyResources(this.radioLogging1, "radioLogging1");
			this.radioLogging1.Name = "radioLogging1";
			// 
			// usrctlGartenoRadioAPITriMode
			// 
			resources.ApplyResources(this, "$this");
			this.Controls.Add(this.TabControl0);
			this.Name = "usrctlGartenoRadioAPITriMode";
			this.Controls.SetChildIndex(this.TabControl0, 0);
			this.TabControl0.ResumeLayout(false);
			this.TabPage0.ResumeLayout(false);
			this.fldFrame5.ResumeLayout(false);
			this.fldFrame2.ResumeLayout(false);
			this.fldFrame3.ResumeLayout(false);
			this.fldFrame1.ResumeLayout(false);
			this.fldFrame4.ResumeLayout(false);
			this.TabPage1.ResumeLayout(false);
			this.fldFrame8.ResumeLayout(false);
			this.fldFrame7.ResumeLayout(false);
			this.fldFrame6.ResumeLayout(false);
			this.TabPage2.ResumeLayout(false);
			this.fldFrame10.ResumeLayout(false);
			this.fldFrame9.ResumeLayout(false);
			this.TabPage3.ResumeLayout(false);
			this._gpsSyncFrame.ResumeLayout(false);
			this.fraGPSModem.ResumeLayout(false);
			this.TabPage4.ResumeLayout(false);
			this.FldFrame15.ResumeLayout(false);
			this.TabPage5.ResumeLayout(false);
			this.ResumeLayout(false);
		}
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.TabControl TabControl0;
		private System.Windows.Forms.TabPage TabPage0;
		private UI.fldFrame fldFrame5;
		private UI.fldComboField IOPCTS;
		private UI.fldComboField IOPRTS;
		private UI.fldFrame fldFrame2;
		private UI.fldComboField DataCCDIPort;
		private UI.fldFrame fldFrame3;
		private UI.fldComboField DataTMBaudRate;
		private UI.fldComboField DataTMFlowControl;
		private UI.fldCheckboxField DSDBM_DATA_CCDI_ENABLED;
		private UI.fldFrame fldFrame1;
		private UI.fldComboField DataCMFlowControl;
		private UI.fldComboField DataCMBaudRate;
		private UI.fldFrame fldFrame4;
		private UI.fldTextField DataXoff;
		private UI.fldTextField DataXon;
		private System.Windows.Forms.TabPage TabPage1;
		private System.Windows.Forms.TabPage TabPage2;
		private UI.fldFrame fldFrame10;
		private UI.fldTextField DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX;
		private UI.fldComboField DSDBM_DATA_APCO_CAI_CCDI_TYPE;
		private UI.fldTextField DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING;
		private UI.fldTextField DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY;
		private UI.fldFrame fldFrame9;
		private UI.fldComboField DSDBM_DATA_FFSK_BAUD_RATE;
		private UI.fldTextField DataLeadOutDelay;
		private UI.fldCheckboxField MuteOnFFSKReceiving;
		private UI.fldCheckboxField DataIgnoreSubAud;
		private UI.fldTextField DataLeadInDelay;
		private System.Windows.Forms.TabPage TabPage3;
		private UI.fldFrame fraGPSModem;
		private UI.fldCheckboxField DSDBM_GPS_SERIAL_PORT_ENABLED;
		private UI.fldTextField GPSConnectionTimeOut;
		private UI.fldComboField GPSSerialPort;
		private UI.fldComboField GPSBaudRate;
		/// <summary>
		/// Unlike the other pages, this one is internal, so code elsewhere in the assembly can
		/// reach it.
		/// </summary>
		internal System.Windows.Forms.TabPage TabPage4;
		private UI.fldFrame FldFrame15;
		private UI.fldComboField cboDSDBM_RAP_SERIAL_PORT_BAUD_RATE;
		private UI.fldComboField cboDSDBM_RAP_LINK_LAYER_TYPE;
		private UI.fldComboField cboDSDBM_RAP_SERIAL_PORT;
		private UI.fldCheckboxField chkDSDBM_DATA_RAP_ENABLED;
		private UI.fldFrame _gpsSyncFrame;
		/// <summary>
		/// Like the RAP fields, its ID is not its control Name.
		/// </summary>
		private UI.fldCheckboxField _gpsSyncField;
		private UI.fldFrame fldFrame8;
		private UI.fldCheckboxField DataIgnoreEsc;
		private UI.fldCheckboxField DataOptionsEnabled;
		private UI.fldFrame fldFrame7;
		private UI.fldCheckboxField CCDIProgressMessageEnabled;
		private UI.fldFrame fldFrame6;
		private UI.fldComboField DataPowerupState;
		private UI.fldCheckboxField DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE;
		private UI.fldCheckboxField DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS;
		private System.Windows.Forms.TabPage TabPage5;
		private UI.GlobalUI.RadioLogging radioLogging1;
	}
}
