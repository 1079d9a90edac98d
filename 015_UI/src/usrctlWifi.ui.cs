/*
 * Builds a Wi-Fi settings panel: a profile page navigator beside a tab control whose three pages
 * (common, station, access point) hold frames of bound fields. Each field's ID keys it to a data
 * item, and each IP-address field joins four pipe-separated IDs. The navigator and every field
 * share NavigatorStream 1. Layout is suspended on all containers before setup and resumed
 * afterwards.
 */
#define CODE_ANALYSIS
#pragma warning disable 436
using Garteno.XpaPublicInterface;
using System;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlWifi : XPAUserControlBase
	{
		private System.ComponentModel.IContainer components;
		private fldPageNavigator fldPageNavigatorProfiles;
		internal System.Windows.Forms.TabControl TabControlWifi;
		internal System.Windows.Forms.TabPage _tabPageCommon;
		internal fldFrame _securityFrame;
		internal fldComboField DSDBM_WIFI_SECURITY_MODE;
		internal System.Windows.Forms.TabPage _tabPageStation;
		internal System.Windows.Forms.TabPage _tabPageAccessPoint;
		internal fldFrame _accessPointSecurityFrame;
		private fldTextField DSDBM_WIFI_PRE_SHARED_KEY;
		internal fldFrame _scanningFrame;
		internal fldFrame _addressesFrame;
		internal fldCheckboxField DSDBM_WIFI_DHCP;
		internal fldIpAddressField DSDBM_VIRTUAL_WIFI_SUBNET_MASK;
		internal fldIpAddressField DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS;
		internal fldIpAddressField DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS;
		internal fldIpAddressField DSDBM_VIRTUAL_WIFI_IP_ADDRESS;
		internal fldComboField DSDBM_WIFI_CHANNEL_SCAN_METHOD;
		internal fldFrame _generalFrame;
		internal fldComboField DSDBM_WIFI_OPERATION_MODE;
		private fldTextField DSDBM_WIFI_SSID;
		internal fldIpAddressField DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS;
		internal fldTextField DSDBM_WIFI_RADIUS_SERVER_PORT;
		internal fldFrame _channelFrame;
		internal fldCheckboxField DSDBM_WIFI_BROADCAST_SSID;
		private fldComboField DSDBM_WIFI_CHANNEL_MODE;
		internal fldTextField DSDBM_WIFI_CHANNEL;
		internal fldComboField DSDBM_WIFI_REGION_COUNTRY;
		private fldIdTrackerField DSDBM_WIFI_TRU_PROFILE_ID;
		public usrctlWifi()
		{
			InitializeComponent();
			// This check must come after InitializeComponent, because that call creates the
			// tracker field; before it, the field is null.
			if ((!Transformer.Branding.IsAlphaBuild))
			{
				DSDBM_WIFI_TRU_PROFILE_ID.Visible = false;
			}
		}
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			// The finally block runs base.Dispose even if disposing the components throws.
			try {
				if ((disposing && components != null)) {
					components.Dispose();
				}
			} finally {
				base.Dispose(disposing);
			}
		}
		/// <summary>
		/// SuppressMessage is conditional on CODE_ANALYSIS, so the define at the top of the file is
		/// what keeps this attribute in the build.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlWifi));
			this.fldPageNavigatorProfiles = new fldPageNavigator();
			this.TabControlWifi = new System.Windows.Forms.TabControl();
			this._tabPageCommon = new System.Windows.Forms.TabPage();
			this._generalFrame = new fldFrame();
			this.DSDBM_WIFI_TRU_PROFILE_ID = new fldIdTrackerField();
			this.DSDBM_WIFI_REGION_COUNTRY = new fldComboField();
			this.DSDBM_WIFI_OPERATION_MODE = new fldComboField();
			this.DSDBM_WIFI_SSID = new fldTextField();
			this._securityFrame = new fldFrame();
			this.DSDBM_WIFI_PRE_SHARED_KEY = new fldTextField();
			this.DSDBM_WIFI_SECURITY_MODE = new fldComboField();
			this._tabPageStation = new System.Windows.Forms.TabPage();
			this._scanningFrame = new fldFrame();
			this.DSDBM_WIFI_CHANNEL_SCAN_METHOD = new fldComboField();
			this._addressesFrame = new fldFrame();
			this.DSDBM_WIFI_DHCP = new fldCheckboxField();
			this.DSDBM_VIRTUAL_WIFI_SUBNET_MASK = new fldIpAddressField();
			this.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS = new fldIpAddressField();
			this.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS = new fldIpAddressField();
			this.DSDBM_VIRTUAL_WIFI_IP_ADDRESS = new fldIpAddressField();
			this._tabPageAccessPoint = new System.Windows.Forms.TabPage();
			this._channelFrame = new fldFrame();
			this.DSDBM_WIFI_CHANNEL = new fldTextField();
			this.DSDBM_WIFI_BROADCAST_SSID = new fldCheckboxField();
			this.DSDBM_WIFI_CHANNEL_MODE = new fldComboField();
			this._accessPointSecurityFrame = new fldFrame();
			this.DSDBM_WIFI_RADIUS_SERVER_PORT = new fldTextField();
			this.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS = new fldIpAddressField();
			this.TabControlWifi.SuspendLayout();
			this._tabPageCommon.SuspendLayout();
			this._generalFrame.SuspendLayout();
			this._securityFrame.SuspendLayout();
			this._tabPageStation.SuspendLayout();
			this._scanningFrame.SuspendLayout();
			this._addressesFrame.SuspendLayout();
			this._tabPageAccessPoint.SuspendLayout();
			this._channelFrame.SuspendLayout();
			this._accessPointSecurityFrame.SuspendLayout();
			this.SuspendLayout();
			//
			//fldPageNavigatorProfiles
			//
			resources.ApplyResources(fldPageNavigatorProfiles, "fldPageNavigatorProfiles");
			this.fldPageNavigatorProfiles.BackColor = System.Drawing.SystemColors.Control;
			this.fldPageNavigatorProfiles.ButtonAdd = true;
			this.fldPageNavigatorProfiles.ButtonDelete = true;
			this.fldPageNavigatorProfiles.ButtonRepeat = true;
			this.fldPageNavigatorProfiles.Cursor = System.Windows.Forms.Cursors.Default;
			this.fldPageNavigatorProfiles.GridControl = null;
			this.fldPageNavigatorProfiles.GridID = "WifiProfiles";
			this.fldPageNavigatorProfiles.GuideUIID = "DSDBM_WIFI_SSID";
			this.fldPageNavigatorProfiles.NumberRecords = 0;
			this.fldPageNavigatorProfiles.Name = "fldPageNavigatorProfiles";
			this.fldPageNavigatorProfiles.NavigatorStream = 1;
			this.fldPageNavigatorProfiles.Position = 0;
			this.fldPageNavigatorProfiles.PositionStorageUIID = "DSDBM_CURRENT_WIFI_PROFILE_ID";
			this.fldPageNavigatorProfiles.SubNavigator = "";
			//
			//TabControlWifi
			//
			resources.ApplyResources(TabControlWifi, "TabControlWifi");
			this.TabControlWifi.Controls.Add(this._tabPageCommon);
			this.TabControlWifi.Controls.Add(this._tabPageStation);
			this.TabControlWifi.Controls.Add(this._tabPageAccessPoint);
			this.TabControlWifi.Name = "TabControlWifi";
			this.TabControlWifi.SelectedIndex = 0;
			//
			//_tabPageCommon
			//
			this._tabPageCommon.BackColor = System.Drawing.SystemColors.Control;
			this._tabPageCommon.Controls.Add(_generalFrame);
			this._tabPageCommon.Controls.Add(_securityFrame);
			resources.ApplyResources(_tabPageCommon, "_tabPageCommon");
			this._tabPageCommon.Name = "_tabPageCommon";
			//
			//_generalFrame
			//
			this._generalFrame.Controls.Add(DSDBM_WIFI_TRU_PROFILE_ID);
			this._generalFrame.Controls.Add(DSDBM_WIFI_REGION_COUNTRY);
			this._generalFrame.Controls.Add(DSDBM_WIFI_OPERATION_MODE);
			this._generalFrame.Controls.Add(DSDBM_WIFI_SSID);
			resources.ApplyResources(_generalFrame, "_generalFrame");
			this._generalFrame.Name = "_generalFrame";
			this._generalFrame.TabStop = false;
			//
			//DSDBM_WIFI_TRU_PROFILE_ID
			//
			DSDBM_WIFI_TRU_PROFILE_ID.AllowDrop = true;
			this.DSDBM_WIFI_TRU_PROFILE_ID.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_TRU_PROFILE_ID.Caption = "DSDBM_WIFI_TRU_PROFILE_ID";
			resources.ApplyResources(DSDBM_WIFI_TRU_PROFILE_ID, "DSDBM_WIFI_TRU_PROFILE_ID");
			this.DSDBM_WIFI_TRU_PROFILE_ID.ID = "DSDBM_WIFI_TRU_PROFILE_ID";
			this.DSDBM_WIFI_TRU_PROFILE_ID.LabelWidthFactor = 0.5;
			this.DSDBM_WIFI_TRU_PROFILE_ID.Name = "DSDBM_WIFI_TRU_PROFILE_ID";
			this.DSDBM_WIFI_TRU_PROFILE_ID.NavigatorStream = 1;
			//
			//DSDBM_WIFI_REGION_COUNTRY
			//
			DSDBM_WIFI_REGION_COUNTRY.AllowDrop = true;
			this.DSDBM_WIFI_REGION_COUNTRY.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_REGION_COUNTRY.Caption = "DSDBM_WIFI_REGION_COUNTRY";
			resources.ApplyResources(DSDBM_WIFI_REGION_COUNTRY, "DSDBM_WIFI_REGION_COUNTRY");
			this.DSDBM_WIFI_REGION_COUNTRY.ID = "DSDBM_WIFI_REGION_COUNTRY";
			this.DSDBM_WIFI_REGION_COUNTRY.LabelWidthFactor = 0.5;
			this.DSDBM_WIFI_REGION_COUNTRY.Name = "DSDBM_WIFI_REGION_COUNTRY";
			this.DSDBM_WIFI_REGION_COUNTRY.NavigatorStream = 1;
			//
			//DSDBM_WIFI_OPERATION_MODE
			//
			DSDBM_WIFI_OPERATION_MODE.AllowDrop = true;
			this.DSDBM_WIFI_OPERATION_MODE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_OPERATION_MODE.Caption = "DSDBM_WIFI_OPERATION_MODE";
			resources.ApplyResources(DSDBM_WIFI_OPERATION_MODE, "DSDBM_WIFI_OPERATION_MODE");
			this.DSDBM_WIFI_OPERATION_MODE.ID = "DSDBM_WIFI_OPERATION_MODE";
			this.DSDBM_WIFI_OPERATION_MODE.LabelWidthFactor = 0.5;
			this.DSDBM_WIFI_OPERATION_MODE.Name = "DSDBM_WIFI_OPERATION_MODE";
			this.DSDBM_WIFI_OPERATION_MODE.NavigatorStream = 1;
			//
			//DSDBM_WIFI_SSID
			//
			this.DSDBM_WIFI_SSID.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_SSID.Caption = "DSDBM_WIFI_SSID";
			resources.ApplyResources(DSDBM_WIFI_SSID, "DSDBM_WIFI_SSID");
			this.DSDBM_WIFI_SSID.ID = "DSDBM_WIFI_SSID";
			this.DSDBM_WIFI_SSID.LabelWidthFactor = 0.5;
			this.DSDBM_WIFI_SSID.Name = "DSDBM_WIFI_SSID";
			this.DSDBM_WIFI_SSID.NavigatorStream = 1;
			this.DSDBM_WIFI_SSID.ReadOnly = false;
			//
			//_securityFrame
			//
			this._securityFrame.Controls.Add(DSDBM_WIFI_PRE_SHARED_KEY);
			this._securityFrame.Controls.Add(DSDBM_WIFI_SECURITY_MODE);
			resources.ApplyResources(_securityFrame, "_securityFrame");
			this._securityFrame.Name = "_securityFrame";
			this._securityFrame.TabStop = false;
			//
			//DSDBM_WIFI_PRE_SHARED_KEY
			//
			this.DSDBM_WIFI_PRE_SHARED_KEY.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_PRE_SHARED_KEY.Caption = "DSDBM_WIFI_PRE_SHARED_KEY";
			resources.ApplyResources(DSDBM_WIFI_PRE_SHARED_KEY, "DSDBM_WIFI_PRE_SHARED_KEY");
			this.DSDBM_WIFI_PRE_SHARED_KEY.ID = "DSDBM_WIFI_PRE_SHARED_KEY";
			this.DSDBM_WIFI_PRE_SHARED_KEY.LabelWidthFactor = 0.5;
			this.DSDBM_WIFI_PRE_SHARED_KEY.Name = "DSDBM_WIFI_PRE_SHARED_KEY";
			this.DSDBM_WIFI_PRE_SHARED_KEY.NavigatorStream = 1;
			this.DSDBM_WIFI_PRE_SHARED_KEY.ReadOnly = false;
			//
			//DSDBM_WIFI_SECURITY_MODE
			//
			DSDBM_WIFI_SECURITY_MODE.AllowDrop = true;
			this.DSDBM_WIFI_SECURITY_MODE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_SECURITY_MODE.Caption = "DSDBM_WIFI_SECURITY_MODE";
			resources.ApplyResources(DSDBM_WIFI_SECURITY_MODE, "DSDBM_WIFI_SECURITY_MODE");
			this.DSDBM_WIFI_SECURITY_MODE.ID = "DSDBM_WIFI_SECURITY_MODE";
			this.DSDBM_WIFI_SECURITY_MODE.LabelWidthFactor = 0.5;
			this.DSDBM_WIFI_SECURITY_MODE.Name = "DSDBM_WIFI_SECURITY_MODE";
			this.DSDBM_WIFI_SECURITY_MODE.NavigatorStream = 1;
			//
			//_tabPageStation
			//
			this._tabPageStation.BackColor = System.Drawing.SystemColors.Control;
			this._tabPageStation.Controls.Add(this._scanningFrame);
			this._tabPageStation.Controls.Add(_addressesFrame);
			resources.ApplyResources(_tabPageStation, "_tabPageStation");
			this._tabPageStation.Name = "_tabPageStation";
			//
			//_scanningFrame
			//
			this._scanningFrame.Controls.Add(DSDBM_WIFI_CHANNEL_SCAN_METHOD);
			resources.ApplyResources(_scanningFrame, "_scanningFrame");
			this._scanningFrame.Name = "_scanningFrame";
			this._scanningFrame.TabStop = false;
			//
			//DSDBM_WIFI_CHANNEL_SCAN_METHOD
			//
			this.DSDBM_WIFI_CHANNEL_SCAN_METHOD.AllowDrop = true;
			this.DSDBM_WIFI_CHANNEL_SCAN_METHOD.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_CHANNEL_SCAN_METHOD.Caption = "DSDBM_WIFI_CHANNEL_SCAN_METHOD";
			resources.ApplyResources(DSDBM_WIFI_CHANNEL_SCAN_METHOD, "DSDBM_WIFI_CHANNEL_SCAN_METHOD");
			this.DSDBM_WIFI_CHANNEL_SCAN_METHOD.ID = "DSDBM_WIFI_CHANNEL_SCAN_METHOD";
			this.DSDBM_WIFI_CHANNEL_SCAN_METHOD.LabelWidthFactor = 0.5;
			this.DSDBM_WIFI_CHANNEL_SCAN_METHOD.Name = "DSDBM_WIFI_CHANNEL_SCAN_METHOD";
			this.DSDBM_WIFI_CHANNEL_SCAN_METHOD.NavigatorStream = 1;
			//
			//_addressesFrame
			//
			this._addressesFrame.Controls.Add(DSDBM_WIFI_DHCP);
			this._addressesFrame.Controls.Add(DSDBM_VIRTUAL_WIFI_SUBNET_MASK);
			this._addressesFrame.Controls.Add(DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS);
			this._addressesFrame.Controls.Add(DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS);
			this._addressesFrame.Controls.Add(DSDBM_VIRTUAL_WIFI_IP_ADDRESS);
			resources.ApplyResources(_addressesFrame, "_addressesFrame");
			this._addressesFrame.Name = "_addressesFrame";
			this._addressesFrame.TabStop = false;
			//
			//DSDBM_WIFI_DHCP
			//
			DSDBM_WIFI_DHCP.AllowDrop = true;
			this.DSDBM_WIFI_DHCP.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_DHCP.Caption = "DSDBM_WIFI_DHCP";
			this.DSDBM_WIFI_DHCP.ID = "DSDBM_WIFI_DHCP";
			this.DSDBM_WIFI_DHCP.LabelWidthFactor = 0.5;
			resources.ApplyResources(DSDBM_WIFI_DHCP, "DSDBM_WIFI_DHCP");
			this.DSDBM_WIFI_DHCP.Name = "DSDBM_WIFI_DHCP";
			this.DSDBM_WIFI_DHCP.NavigatorStream = 1;
			this.DSDBM_WIFI_DHCP.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_VIRTUAL_WIFI_SUBNET_MASK
			//
			this.DSDBM_VIRTUAL_WIFI_SUBNET_MASK.Caption = "DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM1";
			resources.ApplyResources(DSDBM_VIRTUAL_WIFI_SUBNET_MASK, "DSDBM_VIRTUAL_WIFI_SUBNET_MASK");
			this.DSDBM_VIRTUAL_WIFI_SUBNET_MASK.ID = "DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM1|DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM2|DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM3|DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM4";
			this.DSDBM_VIRTUAL_WIFI_SUBNET_MASK.LabelWidthFactor = 0.5;
			this.DSDBM_VIRTUAL_WIFI_SUBNET_MASK.Name = "DSDBM_VIRTUAL_WIFI_SUBNET_MASK";
			this.DSDBM_VIRTUAL_WIFI_SUBNET_MASK.NavigatorStream = 1;
			//
			//DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS
			//
			this.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS.Caption = "DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM1";
			resources.ApplyResources(DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS, "DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS");
			this.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS.ID = "DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM1|DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM2|DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM3|DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM4";
			this.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS.LabelWidthFactor = 0.5;
			this.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS.Name = "DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS";
			this.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS.NavigatorStream = 1;
			//
			//DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS
			//
			this.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS.Caption = "DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM1";
			resources.ApplyResources(DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS, "DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS");
			this.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS.ID = "DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM1|DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM2|DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM3|DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM4";
			this.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS.LabelWidthFactor = 0.5;
			this.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS.Name = "DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS";
			this.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS.NavigatorStream = 1;
			//
			//DSDBM_VIRTUAL_WIFI_IP_ADDRESS
			//
			this.DSDBM_VIRTUAL_WIFI_IP_ADDRESS.Caption = "DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM1";
			resources.ApplyResources(DSDBM_VIRTUAL_WIFI_IP_ADDRESS, "DSDBM_VIRTUAL_WIFI_IP_ADDRESS");
			this.DSDBM_VIRTUAL_WIFI_IP_ADDRESS.ID = "DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM1|DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM2|DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM3|DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM4";
			this.DSDBM_VIRTUAL_WIFI_IP_ADDRESS.LabelWidthFactor = 0.5;
			this.DSDBM_VIRTUAL_WIFI_IP_ADDRESS.Name = "DSDBM_VIRTUAL_WIFI_IP_ADDRESS";
			this.DSDBM_VIRTUAL_WIFI_IP_ADDRESS.NavigatorStream = 1;
			//
			//_tabPageAccessPoint
			//
			this._tabPageAccessPoint.BackColor = System.Drawing.SystemColors.Control;
			this._tabPageAccessPoint.Controls.Add(this._channelFrame);
			this._tabPageAccessPoint.Controls.Add(this._accessPointSecurityFrame);
			resources.ApplyResources(_tabPageAccessPoint, "_tabPageAccessPoint");
			this._tabPageAccessPoint.Name = "_tabPageAccessPoint";
			//
			//_channelFrame
			//
			this._channelFrame.Controls.Add(DSDBM_WIFI_CHANNEL);
			this._channelFrame.Controls.Add(DSDBM_WIFI_BROADCAST_SSID);
			this._channelFrame.Controls.Add(DSDBM_WIFI_CHANNEL_MODE);
			resources.ApplyResources(_channelFrame, "_channelFrame");
			this._channelFrame.Name = "_channelFrame";
			this._channelFrame.TabStop = false;
			//
			//DSDBM_WIFI_CHANNEL
			//
			this.DSDBM_WIFI_CHANNEL.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_CHANNEL.Caption = "DSDBM_WIFI_CHANNEL";
			resources.ApplyResources(DSDBM_WIFI_CHANNEL, "DSDBM_WIFI_CHANNEL");
			this.DSDBM_WIFI_CHANNEL.ID = "DSDBM_WIFI_CHANNEL";
			this.DSDBM_WIFI_CHANNEL.LabelWidthFactor = 0.5;
			this.DSDBM_WIFI_CHANNEL.Name = "DSDBM_WIFI_CHANNEL";
			this.DSDBM_WIFI_CHANNEL.NavigatorStream = 1;
			this.DSDBM_WIFI_CHANNEL.ReadOnly = false;
			//
			//DSDBM_WIFI_BROADCAST_SSID
			//
			DSDBM_WIFI_BROADCAST_SSID.AllowDrop = true;
			this.DSDBM_WIFI_BROADCAST_SSID.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_BROADCAST_SSID.Caption = "DSDBM_WIFI_BROADCAST_SSID";
			this.DSDBM_WIFI_BROADCAST_SSID.ID = "DSDBM_WIFI_BROADCAST_SSID";
			this.DSDBM_WIFI_BROADCAST_SSID.LabelWidthFactor = 0.5;
			resources.ApplyResources(DSDBM_WIFI_BROADCAST_SSID, "DSDBM_WIFI_BROADCAST_SSID");
			this.DSDBM_WIFI_BROADCAST_SSID.Name = "DSDBM_WIFI_BROADCAST_SSID";
			this.DSDBM_WIFI_BROADCAST_SSID.NavigatorStream = 1;
			this.DSDBM_WIFI_BROADCAST_SSID.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_WIFI_CHANNEL_MODE
			//
			this.DSDBM_WIFI_CHANNEL_MODE.AllowDrop = true;
			this.DSDBM_WIFI_CHANNEL_MODE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_CHANNEL_MODE.Caption = "DSDBM_WIFI_CHANNEL_MODE";
			resources.ApplyResources(DSDBM_WIFI_CHANNEL_MODE, "DSDBM_WIFI_CHANNEL_MODE");
			this.DSDBM_WIFI_CHANNEL_MODE.ID = "DSDBM_WIFI_CHANNEL_MODE";
			this.DSDBM_WIFI_CHANNEL_MODE.LabelWidthFactor = 0.5;
			this.DSDBM_WIFI_CHANNEL_MODE.Name = "DSDBM_WIFI_CHANNEL_MODE";
			this.DSDBM_WIFI_CHANNEL_MODE.NavigatorStream = 1;
			//
			//_accessPointSecurityFrame
			//
			this._accessPointSecurityFrame.Controls.Add(DSDBM_WIFI_RADIUS_SERVER_PORT);
			this._accessPointSecurityFrame.Controls.Add(DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS);
			resources.ApplyResources(_accessPointSecurityFrame, "_accessPointSecurityFrame");
			this._accessPointSecurityFrame.Name = "_accessPointSecurityFrame";
			this._accessPointSecurityFrame.TabStop = false;
			//
			//DSDBM_WIFI_RADIUS_SERVER_PORT
			//
			this.DSDBM_WIFI_RADIUS_SERVER_PORT.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_WIFI_RADIUS_SERVER_PORT.Caption = "DSDBM_WIFI_RADIUS_SERVER_PORT";
			resources.ApplyResources(DSDBM_WIFI_RADIUS_SERVER_PORT, "DSDBM_WIFI_RADIUS_SERVER_PORT");
			this.DSDBM_WIFI_RADIUS_SERVER_PORT.ID = "DSDBM_WIFI_RADIUS_SERVER_PORT";
			this.DSDBM_WIFI_RADIUS_SERVER_PORT.LabelWidthFactor = 0.5;
			this.DSDBM_WIFI_RADIUS_SERVER_PORT.Name = "DSDBM_WIFI_RADIUS_SERVER_PORT";
			this.DSDBM_WIFI_RADIUS_SERVER_PORT.NavigatorStream = 1;
			this.DSDBM_WIFI_RADIUS_SERVER_PORT.ReadOnly = false;
			//
			//DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS
			//
			this.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS.Caption = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1";
			resources.ApplyResources(DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS, "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS");
			this.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS.ID = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1|DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM2|DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM3|DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM4";
			this.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS.LabelWidthFactor = 0.5;
			this.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS.Name = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS";
			this.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS.NavigatorStream = 1;
			//
			//usrctlWifi
			//
			this.Controls.Add(this.TabControlWifi);
			this.Controls.Add(this.fldPageNavigatorProfiles);
			this.Name = "usrctlWifi";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fldPageNavigatorProfiles, 0);
			this.Controls.SetChildIndex(this.TabControlWifi, 0);
			this.TabControlWifi.ResumeLayout(false);
			this._tabPageCommon.ResumeLayout(false);
			this._generalFrame.ResumeLayout(false);
			this._securityFrame.ResumeLayout(false);
			this._tabPageStation.ResumeLayout(false);
			this._scanningFrame.ResumeLayout(false);
			this._addressesFrame.ResumeLayout(false);
			this._tabPageAccessPoint.ResumeLayout(false);
			this._channelFrame.ResumeLayout(false);
			this._accessPointSecurityFrame.ResumeLayout(false);
			this.ResumeLayout(false);
		}
	}
}
