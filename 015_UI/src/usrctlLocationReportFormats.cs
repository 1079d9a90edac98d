/*
 * A WinForms user control that lays out location-report settings as fields grouped in frames
 * across three tab pages: NMEA over UDP/IP with payload and tier-identity options, SDM callout,
 * delay and identity fields, and external messaging. InitializeComponent creates every field,
 * nests it in its frame and page, and takes the layout from the resource manager. The constructor
 * then removes the _tabDepi page unless the tier is tri-mode.
 */
using System;
using System.Collections.Generic;
using System.Text;
using Garteno.Utilities;
using System.Windows.Forms;

namespace UI
{  
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
    internal class usrctlLocationReportFormats : XPAUserControlBase
    {
        private System.ComponentModel.IContainer components;
        internal TabPage _tabP25Nmea;
        internal TabPage _tabGartenoSdm;
        internal TabControl _tabControlFormats;
        private fldFrame _frameTiaTierIdentities;
        private fldCheckboxField FldCheckboxField1;
        private fldTextField DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS;
        private fldFrame fldFrame14;
        private fldTextField GPSMaxNumberCallouts;
        private fldTextField GPSAlarmCalloutInterval;
        private fldFrame fldFrame11;
        private fldTextField GPSSDMLeadInDelay;
        private fldTextField GPSPollResponseDelayTime;
        private fldFrame _frameIdentities;
        private fldTextField DataIdentity;
        private fldTextField GPSAVLDespatcherAddress;
        private fldTextField FldTextField1;
        private fldFrame _frameNmeaPayload;
        private fldCheckboxField DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA;
        private fldCheckboxField DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS;
        private fldCheckboxField DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA;
        private fldFrame _frameNmeaOverUdpIp;
        private fldCheckboxField DSDBM_GPS_SEND_NMEA_OVER_UDP_IP;
        private fldTextField DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT;
        private fldTextField DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT;
        internal fldIpAddressField DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1;
        internal fldComboField DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER;
        internal TabPage _tabDepi;
        private fldFrame _frameExternalMessaging;
        private fldTextField DSDBM_DATA_EXTERNAL_MESSAGING_PORT;
        private fldCheckboxField DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE;

