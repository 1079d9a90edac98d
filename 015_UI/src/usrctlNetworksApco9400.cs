/*
 * Builds a Windows Forms page for editing network records, shown as three tabs of field controls
 * and a page navigator. The first tab covers identity, transmit timing, scanning and basic
 * settings, the second covers receiver monitoring, and the third covers GPS reporting. Each field
 * carries an ID string alongside its caption. The navigator is bound to the "Network" grid, keeps
 * its position under "CurrentNetworkNr", and shows add, delete and repeat buttons. After the
 * layout is built, the constructor may drop the GPS ID frame depending on the current tier.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Diagnostics;
using System.Windows.Forms;
using System.Xml.Serialization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;



#pragma warning disable 618

namespace UI
{
    /// <summary>
    /// Designer attribute for the control; the layout lives in InitializeComponent and the
    /// constructor only adjusts it afterwards.
    /// </summary>
    [DesignerGenerated()]
    internal class usrctlNetworksApco9400 : XPAUserControlBase
	{

		public usrctlNetworksApco9400()
		{
			// This must run first, because the frames touched below are created here.
			InitializeComponent();
			// On tiers that are not tri-mode, the GPS ID frame is taken off the GPS tab.
			if (!XpaCore.CommonGlobals.IsTriModeProgTier(modProjectGlobals.TransformerInterface.TierName))
			{
				_gpsTab.Controls.Remove(_gpsIdFrame);
				// Removing a control leaves its Location unchanged, so the encryption frame can
				// move up into the freed space instead of leaving a gap.
				_gpsEncryptionFrame.Location = _gpsIdFrame.Location;
			}
		}

		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				// InitializeComponent never assigns components, so it stays null and this branch
				// is skipped.
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}
			finally
			{
				// Being in finally, base disposal still runs if components.Dispose throws.
				base.Dispose(disposing);
			}
		}
		
		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlNetworksApco9400));
            this.TabControl = new System.Windows.Forms.TabControl();
            this.TabPage0 = new System.Windows.Forms.TabPage();
            this.AnalogIdentity = new UI.fldFrame();
            this.TableLayoutPanelAnalogIdentity = new System.Windows.Forms.TableLayoutPanel();
            this.NetworkSignallingID = new UI.fldIdTrackerField();
            this.SignallingType = new UI.fldComboField();
            this.fldCheckboxField2 = new UI.fldCheckboxField();
            this.DSDBM_MDC1200_RADIO_ID_HEX = new UI.fldTextField();
            this.DTMFEmergencySequence = new UI.fldTextField();
            this.DTMFAniSequence8200 = new UI.fldTextField();
            this.fldFrame9 = new UI.fldFrame();
            this.TableLayoutPanelTxDurationTiming = new System.Windows.Forms.TableLayoutPanel();
            this.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL = new UI.fldTextField();
            this.TxDurationTimer = new UI.fldTextField();
            this.TxLockoutTimer = new UI.fldTextField();
            this.P25Identity = new UI.fldFrame();
            this.TableLayoutPanelp25Identity = new System.Windows.Forms.TableLayoutPanel();
            this.DSDBM_NETWORK_APCO_UNIT_ID = new UI.fldTextField();
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS = new UI.fldTextField();
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE = new UI.fldCheckboxField();
            this.fldTextField1 = new UI.fldTextField();
            this.CopyToAllProfilesTrigger = new UI.fldTrigger();
            this.fldScanning = new UI.fldFrame();
            this.TableLayoutPanelInZone = new System.Windows.Forms.TableLayoutPanel();
            this.DSDBM_NETWORK_SUSPEND_SCANNING = new UI.fldCheckboxField();
            this.fldFrame8 = new UI.fldFrame();
            this.TableLayoutPanelBasicProfileSettings = new System.Windows.Forms.TableLayoutPanel();
            this.NetworkID = new UI.fldTextField();
            this.fldComboField1 = new UI.fldComboField();
            this.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT = new UI.fldTextField();
            this.fldCheckboxField1 = new UI.fldCheckboxField();
            this.DSDBM_APCO_CALL_HANG_TIME = new UI.fldTextField();
            this.RxBusyDetectType = new UI.fldComboField();
            this.DSDBM_NETWORK_MODULATION_TYPE = new UI.fldComboField();
            this.DSDBM_APCO_DUAL_TX_MODE = new UI.fldComboField();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.fldFrame1 = new UI.fldFrame();
            this.TableLayoutPanelReceiverMonitoringSettings = new System.Windows.Forms.TableLayoutPanel();
            this.AutoQuietCountdown_t9k = new UI.fldComboField();
            this.AutoQuietTime_t9k = new UI.fldTextField();
            this.HookswitchMonitor_t9k = new UI.fldCheckboxField();
            this.MonitorCallReceived_t9k = new UI.fldComboField();
            this.MonitorOverrides_t9k = new UI.fldComboField();
            this.HookswitchMonitorOverrides_t9k = new UI.fldComboField();
            this._gpsTab = new System.Windows.Forms.TabPage();
            this._gpsEncryptionFrame = new UI.fldFrame();
            this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING = new UI.fldCheckboxField();
            this.fldIdTrackerField1 = new UI.fldIdTrackerFieldLegacy();
            this._gpsIdFrame = new UI.fldFrame();
            this.DSDBM_NETWORK_AVL_ID = new UI.fldTextField();
            this._frameReportingTriggers = new UI.fldFrame();
            this.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID = new UI.fldIdTrackerField();
            this._frameReportingFormat = new UI.fldFrame();
            this.DSDBM_NETWORK_GPS_REPORTING_FORMAT = new UI.fldComboField();
            this._frameReportingBehaviour = new UI.fldFrame();
            this.TableLayoutPanelGps = new System.Windows.Forms.TableLayoutPanel();
            this.GPSNetworkSendPosOnPTT = new UI.fldComboField();
            this.GPSNetworkSendPosOnEPTT1 = new UI.fldComboField();
            this.PttGPSSuppressionTime = new UI.fldTextField();
            this.GPSNetworkSendPosOnEPTT2 = new UI.fldComboField();
            this.fldPageNavigator1 = new UI.fldPageNavigator();
            this.TabControl.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.AnalogIdentity.SuspendLayout();
            this.TableLayoutPanelAnalogIdentity.SuspendLayout();
            this.fldFrame9.SuspendLayout();
            this.TableLayoutPanelTxDurationTiming.SuspendLayout();
            this.P25Identity.SuspendLayout();
            this.TableLayoutPanelp25Identity.SuspendLayout();
            this.fldScanning.SuspendLayout();
            this.TableLayoutPanelInZone.SuspendLayout();
            this.fldFrame8.SuspendLayout();
            this.TableLayoutPanelBasicProfileSettings.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fldFrame1.SuspendLayout();
            this.TableLayoutPanelReceiverMonitoringSettings.SuspendLayout();
            this._gpsTab.SuspendLayout();
            this._gpsEncryptionFrame.SuspendLayout();
            this._gpsIdFrame.SuspendLayout();
            this._frameReportingTriggers.SuspendLayout();
            this._frameReportingFormat.SuspendLayout();
            this._frameReportingBehaviour.SuspendLayout();
            this.TableLayoutPanelGps.SuspendLayout();
            this.SuspendLayout();
            // 
            // TabControl
            // 
            resources.ApplyResources(this.TabControl, "TabControl");
            this.TabControl.Controls.Add(this.TabPage0);
            this.TabControl.Controls.Add(this.TabPage1);
            this.TabControl.Controls.Add(this._gpsTab);
            this.TabControl.Multiline = true;
            this.TabControl.Name = "TabControl";
            this.TabControl.SelectedIndex = 0;
            this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // TabPage0
            // 
            this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage0.Controls.Add(this.AnalogIdentity);
            this.TabPage0.Controls.Add(this.fldFrame9);
            this.TabPage0.Controls.Add(this.P25Identity);
            this.TabPage0.Controls.Add(this.fldScanning);
            this.TabPage0.Controls.Add(this.fldFrame8);
            resources.ApplyResources(this.TabPage0, "TabPage0");
            this.TabPage0.Name = "TabPage0";
            // 
            // AnalogIdentity
            // 
            this.AnalogIdentity.Controls.Add(this.TableLayoutPanelAnalogIdentity);
            resources.ApplyResources(this.AnalogIdentity, "AnalogIdentity");
            this.AnalogIdentity.Name = "AnalogIdentity";
            this.AnalogIdentity.TabStop = false;
            // 
            // TableLayoutPanelAnalogIdentity
            // 
            resources.ApplyResources(this.TableLayoutPanelAnalogIdentity, "TableLayoutPanelAnalogIdentity");
            this.TableLayoutPanelAnalogIdentity.Controls.Add(this.NetworkSignallingID, 0, 1);
            this.TableLayoutPanelAnalogIdentity.Controls.Add(this.SignallingType, 0, 0);
            this.TableLayoutPanelAnalogIdentity.Controls.Add(this.fldCheckboxField2, 0, 5);
            this.TableLayoutPanelAnalogIdentity.Controls.Add(this.DSDBM_MDC1200_RADIO_ID_HEX, 0, 2);
            this.TableLayoutPanelAnalogIdentity.Controls.Add(this.DTMFEmergencySequence, 0, 4);
            this.TableLayoutPanelAnalogIdentity.Controls.Add(this.DTMFAniSequence8200, 0, 3);
            this.TableLayoutPanelAnalogIdentity.Name = "TableLayoutPanelAnalogIdentity";
            // 
            // NetworkSignallingID
            // 
            this.NetworkSignallingID.AllowDrop = true;
            this.NetworkSignallingID.BackColor = System.Drawing.SystemColors.Control;
            this.NetworkSignallingID.Caption = "NetworkSignallingID";
            resources.ApplyResources(this.NetworkSignallingID, "NetworkSignallingID");
            this.NetworkSignallingID.ID = "NetworkSignallingID";
            this.NetworkSignallingID.LabelWidthFactor = 0.5;
            this.NetworkSignallingID.Name = "NetworkSignallingID";
            this.NetworkSignallingID.NavigatorStream = 1;
            // 
            // SignallingType
            // 
            this.SignallingType.AllowDrop = true;
            this.SignallingType.BackColor = System.Drawing.SystemColors.Control;
            this.SignallingType.Caption = "SignallingType";
            resources.ApplyResources(this.SignallingType, "SignallingType");
            this.SignallingType.ID = "SignallingType";
            this.SignallingType.LabelWidthFactor = 0.5;
            this.SignallingType.Name = "SignallingType";
            this.SignallingType.NavigatorStream = 1;
            // 
            // fldCheckboxField2
            // 
            this.fldCheckboxField2.AllowDrop = true;
            this.fldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField2.Caption = "CallMute";
            resources.ApplyResources(this.fldCheckboxField2, "fldCheckboxField2");
            this.fldCheckboxField2.ID = "CallMute";
            this.fldCheckboxField2.LabelWidthFactor = 0.5;
            this.fldCheckboxField2.Name = "fldCheckboxField2";
            this.fldCheckboxField2.NavigatorStream = 1;
            this.fldCheckboxField2.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_MDC1200_RADIO_ID_HEX
            // 
            this.DSDBM_MDC1200_RADIO_ID_HEX.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MDC1200_RADIO_ID_HEX.Caption = "DSDBM_MDC1200_RADIO_ID_HEX";
            resources.ApplyResources(this.DSDBM_MDC1200_RADIO_ID_HEX, "DSDBM_MDC1200_RADIO_ID_HEX");
            this.DSDBM_MDC1200_RADIO_ID_HEX.ID = "DSDBM_MDC1200_RADIO_ID_HEX";
            this.DSDBM_MDC1200_RADIO_ID_HEX.LabelWidthFactor = 0.5;
            this.DSDBM_MDC1200_RADIO_ID_HEX.Name = "DSDBM_MDC1200_RADIO_ID_HEX";
            this.DSDBM_MDC1200_RADIO_ID_HEX.NavigatorStream = 1;
            this.DSDBM_MDC1200_RADIO_ID_HEX.ReadOnly = false;
            // 
            // DTMFEmergencySequence
            // 
            this.DTMFEmergencySequence.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFEmergencySequence.Caption = "DTMFEmergencySequence";
            resources.ApplyResources(this.DTMFEmergencySequence, "DTMFEmergencySequence");
            this.DTMFEmergencySequence.ID = "DTMFEmergencySequence";
            this.DTMFEmergencySequence.LabelWidthFactor = 0.5;
            this.DTMFEmergencySequence.Name = "DTMFEmergencySequence";
            this.DTMFEmergencySequence.NavigatorStream = 1;
            this.DTMFEmergencySequence.ReadOnly = false;
            // 
            // DTMFAniSequence8200
            // 
            this.DTMFAniSequence8200.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFAniSequence8200.Caption = "DTMFAniSequence8200";
            resources.ApplyResources(this.DTMFAniSequence8200, "DTMFAniSequence8200");
            this.DTMFAniSequence8200.ID = "DTMFAniSequence8200";
            this.DTMFAniSequence8200.LabelWidthFactor = 0.5;
            this.DTMFAniSequence8200.Name = "DTMFAniSequence8200";
            this.DTMFAniSequence8200.NavigatorStream = 1;
            this.DTMFAniSequence8200.ReadOnly = false;
            // 
            // fldFrame9
            // 
            this.fldFrame9.Controls.Add(this.TableLayoutPanelTxDurationTiming);
            resources.ApplyResources(this.fldFrame9, "fldFrame9");
            this.fldFrame9.Name = "fldFrame9";
            this.fldFrame9.TabStop = false;
            // 
            // TableLayoutPanelTxDurationTiming
            // 
            resources.ApplyResources(this.TableLayoutPanelTxDurationTiming, "TableLayoutPanelTxDurationTiming");
            this.TableLayoutPanelTxDurationTiming.Controls.Add(this.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL, 0, 2);
            this.TableLayoutPanelTxDurationTiming.Controls.Add(this.TxDurationTimer, 0, 0);
            this.TableLayoutPanelTxDurationTiming.Controls.Add(this.TxLockoutTimer, 0, 1);
            this.TableLayoutPanelTxDurationTiming.Name = "TableLayoutPanelTxDurationTiming";
            // 
            // DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL
            // 
            this.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.Caption = "DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL";
            resources.ApplyResources(this.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL, "DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL");
            this.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.ID = "DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL";
            this.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.LabelWidthFactor = 0.75D;
            this.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.Name = "DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL";
            this.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.NavigatorStream = 1;
            this.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.ReadOnly = false;
            // 
            // TxDurationTimer
            // 
            this.TxDurationTimer.BackColor = System.Drawing.SystemColors.Control;
            this.TxDurationTimer.Caption = "TxDurationTimer";
            resources.ApplyResources(this.TxDurationTimer, "TxDurationTimer");
            this.TxDurationTimer.ID = "TxDurationTimer";
            this.TxDurationTimer.LabelWidthFactor = 0.75D;
            this.TxDurationTimer.Name = "TxDurationTimer";
            this.TxDurationTimer.NavigatorStream = 1;
            this.TxDurationTimer.ReadOnly = false;
            // 
            // TxLockoutTimer
            // 
            this.TxLockoutTimer.BackColor = System.Drawing.SystemColors.Control;
            this.TxLockoutTimer.Caption = "TxLockoutTimer";
            resources.ApplyResources(this.TxLockoutTimer, "TxLockoutTimer");
            this.TxLockoutTimer.ID = "TxLockoutTimer";
            this.TxLockoutTimer.LabelWidthFactor = 0.75D;
            this.TxLockoutTimer.Name = "TxLockoutTimer";
            this.TxLockoutTimer.NavigatorStream = 1;
            this.TxLockoutTimer.ReadOnly = false;
            // 
            // P25Identity
            // 
            this.P25Identity.Controls.Add(this.TableLayoutPanelp25Identity);
            resources.ApplyResources(this.P25Identity, "P25Identity");
            this.P25Identity.Name = "P25Identity";
            this.P25Identity.TabStop = false;
            // 
            // TableLayoutPanelp25Identity
            // 
            resources.ApplyResources(this.TableLayoutPanelp25Identity, "TableLayoutPanelp25Identity");
            this.TableLayoutPanelp25Identity.Controls.Add(this.DSDBM_NETWORK_APCO_UNIT_ID, 0, 0);
            this.TableLayoutPanelp25Identity.Controls.Add(this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS, 0, 3);
            this.TableLayoutPanelp25Identity.Controls.Add(this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE, 0, 2);
            this.TableLayoutPanelp25Identity.Controls.Add(this.fldTextField1, 0, 1);
            this.TableLayoutPanelp25Identity.Controls.Add(this.CopyToAllProfilesTrigger, 0, 4);
            this.TableLayoutPanelp25Identity.Name = "TableLayoutPanelp25Identity";
            // 
            // DSDBM_NETWORK_APCO_UNIT_ID
            // 
            this.DSDBM_NETWORK_APCO_UNIT_ID.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_APCO_UNIT_ID.Caption = "DSDBM_NETWORK_APCO_UNIT_ID";
            resources.ApplyResources(this.DSDBM_NETWORK_APCO_UNIT_ID, "DSDBM_NETWORK_APCO_UNIT_ID");
            this.DSDBM_NETWORK_APCO_UNIT_ID.ID = "DSDBM_NETWORK_APCO_UNIT_ID";
            this.DSDBM_NETWORK_APCO_UNIT_ID.LabelWidthFactor = 0.5;
            this.DSDBM_NETWORK_APCO_UNIT_ID.Name = "DSDBM_NETWORK_APCO_UNIT_ID";
            this.DSDBM_NETWORK_APCO_UNIT_ID.NavigatorStream = 1;
            this.DSDBM_NETWORK_APCO_UNIT_ID.ReadOnly = false;
            // 
            // DSDBM_NETWORK_APCO_DYNAMIC_ALIAS
            // 
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS.Caption = "DSDBM_NETWORK_APCO_DYNAMIC_ALIAS";
            resources.ApplyResources(this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS, "DSDBM_NETWORK_APCO_DYNAMIC_ALIAS");
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS.ID = "DSDBM_NETWORK_APCO_DYNAMIC_ALIAS";
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS.LabelWidthFactor = 0.5;
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS.Name = "DSDBM_NETWORK_APCO_DYNAMIC_ALIAS";
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS.NavigatorStream = 1;
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS.ReadOnly = false;
            // 
            // DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE
            // 
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE.AllowDrop = true;
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE.Caption = "DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE";
            resources.ApplyResources(this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE, "DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE");
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE.ID = "DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE";
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE.LabelWidthFactor = 0.5;
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE.Name = "DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE";
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE.NavigatorStream = 1;
            this.DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE.Value = System.Convert.ToInt16(0);
            // 
            // fldTextField1
            // 
            this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldTextField1.Caption = "DSDBM_NETWORK_APCO_UNIT_ID_HEX";
            resources.ApplyResources(this.fldTextField1, "fldTextField1");
            this.fldTextField1.ID = "DSDBM_NETWORK_APCO_UNIT_ID_HEX";
            this.fldTextField1.LabelWidthFactor = 0.5;
            this.fldTextField1.Name = "fldTextField1";
            this.fldTextField1.NavigatorStream = 1;
            this.fldTextField1.ReadOnly = false;
            // 
            // CopyToAllProfilesTrigger
            // 
            resources.ApplyResources(this.CopyToAllProfilesTrigger, "CopyToAllProfilesTrigger");
            this.CopyToAllProfilesTrigger.BackColor = System.Drawing.SystemColors.Control;
            this.CopyToAllProfilesTrigger.ID = "CopyToAllProfilesTrigger";
            this.CopyToAllProfilesTrigger.Name = "CopyToAllProfilesTrigger";
            this.CopyToAllProfilesTrigger.NavigatorStream = 1;
            // 
            // fldScanning
            // 
            this.fldScanning.Controls.Add(this.TableLayoutPanelInZone);
            resources.ApplyResources(this.fldScanning, "fldScanning");
            this.fldScanning.Name = "fldScanning";
            this.fldScanning.TabStop = false;
            // 
            // TableLayoutPanelInZone
            // 
            resources.ApplyResources(this.TableLayoutPanelInZone, "TableLayoutPanelInZone");
            this.TableLayoutPanelInZone.Controls.Add(this.DSDBM_NETWORK_SUSPEND_SCANNING, 0, 0);
            this.TableLayoutPanelInZone.Name = "TableLayoutPanelInZone";
            // 
            // DSDBM_NETWORK_SUSPEND_SCANNING
            // 
            this.DSDBM_NETWORK_SUSPEND_SCANNING.AllowDrop = true;
            resources.ApplyResources(this.DSDBM_NETWORK_SUSPEND_SCANNING, "DSDBM_NETWORK_SUSPEND_SCANNING");
            this.DSDBM_NETWORK_SUSPEND_SCANNING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_SUSPEND_SCANNING.Caption = "DSDBM_NETWORK_SUSPEND_SCANNING";
            this.DSDBM_NETWORK_SUSPEND_SCANNING.ID = "DSDBM_NETWORK_SUSPEND_SCANNING";
            this.DSDBM_NETWORK_SUSPEND_SCANNING.LabelWidthFactor = 0.75D;
            this.DSDBM_NETWORK_SUSPEND_SCANNING.Name = "DSDBM_NETWORK_SUSPEND_SCANNING";
            this.DSDBM_NETWORK_SUSPEND_SCANNING.NavigatorStream = 1;
            this.DSDBM_NETWORK_SUSPEND_SCANNING.Value = System.Convert.ToInt16(0);
            // 
            // fldFrame8
            // 
            this.fldFrame8.Controls.Add(this.TableLayoutPanelBasicProfileSettings);
            resources.ApplyResources(this.fldFrame8, "fldFrame8");
            this.fldFrame8.Name = "fldFrame8";
            this.fldFrame8.TabStop = false;
            // 
            // TableLayoutPanelBasicProfileSettings
            // 
            resources.ApplyResources(this.TableLayoutPanelBasicProfileSettings, "TableLayoutPanelBasicProfileSettings");
            this.TableLayoutPanelBasicProfileSettings.Controls.Add(this.NetworkID, 0, 0);
            this.TableLayoutPanelBasicProfileSettings.Controls.Add(this.fldComboField1, 0, 7);
            this.TableLayoutPanelBasicProfileSettings.Controls.Add(this.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT, 0, 1);
            this.TableLayoutPanelBasicProfileSettings.Controls.Add(this.fldCheckboxField1, 0, 6);
            this.TableLayoutPanelBasicProfileSettings.Controls.Add(this.DSDBM_APCO_CALL_HANG_TIME, 0, 5);
            this.TableLayoutPanelBasicProfileSettings.Controls.Add(this.RxBusyDetectType, 0, 4);
            this.TableLayoutPanelBasicProfileSettings.Controls.Add(this.DSDBM_NETWORK_MODULATION_TYPE, 0, 2);
            this.TableLayoutPanelBasicProfileSettings.Controls.Add(this.DSDBM_APCO_DUAL_TX_MODE, 0, 3);
            this.TableLayoutPanelBasicProfileSettings.Name = "TableLayoutPanelBasicProfileSettings";
            // 
            // NetworkID
            // 
            this.NetworkID.BackColor = System.Drawing.SystemColors.Control;
            this.NetworkID.Caption = "NetworkID";
            resources.ApplyResources(this.NetworkID, "NetworkID");
            this.NetworkID.ID = "NetworkID";
            this.NetworkID.LabelWidthFactor = 0.55D;
            this.NetworkID.Name = "NetworkID";
            this.NetworkID.NavigatorStream = 1;
            this.NetworkID.ReadOnly = true;
            // 
            // fldComboField1
            // 
            this.fldComboField1.AllowDrop = true;
            this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldComboField1.Caption = "DSDBM_NETWORK_GUI_PROFILE_TYPE";
            resources.ApplyResources(this.fldComboField1, "fldComboField1");
            this.fldComboField1.ID = "DSDBM_NETWORK_GUI_PROFILE_TYPE";
            this.fldComboField1.LabelWidthFactor = 0.55D;
            this.fldComboField1.Name = "fldComboField1";
            this.fldComboField1.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_NAME_FOR_SERVICE_KIT
            // 
            this.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT.Caption = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
            resources.ApplyResources(this.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT, "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT");
            this.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT.ID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
            this.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT.LabelWidthFactor = 0.55D;
            this.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT.Name = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
            this.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT.NavigatorStream = 1;
            this.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT.ReadOnly = false;
            // 
            // fldCheckboxField1
            // 
            this.fldCheckboxField1.AllowDrop = true;
            this.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField1.Caption = "DSDBM_PROCEED_TO_TALK_TONE_ENABLED";
            resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
            this.fldCheckboxField1.ID = "DSDBM_PROCEED_TO_TALK_TONE_ENABLED";
            this.fldCheckboxField1.LabelWidthFactor = 0.55D;
            this.fldCheckboxField1.Name = "fldCheckboxField1";
            this.fldCheckboxField1.NavigatorStream = 1;
            this.fldCheckboxField1.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_APCO_CALL_HANG_TIME
            // 
            this.DSDBM_APCO_CALL_HANG_TIME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_APCO_CALL_HANG_TIME.Caption = "DSDBM_APCO_CALL_HANG_TIME";
            resources.ApplyResources(this.DSDBM_APCO_CALL_HANG_TIME, "DSDBM_APCO_CALL_HANG_TIME");
            this.DSDBM_APCO_CALL_HANG_TIME.ID = "DSDBM_APCO_CALL_HANG_TIME";
            this.DSDBM_APCO_CALL_HANG_TIME.LabelWidthFactor = 0.55D;
            this.DSDBM_APCO_CALL_HANG_TIME.Name = "DSDBM_APCO_CALL_HANG_TIME";
            this.DSDBM_APCO_CALL_HANG_TIME.NavigatorStream = 1;
            this.DSDBM_APCO_CALL_HANG_TIME.ReadOnly = false;
            // 
            // RxBusyDetectType
            // 
            this.RxBusyDetectType.AllowDrop = true;
            this.RxBusyDetectType.BackColor = System.Drawing.SystemColors.Control;
            this.RxBusyDetectType.Caption = "RxBusyDetectType";
            resources.ApplyResources(this.RxBusyDetectType, "RxBusyDetectType");
            this.RxBusyDetectType.ID = "RxBusyDetectType";
            this.RxBusyDetectType.LabelWidthFactor = 0.55D;
            this.RxBusyDetectType.Name = "RxBusyDetectType";
            this.RxBusyDetectType.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_MODULATION_TYPE
            // 
            this.DSDBM_NETWORK_MODULATION_TYPE.AllowDrop = true;
            this.DSDBM_NETWORK_MODULATION_TYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_MODULATION_TYPE.Caption = "DSDBM_NETWORK_MODULATION_TYPE";
            resources.ApplyResources(this.DSDBM_NETWORK_MODULATION_TYPE, "DSDBM_NETWORK_MODULATION_TYPE");
            this.DSDBM_NETWORK_MODULATION_TYPE.ID = "DSDBM_NETWORK_MODULATION_TYPE";
            this.DSDBM_NETWORK_MODULATION_TYPE.LabelWidthFactor = 0.55D;
            this.DSDBM_NETWORK_MODULATION_TYPE.Name = "DSDBM_NETWORK_MODULATION_TYPE";
            this.DSDBM_NETWORK_MODULATION_TYPE.NavigatorStream = 1;
            // 
            // DSDBM_APCO_DUAL_TX_MODE
            // 
            this.DSDBM_APCO_DUAL_TX_MODE.AllowDrop = true;
            this.DSDBM_APCO_DUAL_TX_MODE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_APCO_DUAL_TX_MODE.Caption = "DSDBM_APCO_DUAL_TX_MODE";
            resources.ApplyResources(this.DSDBM_APCO_DUAL_TX_MODE, "DSDBM_APCO_DUAL_TX_MODE");
            this.DSDBM_APCO_DUAL_TX_MODE.ID = "DSDBM_APCO_DUAL_TX_MODE";
            this.DSDBM_APCO_DUAL_TX_MODE.LabelWidthFactor = 0.55D;
            this.DSDBM_APCO_DUAL_TX_MODE.Name = "DSDBM_APCO_DUAL_TX_MODE";
            this.DSDBM_APCO_DUAL_TX_MODE.NavigatorStream = 1;
            // 
            // TabPage1
            // 
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this.fldFrame1);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            // 
            // fldFrame1
            // 
            this.fldFrame1.Controls.Add(this.TableLayoutPanelReceiverMonitoringSettings);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            // 
            // TableLayoutPanelReceiverMonitoringSettings
            // 
            resources.ApplyResources(this.TableLayoutPanelReceiverMonitoringSettings, "TableLayoutPanelReceiverMonitoringSettings");
            this.TableLayoutPanelReceiverMonitoringSettings.Controls.Add(this.AutoQuietCountdown_t9k, 0, 5);
            this.TableLayoutPanelReceiverMonitoringSettings.Controls.Add(this.AutoQuietTime_t9k, 0, 4);
            this.TableLayoutPanelReceiverMonitoringSettings.Controls.Add(this.HookswitchMonitor_t9k, 0, 1);
            this.TableLayoutPanelReceiverMonitoringSettings.Controls.Add(this.MonitorCallReceived_t9k, 0, 0);
            this.TableLayoutPanelReceiverMonitoringSettings.Controls.Add(this.MonitorOverrides_t9k, 0, 3);
            this.TableLayoutPanelReceiverMonitoringSettings.Controls.Add(this.HookswitchMonitorOverrides_t9k, 0, 2);
            this.TableLayoutPanelReceiverMonitoringSettings.Name = "TableLayoutPanelReceiverMonitoringSettings";
            // 
            // AutoQuietCountdown_t9k
            // 
            this.AutoQuietCountdown_t9k.AllowDrop = true;
            this.AutoQuietCountdown_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.AutoQuietCountdown_t9k.Caption = "AutoQuietCountdown_t9k";
            resources.ApplyResources(this.AutoQuietCountdown_t9k, "AutoQuietCountdown_t9k");
            this.AutoQuietCountdown_t9k.ID = "AutoQuietCountdown_t9k";
            this.AutoQuietCountdown_t9k.LabelWidthFactor = 0.5D;
            this.AutoQuietCountdown_t9k.Name = "AutoQuietCountdown_t9k";
            this.AutoQuietCountdown_t9k.NavigatorStream = 1;
            this.AutoQuietCountdown_t9k.TabStop = false;
            // 
            // AutoQuietTime_t9k
            // 
            this.AutoQuietTime_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.AutoQuietTime_t9k.Caption = "AutoQuietTime_t9k";
            resources.ApplyResources(this.AutoQuietTime_t9k, "AutoQuietTime_t9k");
            this.AutoQuietTime_t9k.ID = "AutoQuietTime_t9k";
            this.AutoQuietTime_t9k.LabelWidthFactor = 0.5D;
            this.AutoQuietTime_t9k.Name = "AutoQuietTime_t9k";
            this.AutoQuietTime_t9k.NavigatorStream = 1;
            this.AutoQuietTime_t9k.ReadOnly = false;
            // 
            // HookswitchMonitor_t9k
            // 
            this.HookswitchMonitor_t9k.AllowDrop = true;
            this.HookswitchMonitor_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.HookswitchMonitor_t9k.Caption = "HookswitchMonitor_t9k";
            resources.ApplyResources(this.HookswitchMonitor_t9k, "HookswitchMonitor_t9k");
            this.HookswitchMonitor_t9k.ID = "HookswitchMonitor_t9k";
            this.HookswitchMonitor_t9k.LabelWidthFactor = 0.5D;
            this.HookswitchMonitor_t9k.Name = "HookswitchMonitor_t9k";
            this.HookswitchMonitor_t9k.NavigatorStream = 1;
            this.HookswitchMonitor_t9k.Value = System.Convert.ToInt16(0);
            // 
            // MonitorCallReceived_t9k
            // 
            this.MonitorCallReceived_t9k.AllowDrop = true;
            this.MonitorCallReceived_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.MonitorCallReceived_t9k.Caption = "MonitorCallReceived_t9k";
            resources.ApplyResources(this.MonitorCallReceived_t9k, "MonitorCallReceived_t9k");
            this.MonitorCallReceived_t9k.ID = "MonitorCallReceived_t9k";
            this.MonitorCallReceived_t9k.LabelWidthFactor = 0.5D;
            this.MonitorCallReceived_t9k.Name = "MonitorCallReceived_t9k";
            this.MonitorCallReceived_t9k.NavigatorStream = 1;
            this.MonitorCallReceived_t9k.TabStop = false;
            // 
            // MonitorOverrides_t9k
            // 
            this.MonitorOverrides_t9k.AllowDrop = true;
            this.MonitorOverrides_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.MonitorOverrides_t9k.Caption = "MonitorOverrides_t9k";
            resources.ApplyResources(this.MonitorOverrides_t9k, "MonitorOverrides_t9k");
            this.MonitorOverrides_t9k.ID = "MonitorOverrides_t9k";
            this.MonitorOverrides_t9k.LabelWidthFactor = 0.5D;
            this.MonitorOverrides_t9k.Name = "MonitorOverrides_t9k";
            this.MonitorOverrides_t9k.NavigatorStream = 1;
            this.MonitorOverrides_t9k.TabStop = false;
            // 
            // HookswitchMonitorOverrides_t9k
            // 
            this.HookswitchMonitorOverrides_t9k.AllowDrop = true;
            this.HookswitchMonitorOverrides_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.HookswitchMonitorOverrides_t9k.Caption = "HookswitchMonitorOverrides_t9k";
            resources.ApplyResources(this.HookswitchMonitorOverrides_t9k, "HookswitchMonitorOverrides_t9k");
            this.HookswitchMonitorOverrides_t9k.ID = "HookswitchMonitorOverrides_t9k";
            this.HookswitchMonitorOverrides_t9k.LabelWidthFactor = 0.5D;
            this.HookswitchMonitorOverrides_t9k.Name = "HookswitchMonitorOverrides_t9k";
            this.HookswitchMonitorOverrides_t9k.NavigatorStream = 1;
            this.HookswitchMonitorOverrides_t9k.TabStop = false;
            // 
            // _gpsTab
            // 
            this._gpsTab.BackColor = System.Drawing.SystemColors.Control;
            this._gpsTab.Controls.Add(this._gpsEncryptionFrame);
            this._gpsTab.Controls.Add(this._gpsIdFrame);
            this._gpsTab.Controls.Add(this._frameReportingTriggers);
            this._gpsTab.Controls.Add(this._frameReportingFormat);
            this._gpsTab.Controls.Add(this._frameReportingBehaviour);
            resources.ApplyResources(this._gpsTab, "_gpsTab");
            this._gpsTab.Name = "_gpsTab";
            // 
            // _gpsEncryptionFrame
            // 
            this._gpsEncryptionFrame.Controls.Add(this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING);
            this._gpsEncryptionFrame.Controls.Add(this.fldIdTrackerField1);
            resources.ApplyResources(this._gpsEncryptionFrame, "_gpsEncryptionFrame");
            this._gpsEncryptionFrame.Name = "_gpsEncryptionFrame";
            this._gpsEncryptionFrame.TabStop = false;
            // 
            // DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING
            // 
            this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING.AllowDrop = true;
            this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING.Caption = "DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING";
            resources.ApplyResources(this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING, "DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING");
            this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING.ID = "DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING";
            this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING.LabelWidthFactor = 0.6D;
            this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING.Name = "DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING";
            this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING.NavigatorStream = 1;
            this.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING.Value = System.Convert.ToInt16(0);
            // 
            // fldIdTrackerField1
            // 
            this.fldIdTrackerField1.AllowDrop = true;
            this.fldIdTrackerField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldIdTrackerField1.Caption = "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL";
            resources.ApplyResources(this.fldIdTrackerField1, "fldIdTrackerField1");
            this.fldIdTrackerField1.ID = "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL";
            this.fldIdTrackerField1.LabelWidthFactor = 0.6D;
            this.fldIdTrackerField1.Name = "fldIdTrackerField1";
            this.fldIdTrackerField1.NavigatorStream = 1;
            // 
            // _gpsIdFrame
            // 
            this._gpsIdFrame.Controls.Add(this.DSDBM_NETWORK_AVL_ID);
            resources.ApplyResources(this._gpsIdFrame, "_gpsIdFrame");
            this._gpsIdFrame.Name = "_gpsIdFrame";
            this._gpsIdFrame.TabStop = false;
            // 
            // DSDBM_NETWORK_AVL_ID
            // 
            this.DSDBM_NETWORK_AVL_ID.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_AVL_ID.Caption = "DSDBM_NETWORK_AVL_ID";
            resources.ApplyResources(this.DSDBM_NETWORK_AVL_ID, "DSDBM_NETWORK_AVL_ID");
            this.DSDBM_NETWORK_AVL_ID.ID = "DSDBM_NETWORK_AVL_ID";
            this.DSDBM_NETWORK_AVL_ID.LabelWidthFactor = 0.6D;
            this.DSDBM_NETWORK_AVL_ID.Name = "DSDBM_NETWORK_AVL_ID";
            this.DSDBM_NETWORK_AVL_ID.NavigatorStream = 1;
            this.DSDBM_NETWORK_AVL_ID.ReadOnly = false;
            // 
            // _frameReportingTriggers
            // 
            this._frameReportingTriggers.Controls.Add(this.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID);
            resources.ApplyResources(this._frameReportingTriggers, "_frameReportingTriggers");
            this._frameReportingTriggers.Name = "_frameReportingTriggers";
            this._frameReportingTriggers.TabStop = false;
            // 
            // DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID
            // 
            this.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID.AllowDrop = true;
            this.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID.Caption = "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID";
            resources.ApplyResources(this.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID, "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID");
            this.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID.ID = "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID";
            this.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID.LabelWidthFactor = 0.6D;
            this.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID.Name = "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID";
            this.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID.NavigatorStream = 1;
            // 
            // _frameReportingFormat
            // 
            this._frameReportingFormat.Controls.Add(this.DSDBM_NETWORK_GPS_REPORTING_FORMAT);
            resources.ApplyResources(this._frameReportingFormat, "_frameReportingFormat");
            this._frameReportingFormat.Name = "_frameReportingFormat";
            this._frameReportingFormat.TabStop = false;
            // 
            // DSDBM_NETWORK_GPS_REPORTING_FORMAT
            // 
            this.DSDBM_NETWORK_GPS_REPORTING_FORMAT.AllowDrop = true;
            this.DSDBM_NETWORK_GPS_REPORTING_FORMAT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_GPS_REPORTING_FORMAT.Caption = "DSDBM_NETWORK_GPS_REPORTING_FORMAT";
            resources.ApplyResources(this.DSDBM_NETWORK_GPS_REPORTING_FORMAT, "DSDBM_NETWORK_GPS_REPORTING_FORMAT");
            this.DSDBM_NETWORK_GPS_REPORTING_FORMAT.ID = "DSDBM_NETWORK_GPS_REPORTING_FORMAT";
            this.DSDBM_NETWORK_GPS_REPORTING_FORMAT.LabelWidthFactor = 0.6D;
            this.DSDBM_NETWORK_GPS_REPORTING_FORMAT.Name = "DSDBM_NETWORK_GPS_REPORTING_FORMAT";
            this.DSDBM_NETWORK_GPS_REPORTING_FORMAT.NavigatorStream = 1;
            // 
            // _frameReportingBehaviour
            // 
            this._frameReportingBehaviour.Controls.Add(this.TableLayoutPanelGps);
            resources.ApplyResources(this._frameReportingBehaviour, "_frameReportingBehaviour");
            this._frameReportingBehaviour.Name = "_frameReportingBehaviour";
            this._frameReportingBehaviour.TabStop = false;
            // 
            // TableLayoutPanelGps
            // 
            resources.ApplyResources(this.TableLayoutPanelGps, "TableLayoutPanelGps");
            this.TableLayoutPanelGps.Controls.Add(this.GPSNetworkSendPosOnPTT, 0, 0);
            this.TableLayoutPanelGps.Controls.Add(this.GPSNetworkSendPosOnEPTT1, 0, 1);
            this.TableLayoutPanelGps.Controls.Add(this.PttGPSSuppressionTime, 0, 3);
            this.TableLayoutPanelGps.Controls.Add(this.GPSNetworkSendPosOnEPTT2, 0, 2);
            this.TableLayoutPanelGps.Name = "TableLayoutPanelGps";
            // 
            // GPSNetworkSendPosOnPTT
            // 
            this.GPSNetworkSendPosOnPTT.AllowDrop = true;
            this.GPSNetworkSendPosOnPTT.BackColor = System.Drawing.SystemColors.Control;
            this.GPSNetworkSendPosOnPTT.Caption = "GPSNetworkSendPosOnPTT";
            resources.ApplyResources(this.GPSNetworkSendPosOnPTT, "GPSNetworkSendPosOnPTT");
            this.GPSNetworkSendPosOnPTT.ID = "GPSNetworkSendPosOnPTT";
            this.GPSNetworkSendPosOnPTT.LabelWidthFactor = 0.6D;
            this.GPSNetworkSendPosOnPTT.Name = "GPSNetworkSendPosOnPTT";
            this.GPSNetworkSendPosOnPTT.NavigatorStream = 1;
            // 
            // GPSNetworkSendPosOnEPTT1
            // 
            this.GPSNetworkSendPosOnEPTT1.AllowDrop = true;
            this.GPSNetworkSendPosOnEPTT1.BackColor = System.Drawing.SystemColors.Control;
            this.GPSNetworkSendPosOnEPTT1.Caption = "GPSNetworkSendPosOnEPTT1";
            resources.ApplyResources(this.GPSNetworkSendPosOnEPTT1, "GPSNetworkSendPosOnEPTT1");
            this.GPSNetworkSendPosOnEPTT1.ID = "GPSNetworkSendPosOnEPTT1";
            this.GPSNetworkSendPosOnEPTT1.LabelWidthFactor = 0.6D;
            this.GPSNetworkSendPosOnEPTT1.Name = "GPSNetworkSendPosOnEPTT1";
            this.GPSNetworkSendPosOnEPTT1.NavigatorStream = 1;
            // 
            // PttGPSSuppressionTime
            // 
            this.PttGPSSuppressionTime.BackColor = System.Drawing.SystemColors.Control;
            this.PttGPSSuppressionTime.Caption = "PttGPSSuppressionTime";
            resources.ApplyResources(this.PttGPSSuppressionTime, "PttGPSSuppressionTime");
            this.PttGPSSuppressionTime.ID = "PttGPSSuppressionTime";
            this.PttGPSSuppressionTime.LabelWidthFactor = 0.6D;
            this.PttGPSSuppressionTime.Name = "PttGPSSuppressionTime";
            this.PttGPSSuppressionTime.NavigatorStream = 1;
            this.PttGPSSuppressionTime.ReadOnly = false;
            // 
            // GPSNetworkSendPosOnEPTT2
            // 
            this.GPSNetworkSendPosOnEPTT2.AllowDrop = true;
            this.GPSNetworkSendPosOnEPTT2.BackColor = System.Drawing.SystemColors.Control;
            this.GPSNetworkSendPosOnEPTT2.Caption = "GPSNetworkSendPosOnEPTT2";
            resources.ApplyResources(this.GPSNetworkSendPosOnEPTT2, "GPSNetworkSendPosOnEPTT2");
            this.GPSNetworkSendPosOnEPTT2.ID = "GPSNetworkSendPosOnEPTT2";
            this.GPSNetworkSendPosOnEPTT2.LabelWidthFactor = 0.6D;
            this.GPSNetworkSendPosOnEPTT2.Name = "GPSNetworkSendPosOnEPTT2";
            this.GPSNetworkSendPosOnEPTT2.NavigatorStream = 1;
            // 
            // fldPageNavigator1
            // 
            resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
            this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            this.fldPageNavigator1.ButtonAdd = true;
            this.fldPageNavigator1.ButtonDelete = true;
            this.fldPageNavigator1.ButtonRepeat = true;
            this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = "Network";
            this.fldPageNavigator1.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentNetworkNr";
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlNetworksApco9400
            // 
            this.Controls.Add(this.TabControl);
            this.Controls.Add(this.fldPageNavigator1);
            this.Name = "usrctlNetworksApco9400";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.Controls.SetChildIndex(this.TabControl, 0);
            this.TabControl.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.AnalogIdentity.ResumeLayout(false);
            this.TableLayoutPanelAnalogIdentity.ResumeLayout(false);
            this.fldFrame9.ResumeLayout(false);
            this.TableLayoutPanelTxDurationTiming.ResumeLayout(false);
            this.P25Identity.ResumeLayout(false);
            this.TableLayoutPanelp25Identity.ResumeLayout(false);
            this.fldScanning.ResumeLayout(false);
            this.TableLayoutPanelInZone.ResumeLayout(false);
            this.fldFrame8.ResumeLayout(false);
            this.TableLayoutPanelBasicProfileSettings.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fldFrame1.ResumeLayout(false);
            this.TableLayoutPanelReceiverMonitoringSettings.ResumeLayout(false);
            this._gpsTab.ResumeLayout(false);
            this._gpsEncryptionFrame.ResumeLayout(false);
            this._gpsIdFrame.ResumeLayout(false);
            this._frameReportingTriggers.ResumeLayout(false);
            this._frameReportingFormat.ResumeLayout(false);
            this._frameReportingBehaviour.ResumeLayout(false);
            this.TableLayoutPanelGps.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        private fldFrame AnalogIdentity;
        /// <summary>
        /// The table layout panels are internal, while most fields are private.
        /// </summary>
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelAnalogIdentity;
        private fldComboField SignallingType;
        private fldCheckboxField fldCheckboxField2;
        private fldTextField DSDBM_MDC1200_RADIO_ID_HEX;
        private fldTextField DTMFEmergencySequence;
        private fldTextField DTMFAniSequence8200;
        private fldFrame fldFrame9;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelTxDurationTiming;
        private fldTextField TxDurationTimer;
        private fldTextField TxLockoutTimer;
        private fldFrame P25Identity;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelp25Identity;
        private fldTextField DSDBM_NETWORK_APCO_UNIT_ID;
        private fldTextField DSDBM_NETWORK_APCO_DYNAMIC_ALIAS;
        private fldCheckboxField DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE;
        private fldTextField fldTextField1;
        private fldTrigger CopyToAllProfilesTrigger;
        private fldFrame fldScanning;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelInZone;
        private fldCheckboxField DSDBM_NETWORK_SUSPEND_SCANNING;
        private fldFrame fldFrame8;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelBasicProfileSettings;
        /// <summary>
        /// Shows the network ID as read-only text.
        /// </summary>
        private fldTextField NetworkID;
        private fldComboField fldComboField1;
        private fldTextField DSDBM_NETWORK_NAME_FOR_SERVICE_KIT;
        private fldCheckboxField fldCheckboxField1;
        private fldTextField DSDBM_APCO_CALL_HANG_TIME;
        private fldComboField RxBusyDetectType;
        private fldComboField DSDBM_NETWORK_MODULATION_TYPE;
        private fldComboField DSDBM_APCO_DUAL_TX_MODE;
        private System.Windows.Forms.TabControl TabControl;
        private System.Windows.Forms.TabPage TabPage0;
        private System.Windows.Forms.TabPage TabPage1;
        private fldFrame fldFrame1;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelReceiverMonitoringSettings;
        private fldComboField AutoQuietCountdown_t9k;
        private fldTextField AutoQuietTime_t9k;
        private fldCheckboxField HookswitchMonitor_t9k;
        private fldComboField MonitorCallReceived_t9k;
        private fldComboField MonitorOverrides_t9k;
        private fldComboField HookswitchMonitorOverrides_t9k;
        /// <summary>
        /// The tab that holds the GPS reporting frames, including the one the constructor may
        /// remove.
        /// </summary>
        private System.Windows.Forms.TabPage _gpsTab;
        private fldFrame _frameReportingBehaviour;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelGps;
        private fldComboField GPSNetworkSendPosOnPTT;
        private fldComboField GPSNetworkSendPosOnEPTT1;
        private fldTextField PttGPSSuppressionTime;
        private fldComboField GPSNetworkSendPosOnEPTT2;
        /// <summary>
        /// Moves between network records and adds, deletes or repeats them.
        /// </summary>
        private fldPageNavigator fldPageNavigator1;
        private fldTextField DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL;
        /// <summary>
        /// An ID tracker field placed in the analog identity table.
        /// </summary>
        private fldIdTrackerField NetworkSignallingID;
        internal fldFrame _frameReportingFormat;
        private fldComboField DSDBM_NETWORK_GPS_REPORTING_FORMAT;
        internal fldFrame _frameReportingTriggers;
        private fldIdTrackerField DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID;
        private fldTextField DSDBM_NETWORK_AVL_ID;
        /// <summary>
        /// Legacy tracker whose ID ends in GPS_ENCRYPT_LABEL while its caption ends in
        /// ENCRYPT_LABEL.
        /// </summary>
        private fldIdTrackerFieldLegacy fldIdTrackerField1;
        private fldCheckboxField DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING;
        /// <summary>
        /// Moved into the ID frame's old position when that frame is removed.
        /// </summary>
        private fldFrame _gpsEncryptionFrame;

        /// <summary>
        /// Holds the AVL ID field; it is removed from the GPS tab on tiers that are not tri-mode.
        /// </summary>
        private fldFrame _gpsIdFrame;
    }
}
