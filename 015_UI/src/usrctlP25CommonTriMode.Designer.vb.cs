/*
 * Builds a tabbed settings panel out of field controls grouped in frames across ten tab pages,
 * with a page navigator alongside it; every field carries an ID string and NavigatorStream 1, the
 * same stream as the navigator. The constructor calls InitializeComponent to create and lay out
 * every control, and then removes the data acquisition tab on portable tiers. InitializeComponent
 * suspends layout on every container first, then adds children and applies resources, and resumes
 * layout only at the end. Dispose releases the components container before handing off to the base
 * class.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
namespace UI
{
    /// <summary>
    /// The DesignerGenerated attribute marks this partial layout as designer-maintained, so runtime
    /// tweaks such as the tier check live in the constructor rather than in InitializeComponent.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlP25CommonTriMode : XPAUserControlBase
    {
        /// <summary>
        /// Any change to which tabs are visible has to follow InitializeComponent, because the tab
        /// pages do not exist until it runs.
        /// </summary>
        public usrctlP25CommonTriMode()
        {
            InitializeComponent();
            // The tab page is removed from TabPages rather than hidden. Its fields are still
            // created and configured, so code that reaches them through the _dataAcqTab field
            // still works on portable tiers.
            if (XpaCore.CommonGlobals.IsPortableTier(modProjectGlobals.TransformerInterface.TierName))
            {
                TabControl.TabPages.Remove(_dataAcqTab);
            }
        }

        // UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            // The finally block makes sure base.Dispose runs even if disposing the components
            // container throws.
            try
            {
                if (disposing)
                {
                    // The null check covers the case where nothing was ever assigned to
                    // components.
                    if (components != null)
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

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// The three IP address fields are locals, not fields, so they can only be reached through
        /// their parent frame's Controls, and their IDs come from resource strings rather than
        /// literals. SetChildIndex first moves fldCPNav to 0 and then TabControl to 0, which leaves
        /// TabControl at index 0 and the navigator at 1. Each ResumeLayout(false) call defers the
        /// actual layout pass.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlP25CommonTriMode));
            TabControl = new System.Windows.Forms.TabControl();
            TabPage0 = new System.Windows.Forms.TabPage();
            fldFrame11 = new UI.fldFrame();
            DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE = new UI.fldCheckboxField();
            fldFrame1 = new UI.fldFrame();
            DSDBM_NETWORK_USE_SHORT_FORM_DIALLING = new UI.fldCheckboxField();
            DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE = new UI.fldCheckboxField();
            DSDBM_NETWORK_APCO_UNIT_ID = new UI.fldTextField();
            DSDBM_APCO_TALK_PARTY_ID_DISPLAY = new UI.fldCheckboxField();
            DSDBM_NETWORK_TALKGROUP_SET_ID = new UI.fldIdTrackerField();
            DSDBM_NETWORK_CALLID_SET_ID = new UI.fldIdTrackerField();
            fldFrame2 = new UI.fldFrame();
            DSDBM_NETWORK_CALL_ALERT_TX_ENABLE = new UI.fldCheckboxField();
            DSDBM_NETWORK_CALL_ALERT_RX_ENABLE = new UI.fldCheckboxField();
            fldFrame3 = new UI.fldFrame();
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME = new UI.fldTextField();
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE = new UI.fldCheckboxField();
            TabPage1 = new System.Windows.Forms.TabPage();
            _frameIpBearer = new UI.fldFrame();
            DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY = new UI.fldCheckboxField();
            DSDBM_NETWORK_APCO_NAT_LIST_SET_ID = new UI.fldIdTrackerField();
            fldFrame10 = new UI.fldFrame();
            DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX = new UI.fldTextField();
            DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER = new UI.fldTextField();
            TabPage2 = new System.Windows.Forms.TabPage();
            fldFrame5 = new UI.fldFrame();
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION = new UI.fldComboField();
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST = new UI.fldTextField();
            fldFrame4 = new UI.fldFrame();
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE = new UI.fldCheckboxField();
            DSDBM_NETWORK_APCO_MESSAGEID_SET_ID = new UI.fldIdTrackerField();
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE = new UI.fldCheckboxField();
            TabPage3 = new System.Windows.Forms.TabPage();
            fldFrame12 = new UI.fldFrame();
            DSDBM_NETWORK_STATUSID_SET_ID = new UI.fldIdTrackerField();
            DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE = new UI.fldCheckboxField();
            fldFrame6 = new UI.fldFrame();
            DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE = new UI.fldCheckboxField();
            DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE = new UI.fldCheckboxField();
            fldLoneWorkerStatus = new UI.fldIdTrackerField();
            fldFrame7 = new UI.fldFrame();
            DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST = new UI.fldTextField();
            DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION = new UI.fldComboField();
            TabPage4 = new System.Windows.Forms.TabPage();
            fldFrame8 = new UI.fldFrame();
            DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE = new UI.fldCheckboxField();
            DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE = new UI.fldCheckboxField();
            DSDBM_NETWORK_INHIBIT_RX_ENABLE = new UI.fldCheckboxField();
            DSDBM_NETWORK_UNINHIBIT_RX_ENABLE = new UI.fldCheckboxField();
            DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID = new UI.fldComboField();
            grdRadioIDs = new UI.fldGridField();
            TabPage5 = new System.Windows.Forms.TabPage();
            fldFrame18 = new UI.fldFrame();
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE = new UI.fldComboField();
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE = new UI.fldComboField();
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING = new UI.fldCheckboxField();
            DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL = new UI.fldIdTrackerFieldLegacy();
            fldFrame15 = new UI.fldFrame();
            DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING = new UI.fldCheckboxField();
            DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL = new UI.fldIdTrackerFieldLegacy();
            fldFrame14 = new UI.fldFrame();
            fldIdTrackerField1 = new UI.fldIdTrackerFieldLegacy();
            DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE = new UI.fldComboField();
            DSDBM_NETWORK_APCO_ENCRYPT_MODE = new UI.fldComboField();
            fldFrame13 = new UI.fldFrame();
            DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF = new UI.fldCheckboxField();
            DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION = new UI.fldCheckboxField();
            DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION = new UI.fldCheckboxField();
            TabPage6 = new System.Windows.Forms.TabPage();
            fldFrame9 = new UI.fldFrame();
            DSDBM_VIRTUAL_KMF_PROFILE_ID = new UI.fldIdTrackerFieldLegacy();
            TabPage7 = new System.Windows.Forms.TabPage();
            fldFrame16 = new UI.fldFrame();
            DSDBM_APCO_TX_SHORT_RANDOM_RANGE = new UI.fldTextField();
            DSDBM_APCO_TX_RESP_RANDOM_RANGE = new UI.fldTextField();
            DSDBM_APCO_TX_LONG_RANDOM_RANGE = new UI.fldTextField();
            _transmissionTaggingTab = new System.Windows.Forms.TabPage();
            _frameStartupUdp = new UI.fldFrame();
            DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT = new UI.fldTextField();
            var startupMessageUdpIpDestAddress = new UI.fldIpAddressField();
            DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP = new UI.fldCheckboxField();
            _frameLocationUdp = new UI.fldFrame();
            DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT = new UI.fldTextField();
            var locationReportUdpIpDestAddress = new UI.fldIpAddressField();
            DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP = new UI.fldCheckboxField();
            _frameLocationConv = new UI.fldFrame();
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX = new UI.fldTextField();
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST = new UI.fldCheckboxField();
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS = new UI.fldTextField();
            _txTagProfileFrame = new UI.fldFrame();
            DSDBM_NETWORK_TX_TAG_PROFILE_ID = new UI.fldIdTrackerField();
            _dataAcqTab = new System.Windows.Forms.TabPage();
            _frameDataAcqUdpIp = new UI.fldFrame();
            DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT = new UI.fldTextField();
            var dataAcquisitionUdpIpDestAddress = new UI.fldIpAddressField();
            DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP = new UI.fldCheckboxField();
            _dataAcqProfileFrame = new UI.fldFrame();
            DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID = new UI.fldIdTrackerField();
            fldCPNav = new UI.fldPageNavigator();
            TabControl.SuspendLayout();
            TabPage0.SuspendLayout();
            fldFrame11.SuspendLayout();
            fldFrame1.SuspendLayout();
            fldFrame2.SuspendLayout();
            fldFrame3.SuspendLayout();
            TabPage1.SuspendLayout();
            _frameIpBearer.SuspendLayout();
            fldFrame10.SuspendLayout();
            TabPage2.SuspendLayout();
            fldFrame5.SuspendLayout();
            fldFrame4.SuspendLayout();
            TabPage3.SuspendLayout();
            fldFrame12.SuspendLayout();
            fldFrame6.SuspendLayout();
            fldFrame7.SuspendLayout();
            TabPage4.SuspendLayout();
            fldFrame8.SuspendLayout();
            TabPage5.SuspendLayout();
            fldFrame18.SuspendLayout();
            fldFrame15.SuspendLayout();
            fldFrame14.SuspendLayout();
            fldFrame13.SuspendLayout();
            TabPage6.SuspendLayout();
            fldFrame9.SuspendLayout();
            TabPage7.SuspendLayout();
            fldFrame16.SuspendLayout();
            _transmissionTaggingTab.SuspendLayout();
            _frameStartupUdp.SuspendLayout();
            _frameLocationUdp.SuspendLayout();
            _frameLocationConv.SuspendLayout();
            _txTagProfileFrame.SuspendLayout();
            _dataAcqTab.SuspendLayout();
            _frameDataAcqUdpIp.SuspendLayout();
            _dataAcqProfileFrame.SuspendLayout();
            SuspendLayout();
            // 
            // TabControl
            // 
            resources.ApplyResources(TabControl, "TabControl");
            TabControl.Controls.Add(TabPage0);
            TabControl.Controls.Add(TabPage1);
            TabControl.Controls.Add(TabPage2);
            TabControl.Controls.Add(TabPage3);
            TabControl.Controls.Add(TabPage4);
            TabControl.Controls.Add(TabPage5);
            TabControl.Controls.Add(TabPage6);
            TabControl.Controls.Add(TabPage7);
            TabControl.Controls.Add(_transmissionTaggingTab);
            TabControl.Controls.Add(_dataAcqTab);
            TabControl.Multiline = true;
            TabControl.Name = "TabControl";
            TabControl.SelectedIndex = 0;
            TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // TabPage0
            // 
            TabPage0.BackColor = System.Drawing.SystemColors.Control;
            TabPage0.Controls.Add(fldFrame11);
            TabPage0.Controls.Add(fldFrame1);
            TabPage0.Controls.Add(fldFrame2);
            TabPage0.Controls.Add(fldFrame3);
            resources.ApplyResources(TabPage0, "TabPage0");
            TabPage0.Name = "TabPage0";
            // 
            // fldFrame11
            // 
            fldFrame11.Controls.Add(DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE);
            resources.ApplyResources(fldFrame11, "fldFrame11");
            fldFrame11.Name = "fldFrame11";
            fldFrame11.TabStop = false;
            // 
            // DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE
            // 
            DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.Caption = "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE, "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE");
            DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.ID = "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE";
            DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.Name = "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE";
            DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // fldFrame1
            // 
            fldFrame1.Controls.Add(DSDBM_NETWORK_USE_SHORT_FORM_DIALLING);
            fldFrame1.Controls.Add(DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE);
            fldFrame1.Controls.Add(DSDBM_NETWORK_APCO_UNIT_ID);
            fldFrame1.Controls.Add(DSDBM_APCO_TALK_PARTY_ID_DISPLAY);
            fldFrame1.Controls.Add(DSDBM_NETWORK_TALKGROUP_SET_ID);
            fldFrame1.Controls.Add(DSDBM_NETWORK_CALLID_SET_ID);
            resources.ApplyResources(fldFrame1, "fldFrame1");
            fldFrame1.Name = "fldFrame1";
            fldFrame1.TabStop = false;
            // 
            // DSDBM_NETWORK_USE_SHORT_FORM_DIALLING
            // 
            DSDBM_NETWORK_USE_SHORT_FORM_DIALLING.AllowDrop = true;
            DSDBM_NETWORK_USE_SHORT_FORM_DIALLING.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_USE_SHORT_FORM_DIALLING.Caption = "DSDBM_NETWORK_USE_SHORT_FORM_DIALLING";
            resources.ApplyResources(DSDBM_NETWORK_USE_SHORT_FORM_DIALLING, "DSDBM_NETWORK_USE_SHORT_FORM_DIALLING");
            DSDBM_NETWORK_USE_SHORT_FORM_DIALLING.ID = "DSDBM_NETWORK_USE_SHORT_FORM_DIALLING";
            DSDBM_NETWORK_USE_SHORT_FORM_DIALLING.LabelWidthFactor = 0.5;
            DSDBM_NETWORK_USE_SHORT_FORM_DIALLING.Name = "DSDBM_NETWORK_USE_SHORT_FORM_DIALLING";
            DSDBM_NETWORK_USE_SHORT_FORM_DIALLING.NavigatorStream = 1;
            DSDBM_NETWORK_USE_SHORT_FORM_DIALLING.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE
            // 
            DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.Caption = "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE, "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE");
            DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.ID = "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE";
            DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.LabelWidthFactor = 0.5;
            DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.Name = "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE";
            DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_APCO_UNIT_ID
            // 
            DSDBM_NETWORK_APCO_UNIT_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_UNIT_ID.Caption = "DSDBM_NETWORK_APCO_UNIT_ID";
            resources.ApplyResources(DSDBM_NETWORK_APCO_UNIT_ID, "DSDBM_NETWORK_APCO_UNIT_ID");
            DSDBM_NETWORK_APCO_UNIT_ID.ID = "DSDBM_NETWORK_APCO_UNIT_ID";
            DSDBM_NETWORK_APCO_UNIT_ID.LabelWidthFactor = 0.5;
            DSDBM_NETWORK_APCO_UNIT_ID.Name = "DSDBM_NETWORK_APCO_UNIT_ID";
            DSDBM_NETWORK_APCO_UNIT_ID.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_UNIT_ID.ReadOnly = false;
            // 
            // DSDBM_APCO_TALK_PARTY_ID_DISPLAY
            // 
            DSDBM_APCO_TALK_PARTY_ID_DISPLAY.AllowDrop = true;
            DSDBM_APCO_TALK_PARTY_ID_DISPLAY.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TALK_PARTY_ID_DISPLAY.Caption = "DSDBM_APCO_TALK_PARTY_ID_DISPLAY";
            resources.ApplyResources(DSDBM_APCO_TALK_PARTY_ID_DISPLAY, "DSDBM_APCO_TALK_PARTY_ID_DISPLAY");
            DSDBM_APCO_TALK_PARTY_ID_DISPLAY.ID = "DSDBM_APCO_TALK_PARTY_ID_DISPLAY";
            DSDBM_APCO_TALK_PARTY_ID_DISPLAY.LabelWidthFactor = 0.5;
            DSDBM_APCO_TALK_PARTY_ID_DISPLAY.Name = "DSDBM_APCO_TALK_PARTY_ID_DISPLAY";
            DSDBM_APCO_TALK_PARTY_ID_DISPLAY.NavigatorStream = 1;
            DSDBM_APCO_TALK_PARTY_ID_DISPLAY.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_TALKGROUP_SET_ID
            // 
            DSDBM_NETWORK_TALKGROUP_SET_ID.AllowDrop = true;
            DSDBM_NETWORK_TALKGROUP_SET_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_TALKGROUP_SET_ID.Caption = "DSDBM_NETWORK_TALKGROUP_SET_ID";
            resources.ApplyResources(DSDBM_NETWORK_TALKGROUP_SET_ID, "DSDBM_NETWORK_TALKGROUP_SET_ID");
            DSDBM_NETWORK_TALKGROUP_SET_ID.ID = "DSDBM_NETWORK_TALKGROUP_SET_ID";
            DSDBM_NETWORK_TALKGROUP_SET_ID.LabelWidthFactor = 0.5;
            DSDBM_NETWORK_TALKGROUP_SET_ID.Name = "DSDBM_NETWORK_TALKGROUP_SET_ID";
            DSDBM_NETWORK_TALKGROUP_SET_ID.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_CALLID_SET_ID
            // 
            DSDBM_NETWORK_CALLID_SET_ID.AllowDrop = true;
            DSDBM_NETWORK_CALLID_SET_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_CALLID_SET_ID.Caption = "DSDBM_NETWORK_CALLID_SET_ID";
            resources.ApplyResources(DSDBM_NETWORK_CALLID_SET_ID, "DSDBM_NETWORK_CALLID_SET_ID");
            DSDBM_NETWORK_CALLID_SET_ID.ID = "DSDBM_NETWORK_CALLID_SET_ID";
            DSDBM_NETWORK_CALLID_SET_ID.LabelWidthFactor = 0.5;
            DSDBM_NETWORK_CALLID_SET_ID.Name = "DSDBM_NETWORK_CALLID_SET_ID";
            DSDBM_NETWORK_CALLID_SET_ID.NavigatorStream = 1;
            // 
            // fldFrame2
            // 
            fldFrame2.Controls.Add(DSDBM_NETWORK_CALL_ALERT_TX_ENABLE);
            fldFrame2.Controls.Add(DSDBM_NETWORK_CALL_ALERT_RX_ENABLE);
            resources.ApplyResources(fldFrame2, "fldFrame2");
            fldFrame2.Name = "fldFrame2";
            fldFrame2.TabStop = false;
            // 
            // DSDBM_NETWORK_CALL_ALERT_TX_ENABLE
            // 
            DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.Caption = "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_CALL_ALERT_TX_ENABLE, "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE");
            DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.ID = "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE";
            DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.Name = "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE";
            DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_CALL_ALERT_RX_ENABLE
            // 
            DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.Caption = "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_CALL_ALERT_RX_ENABLE, "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE");
            DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.ID = "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE";
            DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.Name = "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE";
            DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // fldFrame3
            // 
            fldFrame3.Controls.Add(DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME);
            fldFrame3.Controls.Add(DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE);
            resources.ApplyResources(fldFrame3, "fldFrame3");
            fldFrame3.Name = "fldFrame3";
            fldFrame3.TabStop = false;
            // 
            // DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME
            // 
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.Caption = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME";
            resources.ApplyResources(DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME, "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME");
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.ID = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME";
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.Name = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME";
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.NavigatorStream = 1;
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.ReadOnly = false;
            // 
            // DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE
            // 
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.Caption = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE, "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE");
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.ID = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE";
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.Name = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE";
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // TabPage1
            // 
            TabPage1.BackColor = System.Drawing.SystemColors.Control;
            TabPage1.Controls.Add(_frameIpBearer);
            TabPage1.Controls.Add(fldFrame10);
            resources.ApplyResources(TabPage1, "TabPage1");
            TabPage1.Name = "TabPage1";
            // 
            // _frameIpBearer
            // 
            _frameIpBearer.Controls.Add(DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY);
            _frameIpBearer.Controls.Add(DSDBM_NETWORK_APCO_NAT_LIST_SET_ID);
            resources.ApplyResources(_frameIpBearer, "_frameIpBearer");
            _frameIpBearer.Name = "_frameIpBearer";
            _frameIpBearer.TabStop = false;
            // 
            // DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY
            // 
            DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.AllowDrop = true;
            DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.Caption = "DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY";
            resources.ApplyResources(DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY, "DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY");
            DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.ID = "DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY";
            DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.Name = "DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY";
            DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.NavigatorStream = 1;
            DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_APCO_NAT_LIST_SET_ID
            // 
            DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.AllowDrop = true;
            DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.Caption = "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID";
            resources.ApplyResources(DSDBM_NETWORK_APCO_NAT_LIST_SET_ID, "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID");
            DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.ID = "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID";
            DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.Name = "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID";
            DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.NavigatorStream = 1;
            // 
            // fldFrame10
            // 
            fldFrame10.Controls.Add(DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX);
            fldFrame10.Controls.Add(DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER);
            resources.ApplyResources(fldFrame10, "fldFrame10");
            fldFrame10.Name = "fldFrame10";
            fldFrame10.TabStop = false;
            // 
            // DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX
            // 
            DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.Caption = "DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX";
            resources.ApplyResources(DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX, "DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX");
            DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.ID = "DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX";
            DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.Name = "DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX";
            DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.ReadOnly = false;
            // 
            // DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER
            // 
            DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.Caption = "DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER";
            resources.ApplyResources(DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER, "DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER");
            DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.ID = "DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER";
            DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.Name = "DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER";
            DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.ReadOnly = false;
            // 
            // TabPage2
            // 
            TabPage2.BackColor = System.Drawing.SystemColors.Control;
            TabPage2.Controls.Add(fldFrame5);
            TabPage2.Controls.Add(fldFrame4);
            resources.ApplyResources(TabPage2, "TabPage2");
            TabPage2.Name = "TabPage2";
            // 
            // fldFrame5
            // 
            fldFrame5.Controls.Add(DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION);
            fldFrame5.Controls.Add(DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST);
            resources.ApplyResources(fldFrame5, "fldFrame5");
            fldFrame5.Name = "fldFrame5";
            fldFrame5.TabStop = false;
            // 
            // DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION
            // 
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.AllowDrop = true;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.Caption = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION";
            resources.ApplyResources(DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION, "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION");
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.ID = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION";
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.LabelWidthFactor = 0.65;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.Name = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION";
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST
            // 
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.Caption = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST";
            resources.ApplyResources(DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST, "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST");
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.ID = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST";
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.LabelWidthFactor = 0.65;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.Name = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST";
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.ReadOnly = false;
            // 
            // fldFrame4
            // 
            fldFrame4.Controls.Add(DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE);
            fldFrame4.Controls.Add(DSDBM_NETWORK_APCO_MESSAGEID_SET_ID);
            fldFrame4.Controls.Add(DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE);
            resources.ApplyResources(fldFrame4, "fldFrame4");
            fldFrame4.Name = "fldFrame4";
            fldFrame4.TabStop = false;
            // 
            // DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE
            // 
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.Caption = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE, "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE");
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.ID = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE";
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.LabelWidthFactor = 0.65;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.Name = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE";
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_APCO_MESSAGEID_SET_ID
            // 
            DSDBM_NETWORK_APCO_MESSAGEID_SET_ID.AllowDrop = true;
            DSDBM_NETWORK_APCO_MESSAGEID_SET_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_MESSAGEID_SET_ID.Caption = "DSDBM_NETWORK_APCO_MESSAGEID_SET_ID";
            resources.ApplyResources(DSDBM_NETWORK_APCO_MESSAGEID_SET_ID, "DSDBM_NETWORK_APCO_MESSAGEID_SET_ID");
            DSDBM_NETWORK_APCO_MESSAGEID_SET_ID.ID = "DSDBM_NETWORK_APCO_MESSAGEID_SET_ID";
            DSDBM_NETWORK_APCO_MESSAGEID_SET_ID.LabelWidthFactor = 0.65;
            DSDBM_NETWORK_APCO_MESSAGEID_SET_ID.Name = "DSDBM_NETWORK_APCO_MESSAGEID_SET_ID";
            DSDBM_NETWORK_APCO_MESSAGEID_SET_ID.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE
            // 
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.Caption = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE, "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE");
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.ID = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE";
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.LabelWidthFactor = 0.65;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.Name = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE";
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // TabPage3
            // 
            TabPage3.BackColor = System.Drawing.SystemColors.Control;
            TabPage3.Controls.Add(fldFrame12);
            TabPage3.Controls.Add(fldFrame6);
            TabPage3.Controls.Add(fldFrame7);
            resources.ApplyResources(TabPage3, "TabPage3");
            TabPage3.Name = "TabPage3";
            // 
            // fldFrame12
            // 
            fldFrame12.Controls.Add(DSDBM_NETWORK_STATUSID_SET_ID);
            fldFrame12.Controls.Add(DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE);
            resources.ApplyResources(fldFrame12, "fldFrame12");
            fldFrame12.Name = "fldFrame12";
            fldFrame12.TabStop = false;
            // 
            // DSDBM_NETWORK_STATUSID_SET_ID
            // 
            DSDBM_NETWORK_STATUSID_SET_ID.AllowDrop = true;
            DSDBM_NETWORK_STATUSID_SET_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_STATUSID_SET_ID.Caption = "DSDBM_NETWORK_STATUSID_SET_ID";
            resources.ApplyResources(DSDBM_NETWORK_STATUSID_SET_ID, "DSDBM_NETWORK_STATUSID_SET_ID");
            DSDBM_NETWORK_STATUSID_SET_ID.ID = "DSDBM_NETWORK_STATUSID_SET_ID";
            DSDBM_NETWORK_STATUSID_SET_ID.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_STATUSID_SET_ID.Name = "DSDBM_NETWORK_STATUSID_SET_ID";
            DSDBM_NETWORK_STATUSID_SET_ID.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE
            // 
            DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.Caption = "DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE, "DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE");
            DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.ID = "DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE";
            DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.Name = "DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE";
            DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // fldFrame6
            // 
            fldFrame6.Controls.Add(DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE);
            fldFrame6.Controls.Add(DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE);
            fldFrame6.Controls.Add(fldLoneWorkerStatus);
            resources.ApplyResources(fldFrame6, "fldFrame6");
            fldFrame6.Name = "fldFrame6";
            fldFrame6.TabStop = false;
            // 
            // DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE
            // 
            DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.Caption = "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE, "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE");
            DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.ID = "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE";
            DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.Name = "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE";
            DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE
            // 
            DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.Caption = "DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE, "DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE");
            DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.ID = "DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE";
            DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.Name = "DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE";
            DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // fldLoneWorkerStatus
            // 
            fldLoneWorkerStatus.AllowDrop = true;
            fldLoneWorkerStatus.BackColor = System.Drawing.SystemColors.Control;
            fldLoneWorkerStatus.Caption = "DSDBM_NETWORK_APCO_LONEWORKER_STATUS";
            resources.ApplyResources(fldLoneWorkerStatus, "fldLoneWorkerStatus");
            fldLoneWorkerStatus.ID = "DSDBM_NETWORK_APCO_LONEWORKER_STATUS";
            fldLoneWorkerStatus.LabelWidthFactor = 0.6;
            fldLoneWorkerStatus.Name = "fldLoneWorkerStatus";
            fldLoneWorkerStatus.NavigatorStream = 1;
            // 
            // fldFrame7
            // 
            fldFrame7.Controls.Add(DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST);
            fldFrame7.Controls.Add(DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION);
            resources.ApplyResources(fldFrame7, "fldFrame7");
            fldFrame7.Name = "fldFrame7";
            fldFrame7.TabStop = false;
            // 
            // DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST
            // 
            DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.Caption = "DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST";
            resources.ApplyResources(DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST, "DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST");
            DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.ID = "DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST";
            DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.Name = "DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST";
            DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.NavigatorStream = 1;
            DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.ReadOnly = false;
            // 
            // DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION
            // 
            DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.AllowDrop = true;
            DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.Caption = "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION";
            resources.ApplyResources(DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION, "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION");
            DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.ID = "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION";
            DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.Name = "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION";
            DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.NavigatorStream = 1;
            // 
            // TabPage4
            // 
            TabPage4.BackColor = System.Drawing.SystemColors.Control;
            TabPage4.Controls.Add(fldFrame8);
            resources.ApplyResources(TabPage4, "TabPage4");
            TabPage4.Name = "TabPage4";
            // 
            // fldFrame8
            // 
            resources.ApplyResources(fldFrame8, "fldFrame8");
            fldFrame8.Controls.Add(DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE);
            fldFrame8.Controls.Add(DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE);
            fldFrame8.Controls.Add(DSDBM_NETWORK_INHIBIT_RX_ENABLE);
            fldFrame8.Controls.Add(DSDBM_NETWORK_UNINHIBIT_RX_ENABLE);
            fldFrame8.Controls.Add(DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID);
            fldFrame8.Controls.Add(grdRadioIDs);
            fldFrame8.Name = "fldFrame8";
            fldFrame8.TabStop = false;
            // 
            // DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE
            // 
            DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.Caption = "DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE, "DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE");
            DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.ID = "DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE";
            DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.Name = "DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE";
            DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE
            // 
            DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.Caption = "DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE, "DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE");
            DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.ID = "DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE";
            DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.Name = "DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE";
            DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_INHIBIT_RX_ENABLE
            // 
            DSDBM_NETWORK_INHIBIT_RX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_INHIBIT_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_INHIBIT_RX_ENABLE.Caption = "DSDBM_NETWORK_INHIBIT_RX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_INHIBIT_RX_ENABLE, "DSDBM_NETWORK_INHIBIT_RX_ENABLE");
            DSDBM_NETWORK_INHIBIT_RX_ENABLE.ID = "DSDBM_NETWORK_INHIBIT_RX_ENABLE";
            DSDBM_NETWORK_INHIBIT_RX_ENABLE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_INHIBIT_RX_ENABLE.Name = "DSDBM_NETWORK_INHIBIT_RX_ENABLE";
            DSDBM_NETWORK_INHIBIT_RX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_INHIBIT_RX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_UNINHIBIT_RX_ENABLE
            // 
            DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.Caption = "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_UNINHIBIT_RX_ENABLE, "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE");
            DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.ID = "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE";
            DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.Name = "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE";
            DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID
            // 
            DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.AllowDrop = true;
            DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.Caption = "DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID";
            resources.ApplyResources(DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID, "DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID");
            DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.ID = "DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID";
            DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.Name = "DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID";
            DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.NavigatorStream = 1;
            // 
            // grdRadioIDs
            // 
            grdRadioIDs.AllowUserToDeleteRows = true;
            resources.ApplyResources(grdRadioIDs, "grdRadioIDs");
            grdRadioIDs.BackColor = System.Drawing.SystemColors.Control;
            grdRadioIDs.ButtonAdd = true;
            grdRadioIDs.ButtonDelete = true;
            grdRadioIDs.ButtonRepeat = false;
            grdRadioIDs.Fields = "|DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID|0     |Text|0|";
            grdRadioIDs.ID = "RadioIDs";
            grdRadioIDs.Name = "grdRadioIDs";
            grdRadioIDs.Sortable = false;
            // 
            // TabPage5
            // 
            TabPage5.BackColor = System.Drawing.SystemColors.Control;
            TabPage5.Controls.Add(fldFrame18);
            TabPage5.Controls.Add(fldFrame15);
            TabPage5.Controls.Add(fldFrame14);
            TabPage5.Controls.Add(fldFrame13);
            resources.ApplyResources(TabPage5, "TabPage5");
            TabPage5.Name = "TabPage5";
            // 
            // fldFrame18
            // 
            fldFrame18.Controls.Add(DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE);
            fldFrame18.Controls.Add(DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE);
            fldFrame18.Controls.Add(DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING);
            fldFrame18.Controls.Add(DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL);
            resources.ApplyResources(fldFrame18, "fldFrame18");
            fldFrame18.Name = "fldFrame18";
            fldFrame18.TabStop = false;
            // 
            // DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE
            // 
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE.AllowDrop = true;
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE.Caption = "Encryption Mode";
            resources.ApplyResources(DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE, "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE");
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE.ID = "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE";
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE.Name = "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE";
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE
            // 
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE.AllowDrop = true;
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE.Caption = "Encryption Key Selection Type";
            resources.ApplyResources(DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE, "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE");
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE.ID = "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE";
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE.Name = "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE";
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING
            // 
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.AllowDrop = true;
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.Caption = "Use Voice Settings";
            resources.ApplyResources(DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING, "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING");
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.ID = "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING";
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.Name = "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING";
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL
            // 
            DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.AllowDrop = true;
            DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.Caption = "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL";
            resources.ApplyResources(DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL, "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL");
            DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.ID = "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL";
            DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.Name = "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL";
            DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.NavigatorStream = 1;
            // 
            // fldFrame15
            // 
            fldFrame15.Controls.Add(DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING);
            fldFrame15.Controls.Add(DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL);
            resources.ApplyResources(fldFrame15, "fldFrame15");
            fldFrame15.Name = "fldFrame15";
            fldFrame15.TabStop = false;
            // 
            // DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING
            // 
            DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING.AllowDrop = true;
            DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING.Caption = "Use Profile Settings";
            resources.ApplyResources(DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING, "DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING");
            DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING.ID = "DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING";
            DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING.Name = "DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING";
            DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL
            // 
            DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.AllowDrop = true;
            DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.Caption = "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL";
            resources.ApplyResources(DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL, "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL");
            DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.ID = "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL";
            DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.Name = "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL";
            DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.NavigatorStream = 1;
            // 
            // fldFrame14
            // 
            fldFrame14.Controls.Add(fldIdTrackerField1);
            fldFrame14.Controls.Add(DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE);
            fldFrame14.Controls.Add(DSDBM_NETWORK_APCO_ENCRYPT_MODE);
            resources.ApplyResources(fldFrame14, "fldFrame14");
            fldFrame14.Name = "fldFrame14";
            fldFrame14.TabStop = false;
            // 
            // fldIdTrackerField1
            // 
            fldIdTrackerField1.AllowDrop = true;
            fldIdTrackerField1.BackColor = System.Drawing.SystemColors.Control;
            fldIdTrackerField1.Caption = "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL";
            resources.ApplyResources(fldIdTrackerField1, "fldIdTrackerField1");
            fldIdTrackerField1.ID = "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL";
            fldIdTrackerField1.LabelWidthFactor = 0.7;
            fldIdTrackerField1.Name = "fldIdTrackerField1";
            fldIdTrackerField1.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE
            // 
            DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.AllowDrop = true;
            DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.Caption = "Encryption Key Selection Type";
            resources.ApplyResources(DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE, "DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE");
            DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.ID = "DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE";
            DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.Name = "DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE";
            DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_APCO_ENCRYPT_MODE
            // 
            DSDBM_NETWORK_APCO_ENCRYPT_MODE.AllowDrop = true;
            DSDBM_NETWORK_APCO_ENCRYPT_MODE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_ENCRYPT_MODE.Caption = "Encryption Mode";
            resources.ApplyResources(DSDBM_NETWORK_APCO_ENCRYPT_MODE, "DSDBM_NETWORK_APCO_ENCRYPT_MODE");
            DSDBM_NETWORK_APCO_ENCRYPT_MODE.ID = "DSDBM_NETWORK_APCO_ENCRYPT_MODE";
            DSDBM_NETWORK_APCO_ENCRYPT_MODE.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_ENCRYPT_MODE.Name = "DSDBM_NETWORK_APCO_ENCRYPT_MODE";
            DSDBM_NETWORK_APCO_ENCRYPT_MODE.NavigatorStream = 1;
            // 
            // fldFrame13
            // 
            fldFrame13.Controls.Add(DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF);
            fldFrame13.Controls.Add(DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION);
            fldFrame13.Controls.Add(DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION);
            resources.ApplyResources(fldFrame13, "fldFrame13");
            fldFrame13.Name = "fldFrame13";
            fldFrame13.TabStop = false;
            // 
            // DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF
            // 
            DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.AllowDrop = true;
            DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.Caption = "DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF";
            resources.ApplyResources(DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF, "DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF");
            DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.ID = "DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF";
            DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.Name = "DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF";
            DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION
            // 
            DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.AllowDrop = true;
            DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.Caption = "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION";
            resources.ApplyResources(DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION, "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION");
            DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.ID = "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION";
            DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.Name = "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION";
            DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION
            // 
            DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.AllowDrop = true;
            DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.Caption = "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION";
            resources.ApplyResources(DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION, "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION");
            DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.ID = "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION";
            DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.LabelWidthFactor = 0.7;
            DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.Name = "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION";
            DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.Value = Conversions.ToShort("0");
            // 
            // TabPage6
            // 
            TabPage6.BackColor = System.Drawing.SystemColors.Control;
            TabPage6.Controls.Add(fldFrame9);
            resources.ApplyResources(TabPage6, "TabPage6");
            TabPage6.Name = "TabPage6";
            // 
            // fldFrame9
            // 
            fldFrame9.Controls.Add(DSDBM_VIRTUAL_KMF_PROFILE_ID);
            resources.ApplyResources(fldFrame9, "fldFrame9");
            fldFrame9.Name = "fldFrame9";
            fldFrame9.TabStop = false;
            // 
            // DSDBM_VIRTUAL_KMF_PROFILE_ID
            // 
            DSDBM_VIRTUAL_KMF_PROFILE_ID.AllowDrop = true;
            DSDBM_VIRTUAL_KMF_PROFILE_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_VIRTUAL_KMF_PROFILE_ID.Caption = "KMF Profile ID";
            resources.ApplyResources(DSDBM_VIRTUAL_KMF_PROFILE_ID, "DSDBM_VIRTUAL_KMF_PROFILE_ID");
            DSDBM_VIRTUAL_KMF_PROFILE_ID.ID = "DSDBM_VIRTUAL_KMF_PROFILE_ID";
            DSDBM_VIRTUAL_KMF_PROFILE_ID.LabelWidthFactor = 0.7;
            DSDBM_VIRTUAL_KMF_PROFILE_ID.Name = "DSDBM_VIRTUAL_KMF_PROFILE_ID";
            DSDBM_VIRTUAL_KMF_PROFILE_ID.NavigatorStream = 1;
            // 
            // TabPage7
            // 
            TabPage7.BackColor = System.Drawing.SystemColors.Control;
            TabPage7.Controls.Add(fldFrame16);
            resources.ApplyResources(TabPage7, "TabPage7");
            TabPage7.Name = "TabPage7";
            // 
            // fldFrame16
            // 
            fldFrame16.Controls.Add(DSDBM_APCO_TX_SHORT_RANDOM_RANGE);
            fldFrame16.Controls.Add(DSDBM_APCO_TX_RESP_RANDOM_RANGE);
            fldFrame16.Controls.Add(DSDBM_APCO_TX_LONG_RANDOM_RANGE);
            resources.ApplyResources(fldFrame16, "fldFrame16");
            fldFrame16.Name = "fldFrame16";
            fldFrame16.TabStop = false;
            // 
            // DSDBM_APCO_TX_SHORT_RANDOM_RANGE
            // 
            DSDBM_APCO_TX_SHORT_RANDOM_RANGE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TX_SHORT_RANDOM_RANGE.Caption = "DSDBM_APCO_TX_SHORT_RANDOM_RANGE";
            resources.ApplyResources(DSDBM_APCO_TX_SHORT_RANDOM_RANGE, "DSDBM_APCO_TX_SHORT_RANDOM_RANGE");
            DSDBM_APCO_TX_SHORT_RANDOM_RANGE.ID = "DSDBM_APCO_TX_SHORT_RANDOM_RANGE";
            DSDBM_APCO_TX_SHORT_RANDOM_RANGE.LabelWidthFactor = 0.7;
            DSDBM_APCO_TX_SHORT_RANDOM_RANGE.Name = "DSDBM_APCO_TX_SHORT_RANDOM_RANGE";
            DSDBM_APCO_TX_SHORT_RANDOM_RANGE.NavigatorStream = 1;
            DSDBM_APCO_TX_SHORT_RANDOM_RANGE.ReadOnly = false;
            // 
            // DSDBM_APCO_TX_RESP_RANDOM_RANGE
            // 
            DSDBM_APCO_TX_RESP_RANDOM_RANGE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TX_RESP_RANDOM_RANGE.Caption = "DSDBM_APCO_TX_RESP_RANDOM_RANGE";
            resources.ApplyResources(DSDBM_APCO_TX_RESP_RANDOM_RANGE, "DSDBM_APCO_TX_RESP_RANDOM_RANGE");
            DSDBM_APCO_TX_RESP_RANDOM_RANGE.ID = "DSDBM_APCO_TX_RESP_RANDOM_RANGE";
            DSDBM_APCO_TX_RESP_RANDOM_RANGE.LabelWidthFactor = 0.7;
            DSDBM_APCO_TX_RESP_RANDOM_RANGE.Name = "DSDBM_APCO_TX_RESP_RANDOM_RANGE";
            DSDBM_APCO_TX_RESP_RANDOM_RANGE.NavigatorStream = 1;
            DSDBM_APCO_TX_RESP_RANDOM_RANGE.ReadOnly = false;
            // 
            // DSDBM_APCO_TX_LONG_RANDOM_RANGE
            // 
            DSDBM_APCO_TX_LONG_RANDOM_RANGE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TX_LONG_RANDOM_RANGE.Caption = "DSDBM_APCO_TX_LONG_RANDOM_RANGE";
            resources.ApplyResources(DSDBM_APCO_TX_LONG_RANDOM_RANGE, "DSDBM_APCO_TX_LONG_RANDOM_RANGE");
            DSDBM_APCO_TX_LONG_RANDOM_RANGE.ID = "DSDBM_APCO_TX_LONG_RANDOM_RANGE";
            DSDBM_APCO_TX_LONG_RANDOM_RANGE.LabelWidthFactor = 0.7;
            DSDBM_APCO_TX_LONG_RANDOM_RANGE.Name = "DSDBM_APCO_TX_LONG_RANDOM_RANGE";
            DSDBM_APCO_TX_LONG_RANDOM_RANGE.NavigatorStream = 1;
            DSDBM_APCO_TX_LONG_RANDOM_RANGE.ReadOnly = false;
            // 
            // _transmissionTaggingTab
            // 
            _transmissionTaggingTab.BackColor = System.Drawing.SystemColors.Control;
            _transmissionTaggingTab.Controls.Add(_frameStartupUdp);
            _transmissionTaggingTab.Controls.Add(_frameLocationUdp);
            _transmissionTaggingTab.Controls.Add(_frameLocationConv);
            _transmissionTaggingTab.Controls.Add(_txTagProfileFrame);
            resources.ApplyResources(_transmissionTaggingTab, "_transmissionTaggingTab");
            _transmissionTaggingTab.Name = "_transmissionTaggingTab";
            // 
            // _frameStartupUdp
            // 
            _frameStartupUdp.Controls.Add(startupMessageUdpIpDestAddress);
            _frameStartupUdp.Controls.Add(DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT);
            _frameStartupUdp.Controls.Add(DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP);
            resources.ApplyResources(_frameStartupUdp, "_frameStartupUdp");
            _frameStartupUdp.Name = "_frameStartupUdp";
            _frameStartupUdp.TabStop = false;
            // 
            // DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT
            // 
            DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT.Caption = "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT";
            resources.ApplyResources(DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT, "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT");
            DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT.ID = "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT";
            DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT.Name = "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT";
            DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT.NavigatorStream = 1;
            DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT.ReadOnly = false;
            // 
            // startupMessageUdpIpDestAddress
            // 
            startupMessageUdpIpDestAddress.Caption = "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_ADDRESS_NUM1";
            startupMessageUdpIpDestAddress.ID = resources.GetString("DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_ADDRESS.ID");
            startupMessageUdpIpDestAddress.LabelWidthFactor = 0.49;
            resources.ApplyResources(startupMessageUdpIpDestAddress, "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_ADDRESS");
            startupMessageUdpIpDestAddress.Name = "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_ADDRESS";
            startupMessageUdpIpDestAddress.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP
            // 
            DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP.AllowDrop = true;
            DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP.Caption = "DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP";
            resources.ApplyResources(DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP, "DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP");
            DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP.ID = "DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP";
            DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP.Name = "DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP";
            DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP.NavigatorStream = 1;
            DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP.Value = Conversions.ToShort("0");
            // 
            // _frameLocationUdp
            // 
            _frameLocationUdp.Controls.Add(locationReportUdpIpDestAddress);
            _frameLocationUdp.Controls.Add(DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT);
            _frameLocationUdp.Controls.Add(DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP);
            resources.ApplyResources(_frameLocationUdp, "_frameLocationUdp");
            _frameLocationUdp.Name = "_frameLocationUdp";
            _frameLocationUdp.TabStop = false;
            // 
            // DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT
            // 
            DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT.Caption = "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT";
            resources.ApplyResources(DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT, "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT");
            DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT.ID = "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT";
            DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT.Name = "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT";
            DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT.NavigatorStream = 1;
            DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT.ReadOnly = false;
            // 
            // locationReportUdpIpDestAddress
            // 
            locationReportUdpIpDestAddress.Caption = "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_ADDRESS_NUM1";
            locationReportUdpIpDestAddress.ID = resources.GetString("DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_ADDRESS.ID");
            locationReportUdpIpDestAddress.LabelWidthFactor = 0.49;
            resources.ApplyResources(locationReportUdpIpDestAddress, "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_ADDRESS");
            locationReportUdpIpDestAddress.Name = "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_ADDRESS";
            locationReportUdpIpDestAddress.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP
            // 
            DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP.AllowDrop = true;
            DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP.Caption = "DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP";
            resources.ApplyResources(DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP, "DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP");
            DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP.ID = "DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP";
            DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP.Name = "DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP";
            DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP.NavigatorStream = 1;
            DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP.Value = Conversions.ToShort("0");
            // 
            // _frameLocationConv
            // 
            _frameLocationConv.Controls.Add(DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX);
            _frameLocationConv.Controls.Add(DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST);
            _frameLocationConv.Controls.Add(DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS);
            resources.ApplyResources(_frameLocationConv, "_frameLocationConv");
            _frameLocationConv.Name = "_frameLocationConv";
            _frameLocationConv.TabStop = false;
            // 
            // DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX
            // 
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX.Caption = "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX";
            resources.ApplyResources(DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX, "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX");
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX.ID = "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX";
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX.Name = "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX";
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX.NavigatorStream = 1;
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX.ReadOnly = false;
            // 
            // DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST
            // 
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST.AllowDrop = true;
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST.Caption = "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST";
            resources.ApplyResources(DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST, "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST");
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST.ID = "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST";
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST.Name = "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST";
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST.NavigatorStream = 1;
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST.Value = Conversions.ToShort("0");
            // 
            // DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS
            // 
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS.Caption = "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS";
            resources.ApplyResources(DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS, "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS");
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS.ID = "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS";
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS.Name = "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS";
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS.NavigatorStream = 1;
            DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS.ReadOnly = false;
            // 
            // _txTagProfileFrame
            // 
            _txTagProfileFrame.Controls.Add(DSDBM_NETWORK_TX_TAG_PROFILE_ID);
            resources.ApplyResources(_txTagProfileFrame, "_txTagProfileFrame");
            _txTagProfileFrame.Name = "_txTagProfileFrame";
            _txTagProfileFrame.TabStop = false;
            // 
            // DSDBM_NETWORK_TX_TAG_PROFILE_ID
            // 
            DSDBM_NETWORK_TX_TAG_PROFILE_ID.AllowDrop = true;
            DSDBM_NETWORK_TX_TAG_PROFILE_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_TX_TAG_PROFILE_ID.Caption = "DSDBM_NETWORK_TX_TAG_PROFILE_ID";
            resources.ApplyResources(DSDBM_NETWORK_TX_TAG_PROFILE_ID, "DSDBM_NETWORK_TX_TAG_PROFILE_ID");
            DSDBM_NETWORK_TX_TAG_PROFILE_ID.ID = "DSDBM_NETWORK_TX_TAG_PROFILE_ID";
            DSDBM_NETWORK_TX_TAG_PROFILE_ID.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_TX_TAG_PROFILE_ID.Name = "DSDBM_NETWORK_TX_TAG_PROFILE_ID";
            DSDBM_NETWORK_TX_TAG_PROFILE_ID.NavigatorStream = 1;
            // 
            // _dataAcqTab
            // 
            _dataAcqTab.BackColor = System.Drawing.SystemColors.Control;
            _dataAcqTab.Controls.Add(_frameDataAcqUdpIp);
            _dataAcqTab.Controls.Add(_dataAcqProfileFrame);
            resources.ApplyResources(_dataAcqTab, "_dataAcqTab");
            _dataAcqTab.Name = "_dataAcqTab";
            // 
            // _frameDataAcqUdpIp
            // 
            _frameDataAcqUdpIp.Controls.Add(dataAcquisitionUdpIpDestAddress);
            _frameDataAcqUdpIp.Controls.Add(DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT);
            _frameDataAcqUdpIp.Controls.Add(DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP);
            resources.ApplyResources(_frameDataAcqUdpIp, "_frameDataAcqUdpIp");
            _frameDataAcqUdpIp.Name = "_frameDataAcqUdpIp";
            _frameDataAcqUdpIp.TabStop = false;
            // 
            // DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT
            // 
            DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.Caption = "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT";
            resources.ApplyResources(DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT, "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT");
            DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.ID = "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT";
            DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.Name = "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT";
            DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.NavigatorStream = 1;
            DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.ReadOnly = false;
            // 
            // dataAcquisitionUdpIpDestAddress
            // 
            dataAcquisitionUdpIpDestAddress.Caption = "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1";
            dataAcquisitionUdpIpDestAddress.ID = resources.GetString("DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1.ID");
            dataAcquisitionUdpIpDestAddress.LabelWidthFactor = 0.6;
            resources.ApplyResources(dataAcquisitionUdpIpDestAddress, "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1");
            dataAcquisitionUdpIpDestAddress.Name = "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1";
            dataAcquisitionUdpIpDestAddress.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP
            // 
            DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.AllowDrop = true;
            DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.Caption = "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP";
            resources.ApplyResources(DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP, "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP");
            DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.ID = "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP";
            DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.Name = "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP";
            DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.NavigatorStream = 1;
            DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.Value = Conversions.ToShort("0");
            // 
            // _dataAcqProfileFrame
            // 
            _dataAcqProfileFrame.Controls.Add(DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID);
            resources.ApplyResources(_dataAcqProfileFrame, "_dataAcqProfileFrame");
            _dataAcqProfileFrame.Name = "_dataAcqProfileFrame";
            _dataAcqProfileFrame.TabStop = false;
            // 
            // DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID
            // 
            DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.AllowDrop = true;
            DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.Caption = "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID";
            resources.ApplyResources(DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID, "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID");
            DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.ID = "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID";
            DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.LabelWidthFactor = 0.6;
            DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.Name = "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID";
            DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.NavigatorStream = 1;
            // 
            // fldCPNav
            // 
            resources.ApplyResources(fldCPNav, "fldCPNav");
            fldCPNav.BackColor = System.Drawing.SystemColors.Control;
            fldCPNav.ButtonAdd = false;
            fldCPNav.ButtonDelete = false;
            fldCPNav.ButtonRepeat = false;
            fldCPNav.Cursor = System.Windows.Forms.Cursors.Default;
            fldCPNav.GridID = "Network";
            fldCPNav.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
            fldCPNav.Name = "fldCPNav";
            fldCPNav.NavigatorStream = 1;
            fldCPNav.PositionStorageUIID = "CurrentNetworkNr";
            // 
            // usrctlP25CommonTriMode
            // 
            Controls.Add(TabControl);
            Controls.Add(fldCPNav);
            Name = "usrctlP25CommonTriMode";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(fldCPNav, 0);
            Controls.SetChildIndex(TabControl, 0);
            TabControl.ResumeLayout(false);
            TabPage0.ResumeLayout(false);
            fldFrame11.ResumeLayout(false);
            fldFrame1.ResumeLayout(false);
            fldFrame2.ResumeLayout(false);
            fldFrame3.ResumeLayout(false);
            TabPage1.ResumeLayout(false);
            _frameIpBearer.ResumeLayout(false);
            fldFrame10.ResumeLayout(false);
            TabPage2.ResumeLayout(false);
            fldFrame5.ResumeLayout(false);
            fldFrame4.ResumeLayout(false);
            TabPage3.ResumeLayout(false);
            fldFrame12.ResumeLayout(false);
            fldFrame6.ResumeLayout(false);
            fldFrame7.ResumeLayout(false);
            TabPage4.ResumeLayout(false);
            fldFrame8.ResumeLayout(false);
            TabPage5.ResumeLayout(false);
            fldFrame18.ResumeLayout(false);
            fldFrame15.ResumeLayout(false);
            fldFrame14.ResumeLayout(false);
            fldFrame13.ResumeLayout(false);
            TabPage6.ResumeLayout(false);
            fldFrame9.ResumeLayout(false);
            TabPage7.ResumeLayout(false);
            fldFrame16.ResumeLayout(false);
            _transmissionTaggingTab.ResumeLayout(false);
            _frameStartupUdp.ResumeLayout(false);
            _frameLocationUdp.ResumeLayout(false);
            _frameLocationConv.ResumeLayout(false);
            _txTagProfileFrame.ResumeLayout(false);
            _dataAcqTab.ResumeLayout(false);
            _frameDataAcqUdpIp.ResumeLayout(false);
            _dataAcqProfileFrame.ResumeLayout(false);
            ResumeLayout(false);
        }
        /// <summary>
        /// TabControl holds its pages in the order they were added: TabPage0 through TabPage7, then
        /// the transmission tagging tab, then the data acquisition tab.
        /// </summary>
        private System.Windows.Forms.TabControl TabControl;
        private System.Windows.Forms.TabPage TabPage0;
        private fldFrame fldFrame12;
        private fldIdTrackerField DSDBM_NETWORK_STATUSID_SET_ID;
        private fldCheckboxField DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE;
        private fldFrame fldFrame11;
        private fldCheckboxField DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE;
        private fldFrame fldFrame1;
        private fldCheckboxField DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE;
        private fldTextField DSDBM_NETWORK_APCO_UNIT_ID;
        private fldCheckboxField DSDBM_APCO_TALK_PARTY_ID_DISPLAY;
        private fldIdTrackerField DSDBM_NETWORK_TALKGROUP_SET_ID;
        private fldIdTrackerField DSDBM_NETWORK_CALLID_SET_ID;
        private fldFrame fldFrame2;
        private fldCheckboxField DSDBM_NETWORK_CALL_ALERT_TX_ENABLE;
        private fldCheckboxField DSDBM_NETWORK_CALL_ALERT_RX_ENABLE;
        private fldFrame fldFrame3;
        private fldTextField DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME;
        private fldCheckboxField DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE;
        private System.Windows.Forms.TabPage TabPage1;
        private fldFrame fldFrame10;
        private fldTextField DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX;
        private fldTextField DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER;
        private System.Windows.Forms.TabPage TabPage2;
        private fldFrame fldFrame5;
        private fldComboField DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION;
        private fldTextField DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST;
        private fldFrame fldFrame4;
        private fldCheckboxField DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE;
        private fldIdTrackerField DSDBM_NETWORK_APCO_MESSAGEID_SET_ID;
        private fldCheckboxField DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE;
        private System.Windows.Forms.TabPage TabPage3;
        private fldFrame fldFrame6;
        private fldCheckboxField DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE;
        private fldCheckboxField DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE;
        /// <summary>
        /// The field name differs from its ID, DSDBM_NETWORK_APCO_LONEWORKER_STATUS. Anything that
        /// looks the control up by ID must use that ID string, not this name.
        /// </summary>
        private fldIdTrackerField fldLoneWorkerStatus;
        private fldFrame fldFrame7;
        private fldTextField DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST;
        private fldComboField DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION;
        private System.Windows.Forms.TabPage TabPage4;
        private fldFrame fldFrame8;
        private fldCheckboxField DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE;
        private fldCheckboxField DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE;
        private fldCheckboxField DSDBM_NETWORK_INHIBIT_RX_ENABLE;
        private fldCheckboxField DSDBM_NETWORK_UNINHIBIT_RX_ENABLE;
        private fldComboField DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID;
        /// <summary>
        /// The grid has the ID RadioIDs and a single-column Fields descriptor. Rows can be added
        /// and deleted through its buttons, and sorting is off.
        /// </summary>
        private fldGridField grdRadioIDs;
        private System.Windows.Forms.TabPage TabPage5;
        private fldFrame fldFrame18;
        private fldIdTrackerFieldLegacy DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL;
        private fldFrame fldFrame15;
        private fldIdTrackerFieldLegacy DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL;
        private fldFrame fldFrame14;
        /// <summary>
        /// This is a legacy tracker whose ID is DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL, despite
        /// the generic field name.
        /// </summary>
        private fldIdTrackerFieldLegacy fldIdTrackerField1;
        private fldComboField DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE;
        private fldComboField DSDBM_NETWORK_APCO_ENCRYPT_MODE;
        private fldFrame fldFrame13;
        private fldCheckboxField DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION;
        private fldCheckboxField DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION;
        private System.Windows.Forms.TabPage TabPage6;
        private fldFrame fldFrame9;
        private fldIdTrackerFieldLegacy DSDBM_VIRTUAL_KMF_PROFILE_ID;
        private System.Windows.Forms.TabPage TabPage7;
        private fldFrame fldFrame16;
        private fldTextField DSDBM_APCO_TX_SHORT_RANDOM_RANGE;
        private fldTextField DSDBM_APCO_TX_RESP_RANDOM_RANGE;
        private fldTextField DSDBM_APCO_TX_LONG_RANDOM_RANGE;
        /// <summary>
        /// The navigator has GridID Network and stores its position under CurrentNetworkNr. Its
        /// add, delete and repeat buttons are all disabled.
        /// </summary>
        private fldPageNavigator fldCPNav;
        private fldCheckboxField DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF;
        private fldFrame _frameIpBearer;
        private fldCheckboxField DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY;
        private fldIdTrackerField DSDBM_NETWORK_APCO_NAT_LIST_SET_ID;
        /// <summary>
        /// This field is internal rather than private, so other code in the assembly can reach the
        /// tab even after the constructor has removed it for portable tiers.
        /// </summary>
        internal System.Windows.Forms.TabPage _dataAcqTab;
        private fldFrame _dataAcqProfileFrame;
        private fldIdTrackerField DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID;
        private fldFrame _frameDataAcqUdpIp;
        private fldTextField DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT;
        private fldCheckboxField DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP;
        private fldCheckboxField DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING;
        private fldCheckboxField DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING;
        private fldComboField DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE;
        private fldComboField DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE;
        private System.Windows.Forms.TabPage _transmissionTaggingTab;
        private fldFrame _txTagProfileFrame;
        private fldIdTrackerField DSDBM_NETWORK_TX_TAG_PROFILE_ID;
        private fldFrame _frameStartupUdp;
        private fldTextField DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_UDP_PORT;
        private fldCheckboxField DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP;
        private fldFrame _frameLocationUdp;
        private fldTextField DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_UDP_PORT;
        private fldCheckboxField DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP;
        private fldFrame _frameLocationConv;
        private fldTextField DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX;
        private fldCheckboxField DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST;
        private fldTextField DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS;
        private fldCheckboxField DSDBM_NETWORK_USE_SHORT_FORM_DIALLING;
    }
}