        public usrctlLocationReportFormats()
        {
            // This must run first, because the tab pages checked below exist only after
            // InitializeComponent has created and added them.
            InitializeComponent();

            // hide depi specific items for other types of TIER
            if (!XpaCore.CommonGlobals.IsTriModeProgTier(modProjectGlobals.TransformerInterface.TierName))
            {
                // Only the page is detached from the tab control. The _tabDepi field still holds
                // it and its fields.
                _tabControlFormats.TabPages.Remove(_tabDepi);
            }
            
        }

        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // Components are released only on explicit disposal (disposing is true), never
                // from a finalizer.
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                // This sits in finally so the base control still disposes even if releasing
                // components throws.
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// Pages appear in the order they are added to _tabControlFormats, so SelectedIndex 0 opens
        /// _tabGartenoSdm. Layout is suspended on every container until all properties are set.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlLocationReportFormats));
            _tabP25Nmea = new TabPage();
            _frameNmeaOverUdpIp = new fldFrame();
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1 = new fldIpAddressField();
            DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT = new fldTextField();
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT = new fldTextField();
            DSDBM_GPS_SEND_NMEA_OVER_UDP_IP = new fldCheckboxField();
            _frameNmeaPayload = new fldFrame();
            DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER = new fldComboField();
            DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS = new fldCheckboxField();
            DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA = new fldCheckboxField();
            DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA = new fldCheckboxField();
            _frameTiaTierIdentities = new fldFrame();
            FldTextField1 = new fldTextField();
            FldCheckboxField1 = new fldCheckboxField();
            DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS = new fldTextField();
            _tabGartenoSdm = new TabPage();
            fldFrame14 = new fldFrame();
            GPSMaxNumberCallouts = new fldTextField();
            GPSAlarmCalloutInterval = new fldTextField();
            fldFrame11 = new fldFrame();
            GPSSDMLeadInDelay = new fldTextField();
            GPSPollResponseDelayTime = new fldTextField();
            _frameIdentities = new fldFrame();
            DataIdentity = new fldTextField();
            GPSAVLDespatcherAddress = new fldTextField();
            _tabControlFormats = new TabControl();
            _tabDepi = new TabPage();
            _frameExternalMessaging = new fldFrame();
            DSDBM_DATA_EXTERNAL_MESSAGING_PORT = new fldTextField();
            DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE = new fldCheckboxField();
            _tabP25Nmea.SuspendLayout();
            _frameNmeaOverUdpIp.SuspendLayout();
            _frameNmeaPayload.SuspendLayout();
            _frameTiaTierIdentities.SuspendLayout();
            _tabGartenoSdm.SuspendLayout();
            fldFrame14.SuspendLayout();
            fldFrame11.SuspendLayout();
            _frameIdentities.SuspendLayout();
            _tabControlFormats.SuspendLayout();
            _tabDepi.SuspendLayout();
            _frameExternalMessaging.SuspendLayout();
            this.SuspendLayout();
            // 
            // _tabP25Nmea
            // 
            _tabP25Nmea.BackColor = System.Drawing.SystemColors.Control;
            _tabP25Nmea.Controls.Add(_frameNmeaOverUdpIp);
            _tabP25Nmea.Controls.Add(_frameNmeaPayload);
            _tabP25Nmea.Controls.Add(_frameTiaTierIdentities);
            resources.ApplyResources(_tabP25Nmea, "_tabP25Nmea");
            _tabP25Nmea.Name = "_tabP25Nmea";
            // 
            // _frameNmeaOverUdpIp
            // 
            _frameNmeaOverUdpIp.Controls.Add(DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1);
            _frameNmeaOverUdpIp.Controls.Add(DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT);
            _frameNmeaOverUdpIp.Controls.Add(DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT);
            _frameNmeaOverUdpIp.Controls.Add(DSDBM_GPS_SEND_NMEA_OVER_UDP_IP);
            resources.ApplyResources(_frameNmeaOverUdpIp, "_frameNmeaOverUdpIp");
            _frameNmeaOverUdpIp.Name = "_frameNmeaOverUdpIp";
            _frameNmeaOverUdpIp.TabStop = false;
            // 
            // DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1
            // 
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1.Caption = "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1";
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1.ID = resources.GetString("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1.ID");
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1.LabelWidthFactor = 0.515;
            resources.ApplyResources(DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1, "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1");
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1.Name = "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1";
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1.NavigatorStream = 0;
            // 
            // DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT
            // 
            DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT.Caption = "DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT";
            resources.ApplyResources(DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT, "DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT");
            DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT.ID = "DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT";
            DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT.LabelWidthFactor = 0.52;
            DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT.Name = "DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT";
            DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT.NavigatorStream = 0;
            DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT.ReadOnly = false;
            // 
            // DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT
            // 
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT.Caption = "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT";
            resources.ApplyResources(DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT, "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT");
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT.ID = "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT";
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT.LabelWidthFactor = 0.52;
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT.Name = "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT";
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT.NavigatorStream = 0;
            DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT.ReadOnly = false;
            // 
            // DSDBM_GPS_SEND_NMEA_OVER_UDP_IP
            // 
            DSDBM_GPS_SEND_NMEA_OVER_UDP_IP.AllowDrop = true;
            DSDBM_GPS_SEND_NMEA_OVER_UDP_IP.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_GPS_SEND_NMEA_OVER_UDP_IP.Caption = "DSDBM_GPS_SEND_NMEA_OVER_UDP_IP";
            resources.ApplyResources(DSDBM_GPS_SEND_NMEA_OVER_UDP_IP, "DSDBM_GPS_SEND_NMEA_OVER_UDP_IP");
            DSDBM_GPS_SEND_NMEA_OVER_UDP_IP.ID = "DSDBM_GPS_SEND_NMEA_OVER_UDP_IP";
            DSDBM_GPS_SEND_NMEA_OVER_UDP_IP.LabelWidthFactor = 0.52;
            DSDBM_GPS_SEND_NMEA_OVER_UDP_IP.Name = "DSDBM_GPS_SEND_NMEA_OVER_UDP_IP";
            DSDBM_GPS_SEND_NMEA_OVER_UDP_IP.NavigatorStream = 0;
            DSDBM_GPS_SEND_NMEA_OVER_UDP_IP.Value = Convert.ToInt16(0);
            // 
            // _frameNmeaPayload
            // 
            _frameNmeaPayload.Controls.Add(DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER);
            _frameNmeaPayload.Controls.Add(DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS);
            _frameNmeaPayload.Controls.Add(DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA);
            _frameNmeaPayload.Controls.Add(DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA);
            resources.ApplyResources(_frameNmeaPayload, "_frameNmeaPayload");
            _frameNmeaPayload.Name = "_frameNmeaPayload";
            _frameNmeaPayload.TabStop = false;
            // 
            // DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER
            // 
            DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER.Caption = "DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER";
            DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER.ID = "DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER";
            DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER.LabelWidthFactor = 0.65;
            resources.ApplyResources(DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER, "DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER");
            DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER.Name = "DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER";
            DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER.NavigatorStream = 0;
            // 
            // DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS
            // 
            DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS.AllowDrop = true;
            DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS.Caption = "DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS";
            resources.ApplyResources(DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS, "DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS");
            DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS.ID = "DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS";
            DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS.LabelWidthFactor = 0.65;
            DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS.Name = "DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS";
            DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS.NavigatorStream = 0;
            DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS.Value = Convert.ToInt16(0);
            // 
            // DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA
            // 
            DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA.AllowDrop = true;
            DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA.Caption = "DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA";
            resources.ApplyResources(DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA, "DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA");
            DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA.ID = "DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA";
            DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA.LabelWidthFactor = 0.65;
            DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA.Name = "DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA";
            DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA.NavigatorStream = 0;
            DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA.Value = Convert.ToInt16(0);
            // 
            // DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA
            // 
            DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA.AllowDrop = true;
            DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA.Caption = "DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA";
            resources.ApplyResources(DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA, "DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA");
            DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA.ID = "DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA";
            DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA.LabelWidthFactor = 0.65;
            DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA.Name = "DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA";
            DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA.NavigatorStream = 0;
            DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA.Value = Convert.ToInt16(0);
            // 
            // _frameTiaTierIdentities
            // 
            _frameTiaTierIdentities.Controls.Add(FldTextField1);
            _frameTiaTierIdentities.Controls.Add(FldCheckboxField1);
            _frameTiaTierIdentities.Controls.Add(DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS);
            resources.ApplyResources(_frameTiaTierIdentities, "_frameTiaTierIdentities");
            _frameTiaTierIdentities.Name = "_frameTiaTierIdentities";
            _frameTiaTierIdentities.TabStop = false;
            // 
            // FldTextField1
            // 
            FldTextField1.BackColor = System.Drawing.SystemColors.Control;
            FldTextField1.Caption = "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX";
            resources.ApplyResources(FldTextField1, "FldTextField1");
            FldTextField1.ID = "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX";
            FldTextField1.LabelWidthFactor = 0.6;
            FldTextField1.Name = "FldTextField1";
            FldTextField1.NavigatorStream = 0;
            FldTextField1.ReadOnly = false;
            // 
            // FldCheckboxField1
            // 
            FldCheckboxField1.AllowDrop = true;
            FldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            FldCheckboxField1.Caption = "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED";
            resources.ApplyResources(FldCheckboxField1, "FldCheckboxField1");
            FldCheckboxField1.ID = "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED";
            FldCheckboxField1.LabelWidthFactor = 0.6;
            FldCheckboxField1.Name = "FldCheckboxField1";
            FldCheckboxField1.NavigatorStream = 0;
            FldCheckboxField1.Value = Convert.ToInt16(0);
            // 
            // DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS
            // 
            DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS.Caption = "DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS";
            resources.ApplyResources(DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS, "DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS");
            DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS.ID = "DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS";
            DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS.LabelWidthFactor = 0.6;
            DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS.Name = "DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS";
            DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS.NavigatorStream = 0;
            DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS.ReadOnly = false;
            // 
            // _tabGartenoSdm
            // 
            _tabGartenoSdm.BackColor = System.Drawing.SystemColors.Control;
            _tabGartenoSdm.Controls.Add(fldFrame14);
            _tabGartenoSdm.Controls.Add(fldFrame11);
            _tabGartenoSdm.Controls.Add(_frameIdentities);
            resources.ApplyResources(_tabGartenoSdm, "_tabGartenoSdm");
            _tabGartenoSdm.Name = "_tabGartenoSdm";
            // 
            // fldFrame14
            // 
            fldFrame14.Controls.Add(GPSMaxNumberCallouts);
            fldFrame14.Controls.Add(GPSAlarmCalloutInterval);
            resources.ApplyResources(fldFrame14, "fldFrame14");
            fldFrame14.Name = "fldFrame14";
            fldFrame14.TabStop = false;
            // 
            // GPSMaxNumberCallouts
            // 
            GPSMaxNumberCallouts.BackColor = System.Drawing.SystemColors.Control;
            GPSMaxNumberCallouts.Caption = "GPSMaxNumberCallouts";
            resources.ApplyResources(GPSMaxNumberCallouts, "GPSMaxNumberCallouts");
            GPSMaxNumberCallouts.ID = "GPSMaxNumberCallouts";
            GPSMaxNumberCallouts.LabelWidthFactor = 0.6;
            GPSMaxNumberCallouts.Name = "GPSMaxNumberCallouts";
            GPSMaxNumberCallouts.NavigatorStream = 0;
            GPSMaxNumberCallouts.ReadOnly = false;
            // 
            // GPSAlarmCalloutInterval
            // 
            GPSAlarmCalloutInterval.BackColor = System.Drawing.SystemColors.Control;
            GPSAlarmCalloutInterval.Caption = "GPSAlarmCalloutInterval";
            resources.ApplyResources(GPSAlarmCalloutInterval, "GPSAlarmCalloutInterval");
            GPSAlarmCalloutInterval.ID = "GPSAlarmCalloutInterval";
            GPSAlarmCalloutInterval.LabelWidthFactor = 0.6;
            GPSAlarmCalloutInterval.Name = "GPSAlarmCalloutInterval";
            GPSAlarmCalloutInterval.NavigatorStream = 0;
            GPSAlarmCalloutInterval.ReadOnly = false;
            // 
            // fldFrame11
            // 
            fldFrame11.Controls.Add(GPSSDMLeadInDelay);
            fldFrame11.Controls.Add(GPSPollResponseDelayTime);
            resources.ApplyResources(fldFrame11, "fldFrame11");
            fldFrame11.Name = "fldFrame11";
            fldFrame11.TabStop = false;
            // 
            // GPSSDMLeadInDelay
            // 
            GPSSDMLeadInDelay.BackColor = System.Drawing.SystemColors.Control;
            GPSSDMLeadInDelay.Caption = "GPSSDMLeadInDelay";
            resources.ApplyResources(GPSSDMLeadInDelay, "GPSSDMLeadInDelay");
            GPSSDMLeadInDelay.ID = "GPSSDMLeadInDelay";
            GPSSDMLeadInDelay.LabelWidthFactor = 0.6;
            GPSSDMLeadInDelay.Name = "GPSSDMLeadInDelay";
            GPSSDMLeadInDelay.NavigatorStream = 0;
            GPSSDMLeadInDelay.ReadOnly = false;
            // 
            // GPSPollResponseDelayTime
            // 
            GPSPollResponseDelayTime.BackColor = System.Drawing.SystemColors.Control;
            GPSPollResponseDelayTime.Caption = "GPSPollResponseDelayTime";
            resources.ApplyResources(GPSPollResponseDelayTime, "GPSPollResponseDelayTime");
            GPSPollResponseDelayTime.ID = "GPSPollResponseDelayTime";
            GPSPollResponseDelayTime.LabelWidthFactor = 0.6;
            GPSPollResponseDelayTime.Name = "GPSPollResponseDelayTime";
            GPSPollResponseDelayTime.NavigatorStream = 0;
            GPSPollResponseDelayTime.ReadOnly = false;
            // 
            // _frameIdentities
            // 
            _frameIdentities.Controls.Add(DataIdentity);
            _frameIdentities.Controls.Add(GPSAVLDespatcherAddress);
            resources.ApplyResources(_frameIdentities, "_frameIdentities");
            _frameIdentities.Name = "_frameIdentities";
            _frameIdentities.TabStop = false;
            // 
            // DataIdentity
            // 
            DataIdentity.BackColor = System.Drawing.SystemColors.Control;
            DataIdentity.Caption = "DataIdentity";
            resources.ApplyResources(DataIdentity, "DataIdentity");
            DataIdentity.ID = "DataIdentity";
            DataIdentity.LabelWidthFactor = 0.6;
            DataIdentity.Name = "DataIdentity";
            DataIdentity.NavigatorStream = 0;
            DataIdentity.ReadOnly = false;
            // 
            // GPSAVLDespatcherAddress
            // 
            GPSAVLDespatcherAddress.BackColor = System.Drawing.SystemColors.Control;
            GPSAVLDespatcherAddress.Caption = "GPSAVLDespatcherAddress";
            resources.ApplyResources(GPSAVLDespatcherAddress, "GPSAVLDespatcherAddress");
            GPSAVLDespatcherAddress.ID = "GPSAVLDespatcherAddress";
            GPSAVLDespatcherAddress.LabelWidthFactor = 0.6;
            GPSAVLDespatcherAddress.Name = "GPSAVLDespatcherAddress";
            GPSAVLDespatcherAddress.NavigatorStream = 0;
            GPSAVLDespatcherAddress.ReadOnly = false;
            // 
            // _tabControlFormats
            // 
            resources.ApplyResources(_tabControlFormats, "_tabControlFormats");
            _tabControlFormats.Controls.Add(_tabGartenoSdm);
            _tabControlFormats.Controls.Add(_tabP25Nmea);
            _tabControlFormats.Controls.Add(_tabDepi);
            _tabControlFormats.Name = "_tabControlFormats";
            _tabControlFormats.SelectedIndex = 0;
            // 
            // _tabDepi
            // 
            _tabDepi.BackColor = System.Drawing.SystemColors.Control;
            _tabDepi.Controls.Add(_frameExternalMessaging);
            resources.ApplyResources(_tabDepi, "_tabDepi");
            _tabDepi.Name = "_tabDepi";
            // 
            // _frameExternalMessaging
            // 
            _frameExternalMessaging.Controls.Add(DSDBM_DATA_EXTERNAL_MESSAGING_PORT);
            _frameExternalMessaging.Controls.Add(DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE);
            resources.ApplyResources(_frameExternalMessaging, "_frameExternalMessaging");
            _frameExternalMessaging.Name = "_frameExternalMessaging";
            _frameExternalMessaging.TabStop = false;
            // 
            // DSDBM_DATA_EXTERNAL_MESSAGING_PORT
            // 
            DSDBM_DATA_EXTERNAL_MESSAGING_PORT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_DATA_EXTERNAL_MESSAGING_PORT.Caption = "DSDBM_DATA_EXTERNAL_MESSAGING_PORT";
            resources.ApplyResources(DSDBM_DATA_EXTERNAL_MESSAGING_PORT, "DSDBM_DATA_EXTERNAL_MESSAGING_PORT");
            DSDBM_DATA_EXTERNAL_MESSAGING_PORT.ID = "DSDBM_DATA_EXTERNAL_MESSAGING_PORT";
            DSDBM_DATA_EXTERNAL_MESSAGING_PORT.LabelWidthFactor = 0.6;
            DSDBM_DATA_EXTERNAL_MESSAGING_PORT.Name = "DSDBM_DATA_EXTERNAL_MESSAGING_PORT";
            DSDBM_DATA_EXTERNAL_MESSAGING_PORT.NavigatorStream = 0;
            DSDBM_DATA_EXTERNAL_MESSAGING_PORT.ReadOnly = false;
            // 
            // DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE
            // 
            DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE.AllowDrop = true;
            DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE.Caption = "DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE";
            resources.ApplyResources(DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE, "DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE");
            DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE.ID = "DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE";
            DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE.LabelWidthFactor = 0.6;
            DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE.Name = "DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE";
            DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE.NavigatorStream = 0;
            DSDBM_DATA_EXTERNAL_MESSAGING_RING_MESSAGE.Value = Convert.ToInt16(0);
            // 
            // usrctlLocationReportFormats
            // 
            this.Controls.Add(_tabControlFormats);
            this.Name = "usrctlLocationReportFormats";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(_tabControlFormats, 0);
            _tabP25Nmea.ResumeLayout(false);
            _frameNmeaOverUdpIp.ResumeLayout(false);
            _frameNmeaPayload.ResumeLayout(false);
            _frameTiaTierIdentities.ResumeLayout(false);
            _tabGartenoSdm.ResumeLayout(false);
            fldFrame14.ResumeLayout(false);
            fldFrame11.ResumeLayout(false);
            _frameIdentities.ResumeLayout(false);
            _tabControlFormats.ResumeLayout(false);
            _tabDepi.ResumeLayout(false);
            _frameExternalMessaging.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
