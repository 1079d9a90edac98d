using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctlChannelsApco : XPAUserControlBase
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlChannelsApco()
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
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlChannelsApco));
            fldPageNavigator1 = new fldPageNavigator();
            fldChannels9000 = new fldGridField();
            fldFrame6 = new fldFrame();
            fldComboField1 = new fldComboField();
            DSDBM_CHANNEL_APCO_TX_NAC_HEX = new fldTextField();
            DSDBM_CHANNEL_APCO_RX_NAC_HEX = new fldTextField();
            DSDBM_CHANNEL_TALKGROUP_ID = new fldIdTrackerField();
            DSDBM_CHANNEL_APCO_MODULATOR_TYPE = new fldComboField();
            DSDBM_CHANNEL_CHANNEL_NUMBER = new fldIdTrackerField();
            fldTextField1 = new fldTextField();
            RxBusyDetect_t9k = new fldComboField();
            ChannelNetworkId_t9k = new fldIdTrackerField();
            TxSignalling_t9k = new fldComboField();
            TxInhibit_t9k = new fldComboField();
            ChannelBandwidth_t9k = new fldComboField();
            TxPower_t9k = new fldComboField();
            RxSignalling_t9k = new fldComboField();
            TxFreq_t9k = new fldTextField();
            RxFreq_t9k = new fldTextField();
            fldFrame1 = new fldFrame();
            ChannelRTApermit = new fldCheckboxField();
            DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY = new fldComboField();
            DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY = new fldComboField();
            fldCheckboxField1 = new fldCheckboxField();
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED = new fldCheckboxField();
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL = new fldCheckboxField();
            ChannelCompanding = new fldCheckboxField();
            ChannelANR = new fldCheckboxField();
            NoiseBlanker_t9k = new fldCheckboxField();
            fldFrame2 = new fldFrame();
            T99IndividualCallReceive_t9k = new fldCheckboxField();
            T99AllCallReceive_t9k = new fldCheckboxField();
            T99GroupCallReceive_t9k = new fldCheckboxField();
            fldNavZone = new fldPageNavigator();
            this.TabControl1 = new System.Windows.Forms.TabControl();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.TabPage3 = new System.Windows.Forms.TabPage();
            fldFrame6.SuspendLayout();
            fldFrame1.SuspendLayout();
            fldFrame2.SuspendLayout();
            this.TabControl1.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.TabPage3.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldPageNavigator1
            // 
            resources.ApplyResources(fldPageNavigator1, "fldPageNavigator1");
            fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            fldPageNavigator1.ButtonAdd = true;
            fldPageNavigator1.ButtonDelete = true;
            fldPageNavigator1.ButtonRepeat = true;
            fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            fldPageNavigator1.GridControl = fldChannels9000;
            fldPageNavigator1.GridID = "Channels9000";
            fldPageNavigator1.GuideUIID = "ChannelLabel";
            fldPageNavigator1.NumberRecords = 0;
            fldPageNavigator1.Name = "fldPageNavigator1";
            fldPageNavigator1.NavigatorStream = 1;
            fldPageNavigator1.Position = 0;
            fldPageNavigator1.PositionStorageUIID = "CurrentChannelNr";
            fldPageNavigator1.SubNavigator = "";
            // 
            // fldChannels9000
            // 
            fldChannels9000.AllowUserToDeleteRows = true;
            resources.ApplyResources(fldChannels9000, "fldChannels9000");
            fldChannels9000.BackColor = System.Drawing.SystemColors.Control;
            fldChannels9000.ButtonAdd = false;
            fldChannels9000.ButtonDelete = false;
            fldChannels9000.ButtonRepeat = false;
            fldChannels9000.Fields = resources.GetString("fldChannels9000.Fields");
            fldChannels9000.ID = "Channels9000";
            fldChannels9000.Name = "fldChannels9000";
            // 
            // fldFrame6
            // 
            fldFrame6.Controls.Add(fldComboField1);
            fldFrame6.Controls.Add(DSDBM_CHANNEL_APCO_TX_NAC_HEX);
            fldFrame6.Controls.Add(DSDBM_CHANNEL_APCO_RX_NAC_HEX);
            fldFrame6.Controls.Add(DSDBM_CHANNEL_TALKGROUP_ID);
            fldFrame6.Controls.Add(DSDBM_CHANNEL_APCO_MODULATOR_TYPE);
            fldFrame6.Controls.Add(DSDBM_CHANNEL_CHANNEL_NUMBER);
            fldFrame6.Controls.Add(fldTextField1);
            fldFrame6.Controls.Add(RxBusyDetect_t9k);
            fldFrame6.Controls.Add(ChannelNetworkId_t9k);
            fldFrame6.Controls.Add(TxSignalling_t9k);
            fldFrame6.Controls.Add(TxInhibit_t9k);
            fldFrame6.Controls.Add(ChannelBandwidth_t9k);
            fldFrame6.Controls.Add(TxPower_t9k);
            fldFrame6.Controls.Add(RxSignalling_t9k);
            fldFrame6.Controls.Add(TxFreq_t9k);
            fldFrame6.Controls.Add(RxFreq_t9k);
            resources.ApplyResources(fldFrame6, "fldFrame6");
            fldFrame6.Name = "fldFrame6";
            fldFrame6.TabStop = false;
            // 
            // fldComboField1
            // 
            fldComboField1.AllowDrop = true;
            fldComboField1.BackColor = System.Drawing.SystemColors.Control;
            fldComboField1.Caption = "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER";
            resources.ApplyResources(fldComboField1, "fldComboField1");
            fldComboField1.ID = "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER";
            fldComboField1.LabelWidthFactor = 0.5;
            fldComboField1.Name = "fldComboField1";
            fldComboField1.NavigatorStream = 1;
            // 
            // DSDBM_CHANNEL_APCO_TX_NAC_HEX
            // 
            DSDBM_CHANNEL_APCO_TX_NAC_HEX.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CHANNEL_APCO_TX_NAC_HEX.Caption = "DSDBM_CHANNEL_APCO_TX_NAC_HEX";
            resources.ApplyResources(DSDBM_CHANNEL_APCO_TX_NAC_HEX, "DSDBM_CHANNEL_APCO_TX_NAC_HEX");
            DSDBM_CHANNEL_APCO_TX_NAC_HEX.ID = "DSDBM_CHANNEL_APCO_TX_NAC_HEX";
            DSDBM_CHANNEL_APCO_TX_NAC_HEX.LabelWidthFactor = 0.5;
            DSDBM_CHANNEL_APCO_TX_NAC_HEX.Name = "DSDBM_CHANNEL_APCO_TX_NAC_HEX";
            DSDBM_CHANNEL_APCO_TX_NAC_HEX.NavigatorStream = 1;
            DSDBM_CHANNEL_APCO_TX_NAC_HEX.ReadOnly = false;
            // 
            // DSDBM_CHANNEL_APCO_RX_NAC_HEX
            // 
            DSDBM_CHANNEL_APCO_RX_NAC_HEX.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CHANNEL_APCO_RX_NAC_HEX.Caption = "DSDBM_CHANNEL_APCO_RX_NAC_HEX";
            resources.ApplyResources(DSDBM_CHANNEL_APCO_RX_NAC_HEX, "DSDBM_CHANNEL_APCO_RX_NAC_HEX");
            DSDBM_CHANNEL_APCO_RX_NAC_HEX.ID = "DSDBM_CHANNEL_APCO_RX_NAC_HEX";
            DSDBM_CHANNEL_APCO_RX_NAC_HEX.LabelWidthFactor = 0.5;
            DSDBM_CHANNEL_APCO_RX_NAC_HEX.Name = "DSDBM_CHANNEL_APCO_RX_NAC_HEX";
            DSDBM_CHANNEL_APCO_RX_NAC_HEX.NavigatorStream = 1;
            DSDBM_CHANNEL_APCO_RX_NAC_HEX.ReadOnly = false;
            // 
            // DSDBM_CHANNEL_TALKGROUP_ID
            // 
            DSDBM_CHANNEL_TALKGROUP_ID.AllowDrop = true;
            DSDBM_CHANNEL_TALKGROUP_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CHANNEL_TALKGROUP_ID.Caption = "DSDBM_CHANNEL_TALKGROUP_ID";
            resources.ApplyResources(DSDBM_CHANNEL_TALKGROUP_ID, "DSDBM_CHANNEL_TALKGROUP_ID");
            DSDBM_CHANNEL_TALKGROUP_ID.ID = "DSDBM_CHANNEL_TALKGROUP_ID";
            DSDBM_CHANNEL_TALKGROUP_ID.LabelWidthFactor = 0.5;
            DSDBM_CHANNEL_TALKGROUP_ID.Name = "DSDBM_CHANNEL_TALKGROUP_ID";
            DSDBM_CHANNEL_TALKGROUP_ID.NavigatorStream = 1;
            // 
            // DSDBM_CHANNEL_APCO_MODULATOR_TYPE
            // 
            DSDBM_CHANNEL_APCO_MODULATOR_TYPE.AllowDrop = true;
            DSDBM_CHANNEL_APCO_MODULATOR_TYPE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CHANNEL_APCO_MODULATOR_TYPE.Caption = "DSDBM_CHANNEL_APCO_MODULATOR_TYPE";
            resources.ApplyResources(DSDBM_CHANNEL_APCO_MODULATOR_TYPE, "DSDBM_CHANNEL_APCO_MODULATOR_TYPE");
            DSDBM_CHANNEL_APCO_MODULATOR_TYPE.ID = "DSDBM_CHANNEL_APCO_MODULATOR_TYPE";
            DSDBM_CHANNEL_APCO_MODULATOR_TYPE.LabelWidthFactor = 0.5;
            DSDBM_CHANNEL_APCO_MODULATOR_TYPE.Name = "DSDBM_CHANNEL_APCO_MODULATOR_TYPE";
            DSDBM_CHANNEL_APCO_MODULATOR_TYPE.NavigatorStream = 1;
            // 
            // DSDBM_CHANNEL_CHANNEL_NUMBER
            // 
            DSDBM_CHANNEL_CHANNEL_NUMBER.AllowDrop = true;
            DSDBM_CHANNEL_CHANNEL_NUMBER.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CHANNEL_CHANNEL_NUMBER.Caption = "DSDBM_CHANNEL_CHANNEL_NUMBER";
            resources.ApplyResources(DSDBM_CHANNEL_CHANNEL_NUMBER, "DSDBM_CHANNEL_CHANNEL_NUMBER");
            DSDBM_CHANNEL_CHANNEL_NUMBER.ID = "DSDBM_CHANNEL_CHANNEL_NUMBER";
            DSDBM_CHANNEL_CHANNEL_NUMBER.LabelWidthFactor = 0.5;
            DSDBM_CHANNEL_CHANNEL_NUMBER.Name = "DSDBM_CHANNEL_CHANNEL_NUMBER";
            DSDBM_CHANNEL_CHANNEL_NUMBER.NavigatorStream = 1;
            // 
            // fldTextField1
            // 
            fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            fldTextField1.Caption = "ChannelLabel";
            resources.ApplyResources(fldTextField1, "fldTextField1");
            fldTextField1.ID = "ChannelLabel";
            fldTextField1.LabelWidthFactor = 0.5;
            fldTextField1.Name = "fldTextField1";
            fldTextField1.NavigatorStream = 1;
            fldTextField1.ReadOnly = false;
            // 
            // RxBusyDetect_t9k
            // 
            RxBusyDetect_t9k.AllowDrop = true;
            RxBusyDetect_t9k.BackColor = System.Drawing.SystemColors.Control;
            RxBusyDetect_t9k.Caption = "RxBusyDetect_t9k";
            resources.ApplyResources(RxBusyDetect_t9k, "RxBusyDetect_t9k");
            RxBusyDetect_t9k.ID = "RxBusyDetect_t9k";
            RxBusyDetect_t9k.LabelWidthFactor = 0.5;
            RxBusyDetect_t9k.Name = "RxBusyDetect_t9k";
            RxBusyDetect_t9k.NavigatorStream = 1;
            // 
            // ChannelNetworkId_t9k
            // 
            ChannelNetworkId_t9k.AllowDrop = true;
            ChannelNetworkId_t9k.BackColor = System.Drawing.SystemColors.Control;
            ChannelNetworkId_t9k.Caption = "ChannelNetworkId_t9k";
            resources.ApplyResources(ChannelNetworkId_t9k, "ChannelNetworkId_t9k");
            ChannelNetworkId_t9k.ID = "ChannelNetworkId_t9k";
            ChannelNetworkId_t9k.LabelWidthFactor = 0.5;
            ChannelNetworkId_t9k.Name = "ChannelNetworkId_t9k";
            ChannelNetworkId_t9k.NavigatorStream = 1;
            // 
            // TxSignalling_t9k
            // 
            TxSignalling_t9k.AllowDrop = true;
            TxSignalling_t9k.BackColor = System.Drawing.SystemColors.Control;
            TxSignalling_t9k.Caption = "TxSignalling_t9k";
            resources.ApplyResources(TxSignalling_t9k, "TxSignalling_t9k");
            TxSignalling_t9k.ID = "TxSignalling_t9k";
            TxSignalling_t9k.LabelWidthFactor = 0.5;
            TxSignalling_t9k.Name = "TxSignalling_t9k";
            TxSignalling_t9k.NavigatorStream = 1;
            // 
            // TxInhibit_t9k
            // 
            TxInhibit_t9k.AllowDrop = true;
            TxInhibit_t9k.BackColor = System.Drawing.SystemColors.Control;
            TxInhibit_t9k.Caption = "TxInhibit_t9k";
            resources.ApplyResources(TxInhibit_t9k, "TxInhibit_t9k");
            TxInhibit_t9k.ID = "TxInhibit_t9k";
            TxInhibit_t9k.LabelWidthFactor = 0.5;
            TxInhibit_t9k.Name = "TxInhibit_t9k";
            TxInhibit_t9k.NavigatorStream = 1;
            // 
            // ChannelBandwidth_t9k
            // 
            ChannelBandwidth_t9k.AllowDrop = true;
            ChannelBandwidth_t9k.BackColor = System.Drawing.SystemColors.Control;
            ChannelBandwidth_t9k.Caption = "ChannelBandwidth_t9k";
            resources.ApplyResources(ChannelBandwidth_t9k, "ChannelBandwidth_t9k");
            ChannelBandwidth_t9k.ID = "ChannelBandwidth_t9k";
            ChannelBandwidth_t9k.LabelWidthFactor = 0.5;
            ChannelBandwidth_t9k.Name = "ChannelBandwidth_t9k";
            ChannelBandwidth_t9k.NavigatorStream = 1;
            // 
            // TxPower_t9k
            // 
            TxPower_t9k.AllowDrop = true;
            TxPower_t9k.BackColor = System.Drawing.SystemColors.Control;
            TxPower_t9k.Caption = "TxPower_t9k";
            resources.ApplyResources(TxPower_t9k, "TxPower_t9k");
            TxPower_t9k.ID = "TxPower_t9k";
            TxPower_t9k.LabelWidthFactor = 0.5;
            TxPower_t9k.Name = "TxPower_t9k";
            TxPower_t9k.NavigatorStream = 1;
            // 
            // RxSignalling_t9k
            // 
            RxSignalling_t9k.AllowDrop = true;
            RxSignalling_t9k.BackColor = System.Drawing.SystemColors.Control;
            RxSignalling_t9k.Caption = "RxSignalling_t9k";
            resources.ApplyResources(RxSignalling_t9k, "RxSignalling_t9k");
            RxSignalling_t9k.ID = "RxSignalling_t9k";
            RxSignalling_t9k.LabelWidthFactor = 0.5;
            RxSignalling_t9k.Name = "RxSignalling_t9k";
            RxSignalling_t9k.NavigatorStream = 1;
            // 
            // TxFreq_t9k
            // 
            TxFreq_t9k.BackColor = System.Drawing.SystemColors.Control;
            TxFreq_t9k.Caption = "TxFreq_t9k";
            resources.ApplyResources(TxFreq_t9k, "TxFreq_t9k");
            TxFreq_t9k.ID = "TxFreq_t9k";
            TxFreq_t9k.LabelWidthFactor = 0.5;
            TxFreq_t9k.Name = "TxFreq_t9k";
            TxFreq_t9k.NavigatorStream = 1;
            TxFreq_t9k.ReadOnly = false;
            // 
            // RxFreq_t9k
            // 
            RxFreq_t9k.BackColor = System.Drawing.SystemColors.Control;
            RxFreq_t9k.Caption = "RxFreq_t9k";
            resources.ApplyResources(RxFreq_t9k, "RxFreq_t9k");
            RxFreq_t9k.ID = "RxFreq_t9k";
            RxFreq_t9k.LabelWidthFactor = 0.5;
            RxFreq_t9k.Name = "RxFreq_t9k";
            RxFreq_t9k.NavigatorStream = 1;
            RxFreq_t9k.ReadOnly = false;
            // 
            // fldFrame1
            // 
            fldFrame1.Controls.Add(ChannelRTApermit);
            fldFrame1.Controls.Add(DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY);
            fldFrame1.Controls.Add(DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY);
            fldFrame1.Controls.Add(fldCheckboxField1);
            fldFrame1.Controls.Add(DSDBM_CHANNEL_EXTENDED_ALC_ENABLED);
            fldFrame1.Controls.Add(DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL);
            fldFrame1.Controls.Add(ChannelCompanding);
            fldFrame1.Controls.Add(ChannelANR);
            fldFrame1.Controls.Add(NoiseBlanker_t9k);
            resources.ApplyResources(fldFrame1, "fldFrame1");
            fldFrame1.Name = "fldFrame1";
            fldFrame1.TabStop = false;
            // 
            // ChannelRTApermit
            // 
            ChannelRTApermit.AllowDrop = true;
            ChannelRTApermit.BackColor = System.Drawing.SystemColors.Control;
            ChannelRTApermit.Caption = "ChannelRTApermit";
            resources.ApplyResources(ChannelRTApermit, "ChannelRTApermit");
            ChannelRTApermit.ID = "ChannelRTApermit";
            ChannelRTApermit.LabelWidthFactor = 0.7;
            ChannelRTApermit.Name = "ChannelRTApermit";
            ChannelRTApermit.NavigatorStream = 1;
            ChannelRTApermit.Value = Microsoft.VisualBasic.CompilerServices.Conversions.ToShort("0");
            // 
            // DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY
            // 
            DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY.AllowDrop = true;
            DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY.Caption = "DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY";
            resources.ApplyResources(DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY, "DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY");
            DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY.ID = "DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY";
            DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY.LabelWidthFactor = 0.7;
            DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY.Name = "DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY";
            DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY.NavigatorStream = 1;
            // 
            // DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY
            // 
            DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY.AllowDrop = true;
            DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY.Caption = "DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY";
            resources.ApplyResources(DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY, "DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY");
            DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY.ID = "DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY";
            DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY.LabelWidthFactor = 0.7;
            DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY.Name = "DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY";
            DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY.NavigatorStream = 1;
            // 
            // fldCheckboxField1
            // 
            fldCheckboxField1.AllowDrop = true;
            fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField1.Caption = "HiddenChannel";
            resources.ApplyResources(fldCheckboxField1, "fldCheckboxField1");
            fldCheckboxField1.ID = "HiddenChannel";
            fldCheckboxField1.LabelWidthFactor = 0.7;
            fldCheckboxField1.Name = "fldCheckboxField1";
            fldCheckboxField1.NavigatorStream = 1;
            fldCheckboxField1.Value = Microsoft.VisualBasic.CompilerServices.Conversions.ToShort("0");
            // 
            // DSDBM_CHANNEL_EXTENDED_ALC_ENABLED
            // 
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED.AllowDrop = true;
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED.Caption = "DSDBM_CHANNEL_EXTENDED_ALC_ENABLED";
            resources.ApplyResources(DSDBM_CHANNEL_EXTENDED_ALC_ENABLED, "DSDBM_CHANNEL_EXTENDED_ALC_ENABLED");
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED.ID = "DSDBM_CHANNEL_EXTENDED_ALC_ENABLED";
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED.LabelWidthFactor = 0.7;
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED.Name = "DSDBM_CHANNEL_EXTENDED_ALC_ENABLED";
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED.NavigatorStream = 1;
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED.Value = Microsoft.VisualBasic.CompilerServices.Conversions.ToShort("0");
            // 
            // DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL
            // 
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL.AllowDrop = true;
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL.Caption = "DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL";
            resources.ApplyResources(DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL, "DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL");
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL.ID = "DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL";
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL.LabelWidthFactor = 0.7;
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL.Name = "DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL";
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL.NavigatorStream = 1;
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL.Value = Microsoft.VisualBasic.CompilerServices.Conversions.ToShort("0");
            // 
            // ChannelCompanding
            // 
            ChannelCompanding.AllowDrop = true;
            ChannelCompanding.BackColor = System.Drawing.SystemColors.Control;
            ChannelCompanding.Caption = "ChannelCompanding";
            resources.ApplyResources(ChannelCompanding, "ChannelCompanding");
            ChannelCompanding.ID = "ChannelCompanding";
            ChannelCompanding.LabelWidthFactor = 0.7;
            ChannelCompanding.Name = "ChannelCompanding";
            ChannelCompanding.NavigatorStream = 1;
            ChannelCompanding.Value = Microsoft.VisualBasic.CompilerServices.Conversions.ToShort("0");
            // 
            // ChannelANR
            // 
            ChannelANR.AllowDrop = true;
            ChannelANR.BackColor = System.Drawing.SystemColors.Control;
            ChannelANR.Caption = "ChannelANR";
            resources.ApplyResources(ChannelANR, "ChannelANR");
            ChannelANR.ID = "ChannelANR";
            ChannelANR.LabelWidthFactor = 0.7;
            ChannelANR.Name = "ChannelANR";
            ChannelANR.NavigatorStream = 1;
            ChannelANR.Value = Microsoft.VisualBasic.CompilerServices.Conversions.ToShort("0");
            // 
            // NoiseBlanker_t9k
            // 
            NoiseBlanker_t9k.AllowDrop = true;
            NoiseBlanker_t9k.BackColor = System.Drawing.SystemColors.Control;
            NoiseBlanker_t9k.Caption = "NoiseBlanker_t9k";
            resources.ApplyResources(NoiseBlanker_t9k, "NoiseBlanker_t9k");
            NoiseBlanker_t9k.ID = "NoiseBlanker_t9k";
            NoiseBlanker_t9k.LabelWidthFactor = 0.7;
            NoiseBlanker_t9k.Name = "NoiseBlanker_t9k";
            NoiseBlanker_t9k.NavigatorStream = 1;
            NoiseBlanker_t9k.Value = Microsoft.VisualBasic.CompilerServices.Conversions.ToShort("0");
            // 
            // fldFrame2
            // 
            fldFrame2.Controls.Add(T99IndividualCallReceive_t9k);
            fldFrame2.Controls.Add(T99AllCallReceive_t9k);
            fldFrame2.Controls.Add(T99GroupCallReceive_t9k);
            resources.ApplyResources(fldFrame2, "fldFrame2");
            fldFrame2.Name = "fldFrame2";
            fldFrame2.TabStop = false;
            // 
            // T99IndividualCallReceive_t9k
            // 
            T99IndividualCallReceive_t9k.AllowDrop = true;
            T99IndividualCallReceive_t9k.BackColor = System.Drawing.SystemColors.Control;
            T99IndividualCallReceive_t9k.Caption = "T99IndividualCallReceive_t9k";
            resources.ApplyResources(T99IndividualCallReceive_t9k, "T99IndividualCallReceive_t9k");
            T99IndividualCallReceive_t9k.ID = "T99IndividualCallReceive_t9k";
            T99IndividualCallReceive_t9k.LabelWidthFactor = 0.8;
            T99IndividualCallReceive_t9k.Name = "T99IndividualCallReceive_t9k";
            T99IndividualCallReceive_t9k.NavigatorStream = 1;
            T99IndividualCallReceive_t9k.Value = Microsoft.VisualBasic.CompilerServices.Conversions.ToShort("0");
            // 
            // T99AllCallReceive_t9k
            // 
            T99AllCallReceive_t9k.AllowDrop = true;
            T99AllCallReceive_t9k.BackColor = System.Drawing.SystemColors.Control;
            T99AllCallReceive_t9k.Caption = "T99AllCallReceive_t9k";
            resources.ApplyResources(T99AllCallReceive_t9k, "T99AllCallReceive_t9k");
            T99AllCallReceive_t9k.ID = "T99AllCallReceive_t9k";
            T99AllCallReceive_t9k.LabelWidthFactor = 0.8;
            T99AllCallReceive_t9k.Name = "T99AllCallReceive_t9k";
            T99AllCallReceive_t9k.NavigatorStream = 1;
            T99AllCallReceive_t9k.Value = Microsoft.VisualBasic.CompilerServices.Conversions.ToShort("0");
            // 
            // T99GroupCallReceive_t9k
            // 
            T99GroupCallReceive_t9k.AllowDrop = true;
            T99GroupCallReceive_t9k.BackColor = System.Drawing.SystemColors.Control;
            T99GroupCallReceive_t9k.Caption = "T99GroupCallReceive_t9k";
            resources.ApplyResources(T99GroupCallReceive_t9k, "T99GroupCallReceive_t9k");
            T99GroupCallReceive_t9k.ID = "T99GroupCallReceive_t9k";
            T99GroupCallReceive_t9k.LabelWidthFactor = 0.8;
            T99GroupCallReceive_t9k.Name = "T99GroupCallReceive_t9k";
            T99GroupCallReceive_t9k.NavigatorStream = 1;
            T99GroupCallReceive_t9k.Value = Microsoft.VisualBasic.CompilerServices.Conversions.ToShort("0");
            // 
            // fldNavZone
            // 
            resources.ApplyResources(fldNavZone, "fldNavZone");
            fldNavZone.BackColor = System.Drawing.SystemColors.Control;
            fldNavZone.ButtonAdd = false;
            fldNavZone.ButtonDelete = false;
            fldNavZone.ButtonRepeat = false;
            fldNavZone.Cursor = System.Windows.Forms.Cursors.Default;
            fldNavZone.GridControl = null;
            fldNavZone.GridID = "Zones";
            fldNavZone.GuideUIID = "ZoneLabel";
            fldNavZone.NumberRecords = 0;
            fldNavZone.Name = "fldNavZone";
            fldNavZone.NavigatorStream = 2;
            fldNavZone.Position = 0;
            fldNavZone.PositionStorageUIID = "CurrentZoneNr";
            fldNavZone.SubNavigator = "ChannelLabel";
            // 
            // TabControl1
            // 
            resources.ApplyResources(this.TabControl1, "TabControl1");
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Controls.Add(this.TabPage3);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            // 
            // TabPage1
            // 
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(fldChannels9000);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            // 
            // TabPage2
            // 
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(fldFrame6);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            // 
            // TabPage3
            // 
            this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage3.Controls.Add(fldFrame2);
            this.TabPage3.Controls.Add(fldFrame1);
            resources.ApplyResources(this.TabPage3, "TabPage3");
            this.TabPage3.Name = "TabPage3";
            // 
            // usrctlChannelsApco
            // 
            this.Controls.Add(fldPageNavigator1);
            this.Controls.Add(this.TabControl1);
            this.Controls.Add(fldNavZone);
            this.Name = "usrctlChannelsApco";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(fldNavZone, 0);
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.Controls.SetChildIndex(fldPageNavigator1, 0);
            fldFrame6.ResumeLayout(false);
            fldFrame1.ResumeLayout(false);
            fldFrame2.ResumeLayout(false);
            this.TabControl1.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.TabPage3.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        internal System.Windows.Forms.TabControl TabControl1;
        internal System.Windows.Forms.TabPage TabPage1;
        internal System.Windows.Forms.TabPage TabPage2;
        internal System.Windows.Forms.TabPage TabPage3;
        private fldPageNavigator fldPageNavigator1;
        private fldGridField fldChannels9000;
        private fldFrame fldFrame6;
        private fldComboField fldComboField1;
        private fldTextField DSDBM_CHANNEL_APCO_TX_NAC_HEX;
        private fldTextField DSDBM_CHANNEL_APCO_RX_NAC_HEX;
        private fldIdTrackerField DSDBM_CHANNEL_TALKGROUP_ID;
        private fldComboField DSDBM_CHANNEL_APCO_MODULATOR_TYPE;
        private fldIdTrackerField DSDBM_CHANNEL_CHANNEL_NUMBER;
        private fldTextField fldTextField1;
        private fldComboField RxBusyDetect_t9k;
        private fldIdTrackerField ChannelNetworkId_t9k;
        private fldComboField TxSignalling_t9k;
        private fldComboField TxInhibit_t9k;
        private fldComboField ChannelBandwidth_t9k;
        private fldComboField TxPower_t9k;
        private fldComboField RxSignalling_t9k;
        private fldTextField TxFreq_t9k;
        private fldTextField RxFreq_t9k;
        private fldFrame fldFrame1;
        private fldCheckboxField ChannelRTApermit;
        private fldComboField DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY;
        private fldComboField DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY;
        private fldCheckboxField fldCheckboxField1;
        private fldCheckboxField DSDBM_CHANNEL_EXTENDED_ALC_ENABLED;
        private fldCheckboxField DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL;
        private fldCheckboxField ChannelCompanding;
        private fldCheckboxField ChannelANR;
        private fldCheckboxField NoiseBlanker_t9k;
        private fldFrame fldFrame2;
        private fldCheckboxField T99IndividualCallReceive_t9k;
        private fldCheckboxField T99AllCallReceive_t9k;
        private fldCheckboxField T99GroupCallReceive_t9k;
        private fldPageNavigator fldNavZone;
    }
}
