#pragma warning disable 1591

namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlGartenoRadioAPI9400 : UI.XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlGartenoRadioAPI9400()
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

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance",
                                                         "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources =
                new System.ComponentModel.ComponentResourceManager(typeof(
                        usrctlGartenoRadioAPI9400));
            this.TabControl0 = new System.Windows.Forms.TabControl();
            this.TabPage0 = new System.Windows.Forms.TabPage();
            this.fldFrame5 = new fldFrame();
            this.IOPCTS = new fldComboField();
            this.IOPRTS = new fldComboField();
            this.fldFrame2 = new fldFrame();
            this.DataCCDIPort = new fldComboField();
            this.fldFrame3 = new fldFrame();
            this.DataTMBaudRate = new fldComboField();
            this.DataTMFlowControl = new fldComboField();
            this.DSDBM_DATA_CCDI_ENABLED = new fldCheckboxField();
            this.fldFrame1 = new fldFrame();
            this.DataCMFlowControl = new fldComboField();
            this.DataCMBaudRate = new fldComboField();
            this.fldFrame4 = new fldFrame();
            this.DataXoff = new fldTextField();
            this.DataXon = new fldTextField();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.fldFrame8 = new fldFrame();
            this.DataIgnoreEsc = new fldCheckboxField();
            this.DataOptionsEnabled = new fldCheckboxField();
            this.fldFrame7 = new fldFrame();
            this.CCDIProgressMessageEnabled = new fldCheckboxField();
            this.fldFrame6 = new fldFrame();
            this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE = new fldCheckboxField();
            this.DataPowerupState = new fldComboField();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.fldFrame10 = new fldFrame();
            this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX = new fldTextField();
            this.DSDBM_DATA_APCO_CAI_CCDI_TYPE = new fldComboField();
            this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING = new fldTextField();
            this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY = new fldTextField();
            this.fldFrame9 = new fldFrame();
            this.DSDBM_DATA_FFSK_BAUD_RATE = new fldComboField();
            this.DataLeadOutDelay = new fldTextField();
            this.MuteOnFFSKReceiving = new fldCheckboxField();
            this.DataIgnoreSubAud = new fldCheckboxField();
            this.DataLeadInDelay = new fldTextField();
            this.TabPage4 = new System.Windows.Forms.TabPage();
            this._gpsSyncFrame = new fldFrame();
            this._gpsSyncField = new fldCheckboxField();
            this.fraGPSModem = new fldFrame();
            this.DSDBM_GPS_SERIAL_PORT_ENABLED = new fldCheckboxField();
            this.GPSConnectionTimeOut = new fldTextField();
            this.GPSSerialPort = new fldComboField();
            this.GPSBaudRate = new fldComboField();
            this.TabPage3 = new System.Windows.Forms.TabPage();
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
            this.TabPage4.SuspendLayout();
            this._gpsSyncFrame.SuspendLayout();
            this.fraGPSModem.SuspendLayout();
            this.TabPage3.SuspendLayout();
            this.SuspendLayout();
            //TabControl0
            resources.ApplyResources(this.TabControl0, "TabControl0");
            this.TabControl0.Controls.Add(this.TabPage0);
            this.TabControl0.Controls.Add(this.TabPage1);
            this.TabControl0.Controls.Add(this.TabPage2);
            this.TabControl0.Controls.Add(this.TabPage4);
            this.TabControl0.Controls.Add(this.TabPage3);
            this.TabControl0.Multiline = true;
            this.TabControl0.Name = "TabControl0";
            this.TabControl0.SelectedIndex = 0;
            this.TabControl0.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            //TabPage0
            this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage0.Controls.Add(this.fldFrame5);
            this.TabPage0.Controls.Add(this.fldFrame2);
            this.TabPage0.Controls.Add(this.fldFrame4);
            resources.ApplyResources(this.TabPage0, "TabPage0");
            this.TabPage0.Name = "TabPage0";
            //fldFrame5
            this.fldFrame5.Controls.Add(this.IOPCTS);
            this.fldFrame5.Controls.Add(this.IOPRTS);
            resources.ApplyResources(this.fldFrame5, "fldFrame5");
            this.fldFrame5.Name = "fldFrame5";
            this.fldFrame5.TabStop = false;
            //IOPCTS
            this.IOPCTS.AllowDrop = true;
            this.IOPCTS.BackColor = System.Drawing.SystemColors.Control;
            this.IOPCTS.Caption = "IOPCTS";
            resources.ApplyResources(this.IOPCTS, "IOPCTS");
            this.IOPCTS.ID = ((string)("IOPCTS"));
            this.IOPCTS.LabelWidthFactor = ((double)(0.4));
            this.IOPCTS.Name = "IOPCTS";
            this.IOPCTS.NavigatorStream = 0;
            //IOPRTS
            this.IOPRTS.AllowDrop = true;
            this.IOPRTS.BackColor = System.Drawing.SystemColors.Control;
            this.IOPRTS.Caption = "IOPRTS";
            resources.ApplyResources(this.IOPRTS, "IOPRTS");
            this.IOPRTS.ID = ((string)("IOPRTS"));
            this.IOPRTS.LabelWidthFactor = ((double)(0.4));
            this.IOPRTS.Name = "IOPRTS";
            this.IOPRTS.NavigatorStream = 0;
            //fldFrame2
            this.fldFrame2.Controls.Add(this.DataCCDIPort);
            this.fldFrame2.Controls.Add(this.fldFrame3);
            this.fldFrame2.Controls.Add(this.DSDBM_DATA_CCDI_ENABLED);
            this.fldFrame2.Controls.Add(this.fldFrame1);
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            //DataCCDIPort
            this.DataCCDIPort.AllowDrop = true;
            this.DataCCDIPort.BackColor = System.Drawing.SystemColors.Control;
            this.DataCCDIPort.Caption = "DataCCDIPort";
            resources.ApplyResources(this.DataCCDIPort, "DataCCDIPort");
            this.DataCCDIPort.ID = ((string)("DataCCDIPort"));
            this.DataCCDIPort.LabelWidthFactor = ((double)(0.5));
            this.DataCCDIPort.Name = "DataCCDIPort";
            this.DataCCDIPort.NavigatorStream = 0;
            //fldFrame3
            this.fldFrame3.Controls.Add(this.DataTMBaudRate);
            this.fldFrame3.Controls.Add(this.DataTMFlowControl);
            resources.ApplyResources(this.fldFrame3, "fldFrame3");
            this.fldFrame3.Name = "fldFrame3";
            this.fldFrame3.TabStop = false;
            //DataTMBaudRate
            this.DataTMBaudRate.AllowDrop = true;
            this.DataTMBaudRate.BackColor = System.Drawing.SystemColors.Control;
            this.DataTMBaudRate.Caption = "DataTMBaudRate";
            resources.ApplyResources(this.DataTMBaudRate, "DataTMBaudRate");
            this.DataTMBaudRate.ID = ((string)("DataTMBaudRate"));
            this.DataTMBaudRate.LabelWidthFactor = ((double)(0.5));
            this.DataTMBaudRate.Name = "DataTMBaudRate";
            this.DataTMBaudRate.NavigatorStream = 0;
            //DataTMFlowControl
            this.DataTMFlowControl.AllowDrop = true;
            this.DataTMFlowControl.BackColor = System.Drawing.SystemColors.Control;
            this.DataTMFlowControl.Caption = "DataTMFlowControl";
            resources.ApplyResources(this.DataTMFlowControl, "DataTMFlowControl");
            this.DataTMFlowControl.ID = ((string)("DataTMFlowControl"));
            this.DataTMFlowControl.LabelWidthFactor = ((double)(0.5));
            this.DataTMFlowControl.Name = "DataTMFlowControl";
            this.DataTMFlowControl.NavigatorStream = 0;
            //DSDBM_DATA_CCDI_ENABLED
            this.DSDBM_DATA_CCDI_ENABLED.AllowDrop = true;
            this.DSDBM_DATA_CCDI_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DATA_CCDI_ENABLED.Caption = "DSDBM_DATA_CCDI_ENABLED";
            resources.ApplyResources(this.DSDBM_DATA_CCDI_ENABLED, "DSDBM_DATA_CCDI_ENABLED");
            this.DSDBM_DATA_CCDI_ENABLED.ID = ((string)("DSDBM_DATA_CCDI_ENABLED"));
            this.DSDBM_DATA_CCDI_ENABLED.LabelWidthFactor = ((double)(0.5));
            this.DSDBM_DATA_CCDI_ENABLED.Name = "DSDBM_DATA_CCDI_ENABLED";
            this.DSDBM_DATA_CCDI_ENABLED.NavigatorStream = 0;
            this.DSDBM_DATA_CCDI_ENABLED.Value = 0;
            //fldFrame1
            this.fldFrame1.Controls.Add(this.DataCMFlowControl);
            this.fldFrame1.Controls.Add(this.DataCMBaudRate);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            //DataCMFlowControl
            this.DataCMFlowControl.AllowDrop = true;
            this.DataCMFlowControl.BackColor = System.Drawing.SystemColors.Control;
            this.DataCMFlowControl.Caption = "DataCMFlowControl";
            resources.ApplyResources(this.DataCMFlowControl, "DataCMFlowControl");
            this.DataCMFlowControl.ID = ((string)("DataCMFlowControl"));
            this.DataCMFlowControl.LabelWidthFactor = ((double)(0.5));
            this.DataCMFlowControl.Name = "DataCMFlowControl";
            this.DataCMFlowControl.NavigatorStream = 0;
            //DataCMBaudRate
            this.DataCMBaudRate.AllowDrop = true;
            this.DataCMBaudRate.BackColor = System.Drawing.SystemColors.Control;
            this.DataCMBaudRate.Caption = "DataCMBaudRate";
            resources.ApplyResources(this.DataCMBaudRate, "DataCMBaudRate");
            this.DataCMBaudRate.ID = ((string)("DataCMBaudRate"));
            this.DataCMBaudRate.LabelWidthFactor = ((double)(0.5));
            this.DataCMBaudRate.Name = "DataCMBaudRate";
            this.DataCMBaudRate.NavigatorStream = 0;
            //fldFrame4
            this.fldFrame4.Controls.Add(this.DataXoff);
            this.fldFrame4.Controls.Add(this.DataXon);
            resources.ApplyResources(this.fldFrame4, "fldFrame4");
            this.fldFrame4.Name = "fldFrame4";
            this.fldFrame4.TabStop = false;
            //DataXoff
            this.DataXoff.BackColor = System.Drawing.SystemColors.Control;
            this.DataXoff.Caption = "DataXoff";
            resources.ApplyResources(this.DataXoff, "DataXoff");
            this.DataXoff.ID = ((string)("DataXoff"));
            this.DataXoff.LabelWidthFactor = ((double)(0.4));
            this.DataXoff.Name = "DataXoff";
            this.DataXoff.NavigatorStream = 0;
            this.DataXoff.ReadOnly = false;
            //DataXon
            this.DataXon.BackColor = System.Drawing.SystemColors.Control;
            this.DataXon.Caption = "DataXon";
            resources.ApplyResources(this.DataXon, "DataXon");
            this.DataXon.ID = ((string)("DataXon"));
            this.DataXon.LabelWidthFactor = ((double)(0.4));
            this.DataXon.Name = "DataXon";
            this.DataXon.NavigatorStream = 0;
            this.DataXon.ReadOnly = false;
            //TabPage1
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this.fldFrame8);
            this.TabPage1.Controls.Add(this.fldFrame7);
            this.TabPage1.Controls.Add(this.fldFrame6);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            //fldFrame8
            this.fldFrame8.Controls.Add(this.DataIgnoreEsc);
            this.fldFrame8.Controls.Add(this.DataOptionsEnabled);
            resources.ApplyResources(this.fldFrame8, "fldFrame8");
            this.fldFrame8.Name = "fldFrame8";
            this.fldFrame8.TabStop = false;
            //DataIgnoreEsc
            this.DataIgnoreEsc.AllowDrop = true;
            this.DataIgnoreEsc.BackColor = System.Drawing.SystemColors.Control;
            this.DataIgnoreEsc.Caption = "DataIgnoreEsc";
            resources.ApplyResources(this.DataIgnoreEsc, "DataIgnoreEsc");
            this.DataIgnoreEsc.ID = ((string)("DataIgnoreEsc"));
            this.DataIgnoreEsc.LabelWidthFactor = ((double)(0.5));
            this.DataIgnoreEsc.Name = "DataIgnoreEsc";
            this.DataIgnoreEsc.NavigatorStream = 0;
            this.DataIgnoreEsc.Value = 0;
            //DataOptionsEnabled
            this.DataOptionsEnabled.AllowDrop = true;
            this.DataOptionsEnabled.BackColor = System.Drawing.SystemColors.Control;
            this.DataOptionsEnabled.Caption = "DataOptionsEnabled";
            resources.ApplyResources(this.DataOptionsEnabled, "DataOptionsEnabled");
            this.DataOptionsEnabled.ID = ((string)("DataOptionsEnabled"));
            this.DataOptionsEnabled.LabelWidthFactor = ((double)(0.5));
            this.DataOptionsEnabled.Name = "DataOptionsEnabled";
            this.DataOptionsEnabled.NavigatorStream = 0;
            this.DataOptionsEnabled.Value = 0;
            //fldFrame7
            this.fldFrame7.Controls.Add(this.CCDIProgressMessageEnabled);
            resources.ApplyResources(this.fldFrame7, "fldFrame7");
            this.fldFrame7.Name = "fldFrame7";
            this.fldFrame7.TabStop = false;
            //CCDIProgressMessageEnabled
            this.CCDIProgressMessageEnabled.AllowDrop = true;
            this.CCDIProgressMessageEnabled.BackColor = System.Drawing.SystemColors.Control;
            this.CCDIProgressMessageEnabled.Caption = "CCDIProgressMessageEnabled";
            resources.ApplyResources(this.CCDIProgressMessageEnabled, "CCDIProgressMessageEnabled");
            this.CCDIProgressMessageEnabled.ID = ((string)("CCDIProgressMessageEnabled"));
            this.CCDIProgressMessageEnabled.LabelWidthFactor = ((double)(0.5));
            this.CCDIProgressMessageEnabled.Name = "CCDIProgressMessageEnabled";
            this.CCDIProgressMessageEnabled.NavigatorStream = 0;
            this.CCDIProgressMessageEnabled.Value = 0;
            //fldFrame6
            this.fldFrame6.Controls.Add(this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE);
            this.fldFrame6.Controls.Add(this.DataPowerupState);
            resources.ApplyResources(this.fldFrame6, "fldFrame6");
            this.fldFrame6.Name = "fldFrame6";
            this.fldFrame6.TabStop = false;
            //DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE
            this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.AllowDrop = true;
            this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.Caption = "DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE";
            resources.ApplyResources(this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE, "DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE");
            this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.ID = ((string)("DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE"));
            this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.LabelWidthFactor = ((double)(0.5));
            this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.Name = "DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE";
            this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.NavigatorStream = 0;
            this.DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE.Value = 0;
            //DataPowerupState
            this.DataPowerupState.AllowDrop = true;
            this.DataPowerupState.BackColor = System.Drawing.SystemColors.Control;
            this.DataPowerupState.Caption = "DataPowerupState";
            resources.ApplyResources(this.DataPowerupState, "DataPowerupState");
            this.DataPowerupState.ID = ((string)("DataPowerupState"));
            this.DataPowerupState.LabelWidthFactor = ((double)(0.5));
            this.DataPowerupState.Name = "DataPowerupState";
            this.DataPowerupState.NavigatorStream = 0;
            //TabPage2
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(this.fldFrame10);
            this.TabPage2.Controls.Add(this.fldFrame9);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            //fldFrame10
            this.fldFrame10.Controls.Add(this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX);
            this.fldFrame10.Controls.Add(this.DSDBM_DATA_APCO_CAI_CCDI_TYPE);
            this.fldFrame10.Controls.Add(this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING);
            this.fldFrame10.Controls.Add(this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY);
            resources.ApplyResources(this.fldFrame10, "fldFrame10");
            this.fldFrame10.Name = "fldFrame10";
            this.fldFrame10.TabStop = false;
            //DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX
            this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.Caption = "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX";
            resources.ApplyResources(this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX, "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX");
            this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.ID = ((string)("DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX"));
            this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.LabelWidthFactor = ((double)(0.6));
            this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.Name = "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX";
            this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.NavigatorStream = 0;
            this.DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX.ReadOnly = false;
            //DSDBM_DATA_APCO_CAI_CCDI_TYPE
            this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.AllowDrop = true;
            this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.Caption = "DSDBM_DATA_APCO_CAI_CCDI_TYPE";
            resources.ApplyResources(this.DSDBM_DATA_APCO_CAI_CCDI_TYPE, "DSDBM_DATA_APCO_CAI_CCDI_TYPE");
            this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.ID = ((string)("DSDBM_DATA_APCO_CAI_CCDI_TYPE"));
            this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.LabelWidthFactor = ((double)(0.6));
            this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.Name = "DSDBM_DATA_APCO_CAI_CCDI_TYPE";
            this.DSDBM_DATA_APCO_CAI_CCDI_TYPE.NavigatorStream = 0;
            //DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING
            this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.Caption = "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING";
            resources.ApplyResources(this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING, "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING");
            this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.ID = ((string)("DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING"));
            this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.LabelWidthFactor = ((double)(0.6));
            this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.Name = "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING";
            this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.NavigatorStream = 0;
            this.DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING.ReadOnly = false;
            //DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY
            this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.Caption = "DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY";
            resources.ApplyResources(this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY, "DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY");
            this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.ID = ((string)("DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY"));
            this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.LabelWidthFactor = ((double)(0.6));
            this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.Name = "DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY";
            this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.NavigatorStream = 0;
            this.DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY.ReadOnly = false;
            //fldFrame9
            this.fldFrame9.Controls.Add(this.DSDBM_DATA_FFSK_BAUD_RATE);
            this.fldFrame9.Controls.Add(this.DataLeadOutDelay);
            this.fldFrame9.Controls.Add(this.MuteOnFFSKReceiving);
            this.fldFrame9.Controls.Add(this.DataIgnoreSubAud);
            this.fldFrame9.Controls.Add(this.DataLeadInDelay);
            resources.ApplyResources(this.fldFrame9, "fldFrame9");
            this.fldFrame9.Name = "fldFrame9";
            this.fldFrame9.TabStop = false;
            //DSDBM_DATA_FFSK_BAUD_RATE
            this.DSDBM_DATA_FFSK_BAUD_RATE.AllowDrop = true;
            this.DSDBM_DATA_FFSK_BAUD_RATE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DATA_FFSK_BAUD_RATE.Caption = "DSDBM_DATA_FFSK_BAUD_RATE";
            resources.ApplyResources(this.DSDBM_DATA_FFSK_BAUD_RATE, "DSDBM_DATA_FFSK_BAUD_RATE");
            this.DSDBM_DATA_FFSK_BAUD_RATE.ID = ((string)("DSDBM_DATA_FFSK_BAUD_RATE"));
            this.DSDBM_DATA_FFSK_BAUD_RATE.LabelWidthFactor = ((double)(0.6));
            this.DSDBM_DATA_FFSK_BAUD_RATE.Name = "DSDBM_DATA_FFSK_BAUD_RATE";
            this.DSDBM_DATA_FFSK_BAUD_RATE.NavigatorStream = 0;
            //DataLeadOutDelay
            this.DataLeadOutDelay.BackColor = System.Drawing.SystemColors.Control;
            this.DataLeadOutDelay.Caption = "DataLeadOutDelay";
            resources.ApplyResources(this.DataLeadOutDelay, "DataLeadOutDelay");
            this.DataLeadOutDelay.ID = ((string)("DataLeadOutDelay"));
            this.DataLeadOutDelay.LabelWidthFactor = ((double)(0.6));
            this.DataLeadOutDelay.Name = "DataLeadOutDelay";
            this.DataLeadOutDelay.NavigatorStream = 0;
            this.DataLeadOutDelay.ReadOnly = false;
            //MuteOnFFSKReceiving
            this.MuteOnFFSKReceiving.AllowDrop = true;
            this.MuteOnFFSKReceiving.BackColor = System.Drawing.SystemColors.Control;
            this.MuteOnFFSKReceiving.Caption = "MuteOnFFSKReceiving";
            resources.ApplyResources(this.MuteOnFFSKReceiving, "MuteOnFFSKReceiving");
            this.MuteOnFFSKReceiving.ID = ((string)("MuteOnFFSKReceiving"));
            this.MuteOnFFSKReceiving.LabelWidthFactor = ((double)(0.6));
            this.MuteOnFFSKReceiving.Name = "MuteOnFFSKReceiving";
            this.MuteOnFFSKReceiving.NavigatorStream = 0;
            this.MuteOnFFSKReceiving.Value = 0;
            //DataIgnoreSubAud
            this.DataIgnoreSubAud.AllowDrop = true;
            this.DataIgnoreSubAud.BackColor = System.Drawing.SystemColors.Control;
            this.DataIgnoreSubAud.Caption = "DataIgnoreSubAud";
            resources.ApplyResources(this.DataIgnoreSubAud, "DataIgnoreSubAud");
            this.DataIgnoreSubAud.ID = ((string)("DataIgnoreSubAud"));
            this.DataIgnoreSubAud.LabelWidthFactor = ((double)(0.6));
            this.DataIgnoreSubAud.Name = "DataIgnoreSubAud";
            this.DataIgnoreSubAud.NavigatorStream = 0;
            this.DataIgnoreSubAud.Value = 0;
            //DataLeadInDelay
            this.DataLeadInDelay.BackColor = System.Drawing.SystemColors.Control;
            this.DataLeadInDelay.Caption = "DataLeadInDelay";
            resources.ApplyResources(this.DataLeadInDelay, "DataLeadInDelay");
            this.DataLeadInDelay.ID = ((string)("DataLeadInDelay"));
            this.DataLeadInDelay.LabelWidthFactor = ((double)(0.6));
            this.DataLeadInDelay.Name = "DataLeadInDelay";
            this.DataLeadInDelay.NavigatorStream = 0;
            this.DataLeadInDelay.ReadOnly = false;
            //TabPage4
            this.TabPage4.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage4.Controls.Add(this._gpsSyncFrame);
            this.TabPage4.Controls.Add(this.fraGPSModem);
            resources.ApplyResources(this.TabPage4, "TabPage4");
            this.TabPage4.Name = "TabPage4";
            //_gpsSyncFrame
            this._gpsSyncFrame.Controls.Add(this._gpsSyncField);
            resources.ApplyResources(this._gpsSyncFrame, "_gpsSyncFrame");
            this._gpsSyncFrame.Name = "_gpsSyncFrame";
            this._gpsSyncFrame.TabStop = false;
            //_gpsSyncField
            this._gpsSyncField.AllowDrop = true;
            this._gpsSyncField.BackColor = System.Drawing.SystemColors.Control;
            this._gpsSyncField.Caption = "DSDBM_SYNC_CLOCK_FROM_GPS";
            resources.ApplyResources(this._gpsSyncField, "_gpsSyncField");
            this._gpsSyncField.ID = ((string)("DSDBM_SYNC_CLOCK_FROM_GPS"));
            this._gpsSyncField.LabelWidthFactor = ((double)(0.55));
            this._gpsSyncField.Name = "_gpsSyncField";
            this._gpsSyncField.NavigatorStream = 0;
            this._gpsSyncField.Value = 0;
            //fraGPSModem
            this.fraGPSModem.BackColor = System.Drawing.SystemColors.Control;
            this.fraGPSModem.Controls.Add(this.DSDBM_GPS_SERIAL_PORT_ENABLED);
            this.fraGPSModem.Controls.Add(this.GPSConnectionTimeOut);
            this.fraGPSModem.Controls.Add(this.GPSSerialPort);
            this.fraGPSModem.Controls.Add(this.GPSBaudRate);
            resources.ApplyResources(this.fraGPSModem, "fraGPSModem");
            this.fraGPSModem.Name = "fraGPSModem";
            this.fraGPSModem.TabStop = false;
            //DSDBM_GPS_SERIAL_PORT_ENABLED
            this.DSDBM_GPS_SERIAL_PORT_ENABLED.AllowDrop = true;
            this.DSDBM_GPS_SERIAL_PORT_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_GPS_SERIAL_PORT_ENABLED.Caption = "DSDBM_GPS_SERIAL_PORT_ENABLED";
            resources.ApplyResources(this.DSDBM_GPS_SERIAL_PORT_ENABLED, "DSDBM_GPS_SERIAL_PORT_ENABLED");
            this.DSDBM_GPS_SERIAL_PORT_ENABLED.ID = ((string)("DSDBM_GPS_SERIAL_PORT_ENABLED"));
            this.DSDBM_GPS_SERIAL_PORT_ENABLED.LabelWidthFactor = ((double)(0.55));
            this.DSDBM_GPS_SERIAL_PORT_ENABLED.Name = "DSDBM_GPS_SERIAL_PORT_ENABLED";
            this.DSDBM_GPS_SERIAL_PORT_ENABLED.NavigatorStream = 0;
            this.DSDBM_GPS_SERIAL_PORT_ENABLED.Value = 0;
            //GPSConnectionTimeOut
            this.GPSConnectionTimeOut.BackColor = System.Drawing.SystemColors.Control;
            this.GPSConnectionTimeOut.Caption = "GPSConnectionTimeOut";
            resources.ApplyResources(this.GPSConnectionTimeOut, "GPSConnectionTimeOut");
            this.GPSConnectionTimeOut.ID = ((string)("GPSConnectionTimeOut"));
            this.GPSConnectionTimeOut.LabelWidthFactor = ((double)(0.55));
            this.GPSConnectionTimeOut.Name = "GPSConnectionTimeOut";
            this.GPSConnectionTimeOut.NavigatorStream = 0;
            this.GPSConnectionTimeOut.ReadOnly = false;
            //GPSSerialPort
            this.GPSSerialPort.AllowDrop = true;
            this.GPSSerialPort.BackColor = System.Drawing.SystemColors.Control;
            this.GPSSerialPort.Caption = "GPSSerialPort";
            resources.ApplyResources(this.GPSSerialPort, "GPSSerialPort");
            this.GPSSerialPort.ID = ((string)("GPSSerialPort"));
            this.GPSSerialPort.LabelWidthFactor = ((double)(0.55));
            this.GPSSerialPort.Name = "GPSSerialPort";
            this.GPSSerialPort.NavigatorStream = 0;
            //GPSBaudRate
            this.GPSBaudRate.AllowDrop = true;
            this.GPSBaudRate.BackColor = System.Drawing.SystemColors.Control;
            this.GPSBaudRate.Caption = "GPSBaudRate";
            resources.ApplyResources(this.GPSBaudRate, "GPSBaudRate");
            this.GPSBaudRate.ID = ((string)("GPSBaudRate"));
            this.GPSBaudRate.LabelWidthFactor = ((double)(0.55));
            this.GPSBaudRate.Name = "GPSBaudRate";
            this.GPSBaudRate.NavigatorStream = 0;
            //TabPage3
            this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage3.Controls.Add(this.radioLogging1);
            resources.ApplyResources(this.TabPage3, "TabPage3");
            this.TabPage3.Name = "TabPage3";
            //radioLogging1
            resources.ApplyResources(this.radioLogging1, "radioLogging1");
            this.radioLogging1.Name = "radioLogging1";
            //usrctlGartenoRadioAPI9400
            this.Controls.Add(this.TabControl0);
            this.Name = "usrctlGartenoRadioAPI9400";
            resources.ApplyResources(this, "$this");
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
            this.TabPage4.ResumeLayout(false);
            this._gpsSyncFrame.ResumeLayout(false);
            this.fraGPSModem.ResumeLayout(false);
            this.TabPage3.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        private System.Windows.Forms.TabControl TabControl0;
        private System.Windows.Forms.TabPage TabPage0;
        private fldFrame fldFrame5;
        private fldComboField IOPCTS;
        private fldComboField IOPRTS;
        private fldFrame fldFrame2;
        private fldComboField DataCCDIPort;
        private fldFrame fldFrame3;
        private fldComboField DataTMBaudRate;
        private fldComboField DataTMFlowControl;
        private fldCheckboxField DSDBM_DATA_CCDI_ENABLED;
        private fldFrame fldFrame1;
        private fldComboField DataCMFlowControl;
        private fldComboField DataCMBaudRate;
        private fldFrame fldFrame4;
        private fldTextField DataXoff;
        private fldTextField DataXon;
        private System.Windows.Forms.TabPage TabPage1;
        private fldFrame fldFrame8;
        private fldCheckboxField DataIgnoreEsc;
        private fldCheckboxField DataOptionsEnabled;
        private fldFrame fldFrame7;
        private fldCheckboxField CCDIProgressMessageEnabled;
        private fldFrame fldFrame6;
        private fldComboField DataPowerupState;
        private System.Windows.Forms.TabPage TabPage2;
        private fldFrame fldFrame10;
        private fldTextField DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX;
        private fldComboField DSDBM_DATA_APCO_CAI_CCDI_TYPE;
        private fldTextField DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING;
        private fldTextField DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY;
        private fldFrame fldFrame9;
        private fldComboField DSDBM_DATA_FFSK_BAUD_RATE;
        private fldTextField DataLeadOutDelay;
        private fldCheckboxField MuteOnFFSKReceiving;
        private fldCheckboxField DataIgnoreSubAud;
        private fldTextField DataLeadInDelay;
        private System.Windows.Forms.TabPage TabPage4;
        private fldFrame fraGPSModem;
        private fldCheckboxField DSDBM_GPS_SERIAL_PORT_ENABLED;
        private fldTextField GPSConnectionTimeOut;
        private fldComboField GPSSerialPort;
        private fldComboField GPSBaudRate;
        private fldCheckboxField DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE;
        private fldFrame _gpsSyncFrame;
        private fldCheckboxField _gpsSyncField;
        private System.Windows.Forms.TabPage TabPage3;
        private UI.GlobalUI.RadioLogging radioLogging1;
    }
}

#pragma warning restore 1591
