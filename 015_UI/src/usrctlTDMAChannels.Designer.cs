#pragma warning disable IDE0079
#pragma warning disable CA1501 // Avoid excessive inheritance
#pragma warning disable 108

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctlTDMAChannels : XPAUserControlBase
    {
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public usrctlTDMAChannels()
        {
            InitializeComponent();
        }

        // UserControl overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing)
                {
                    if (components != null)
                        components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager ComponentResourceManager = new System.ComponentModel.ComponentResourceManager(typeof(usrctlTDMAChannels));
            TabControl = new System.Windows.Forms.TabControl();
            TabPage0 = new System.Windows.Forms.TabPage();
            TDMAChannels = new fldGridField();
            TabPage1 = new System.Windows.Forms.TabPage();
            fldFrame6 = new fldFrame();
            DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED = new fldCheckboxField();
            DSDBM_TDMA_CHANNEL_RX_FREQ_UI = new fldTextField();
            DSDBM_TDMA_CHANNEL_TX_FREQ_UI = new fldTextField();
            TDMATxPower = new fldComboField();
            TDMAChannelBandwidth = new fldComboField();
            DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED = new fldCheckboxField();
            DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL = new fldCheckboxField();
            TabPage2 = new System.Windows.Forms.TabPage();
            Frame1 = new fldFrame();
            DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL = new fldComboField();
            DSDBM_TDMA_CHANNEL_PACKET_SIZE = new fldTextField();
            Frame2 = new fldFrame();
            DSDBM_TDMA_MOD_SCHEME = new fldComboField();
            DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY = new fldTextField();
            DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY = new fldTextField();
            DSDBM_TDMA_CHANNEL_SCRAMBLER = new fldCheckboxField();
            DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX = new fldTextField();
            DSDBM_TDMA_FEC = new fldCheckboxField();
            fldPageNavigator1 = new fldPageNavigator();
            TabControl.SuspendLayout();
            TabPage0.SuspendLayout();
            TabPage1.SuspendLayout();
            fldFrame6.SuspendLayout();
            TabPage2.SuspendLayout();
            Frame1.SuspendLayout();
            Frame2.SuspendLayout();
            SuspendLayout();
            // 
            // TabControl
            // 
            ComponentResourceManager.ApplyResources(TabControl, "TabControl");
            TabControl.Controls.Add(TabPage0);
            TabControl.Controls.Add(TabPage1);
            TabControl.Controls.Add(TabPage2);
            TabControl.Multiline = true;
            TabControl.Name = "TabControl";
            TabControl.SelectedIndex = 0;
            TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // TabPage0
            // 
            TabPage0.BackColor = System.Drawing.SystemColors.Control;
            TabPage0.Controls.Add(TDMAChannels);
            ComponentResourceManager.ApplyResources(TabPage0, "TabPage0");
            TabPage0.Name = "TabPage0";
            // 
            // TDMAChannels
            // 
            TDMAChannels.AllowUserToDeleteRows = true;
            ComponentResourceManager.ApplyResources(TDMAChannels, "TDMAChannels");
            TDMAChannels.BackColor = System.Drawing.SystemColors.Control;
            TDMAChannels.ButtonAdd = false;
            TDMAChannels.ButtonDelete = false;
            TDMAChannels.ButtonRepeat = false;
            TDMAChannels.Fields = ComponentResourceManager.GetString("TDMAChannels.Fields");
            TDMAChannels.ID = "TDMAChannels";
            TDMAChannels.Name = "TDMAChannels";
            // 
            // TabPage1
            // 
            TabPage1.BackColor = System.Drawing.SystemColors.Control;
            TabPage1.Controls.Add(fldFrame6);
            ComponentResourceManager.ApplyResources(TabPage1, "TabPage1");
            TabPage1.Name = "TabPage1";
            // 
            // fldFrame6
            // 
            fldFrame6.Controls.Add(DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED);
            fldFrame6.Controls.Add(DSDBM_TDMA_CHANNEL_RX_FREQ_UI);
            fldFrame6.Controls.Add(DSDBM_TDMA_CHANNEL_TX_FREQ_UI);
            fldFrame6.Controls.Add(TDMATxPower);
            fldFrame6.Controls.Add(TDMAChannelBandwidth);
            fldFrame6.Controls.Add(DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED);
            fldFrame6.Controls.Add(DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL);
            ComponentResourceManager.ApplyResources(fldFrame6, "fldFrame6");
            fldFrame6.Name = "fldFrame6";
            fldFrame6.TabStop = false;
            // 
            // DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED
            // 
            DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED.AllowDrop = true;
            DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED.Caption = "DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED, "DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED");
            DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED.ID = "DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED";
            DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED.LabelWidthFactor = 0.8D;
            DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED.Name = "DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED";
            DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED.NavigatorStream = 1;
            DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_TDMA_CHANNEL_RX_FREQ_UI
            // 
            DSDBM_TDMA_CHANNEL_RX_FREQ_UI.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_RX_FREQ_UI.Caption = "DSDBM_TDMA_CHANNEL_RX_FREQ_UI";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_RX_FREQ_UI, "DSDBM_TDMA_CHANNEL_RX_FREQ_UI");
            DSDBM_TDMA_CHANNEL_RX_FREQ_UI.ID = "DSDBM_TDMA_CHANNEL_RX_FREQ_UI";
            DSDBM_TDMA_CHANNEL_RX_FREQ_UI.LabelWidthFactor = 0.5D;
            DSDBM_TDMA_CHANNEL_RX_FREQ_UI.Name = "DSDBM_TDMA_CHANNEL_RX_FREQ_UI";
            DSDBM_TDMA_CHANNEL_RX_FREQ_UI.NavigatorStream = 1;
            DSDBM_TDMA_CHANNEL_RX_FREQ_UI.ReadOnly = false;
            // 
            // DSDBM_TDMA_CHANNEL_TX_FREQ_UI
            // 
            DSDBM_TDMA_CHANNEL_TX_FREQ_UI.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_TX_FREQ_UI.Caption = "DSDBM_TDMA_CHANNEL_TX_FREQ_UI";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_TX_FREQ_UI, "DSDBM_TDMA_CHANNEL_TX_FREQ_UI");
            DSDBM_TDMA_CHANNEL_TX_FREQ_UI.ID = "DSDBM_TDMA_CHANNEL_TX_FREQ_UI";
            DSDBM_TDMA_CHANNEL_TX_FREQ_UI.LabelWidthFactor = 0.5D;
            DSDBM_TDMA_CHANNEL_TX_FREQ_UI.Name = "DSDBM_TDMA_CHANNEL_TX_FREQ_UI";
            DSDBM_TDMA_CHANNEL_TX_FREQ_UI.NavigatorStream = 1;
            DSDBM_TDMA_CHANNEL_TX_FREQ_UI.ReadOnly = false;
            // 
            // TDMATxPower
            // 
            TDMATxPower.AllowDrop = true;
            TDMATxPower.BackColor = System.Drawing.SystemColors.Control;
            TDMATxPower.Caption = "DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL";
            ComponentResourceManager.ApplyResources(TDMATxPower, "TDMATxPower");
            TDMATxPower.ID = "DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL";
            TDMATxPower.LabelWidthFactor = 0.5D;
            TDMATxPower.Name = "TDMATxPower";
            TDMATxPower.NavigatorStream = 1;
            // 
            // TDMAChannelBandwidth
            // 
            TDMAChannelBandwidth.AllowDrop = true;
            TDMAChannelBandwidth.BackColor = System.Drawing.SystemColors.Control;
            TDMAChannelBandwidth.Caption = "DSDBM_TDMA_CHANNEL_BANDWIDTH";
            ComponentResourceManager.ApplyResources(TDMAChannelBandwidth, "TDMAChannelBandwidth");
            TDMAChannelBandwidth.ID = "DSDBM_TDMA_CHANNEL_BANDWIDTH";
            TDMAChannelBandwidth.LabelWidthFactor = 0.5D;
            TDMAChannelBandwidth.Name = "TDMAChannelBandwidth";
            TDMAChannelBandwidth.NavigatorStream = 1;
            // 
            // DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED
            // 
            DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED.AllowDrop = true;
            DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED.Caption = "DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED, "DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED");
            DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED.ID = "DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED";
            DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED.LabelWidthFactor = 0.8D;
            DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED.Name = "DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED";
            DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED.NavigatorStream = 1;
            DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL
            // 
            DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL.AllowDrop = true;
            DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL.Caption = "DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL, "DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL");
            DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL.ID = "DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL";
            DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL.LabelWidthFactor = 0.8D;
            DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL.Name = "DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL";
            DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL.NavigatorStream = 1;
            DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL.Value = System.Convert.ToInt16(0);
            // 
            // TabPage2
            // 
            TabPage2.BackColor = System.Drawing.SystemColors.Control;
            TabPage2.Controls.Add(Frame1);
            TabPage2.Controls.Add(Frame2);
            ComponentResourceManager.ApplyResources(TabPage2, "TabPage2");
            TabPage2.Name = "TabPage2";
            // 
            // Frame1
            // 
            Frame1.BackColor = System.Drawing.SystemColors.Control;
            Frame1.Controls.Add(DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL);
            Frame1.Controls.Add(DSDBM_TDMA_CHANNEL_PACKET_SIZE);
            ComponentResourceManager.ApplyResources(Frame1, "Frame1");
            Frame1.Name = "Frame1";
            Frame1.TabStop = false;
            // 
            // DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL
            // 
            DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL.AllowDrop = true;
            DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL.Caption = "DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL, "DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL");
            DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL.ID = "DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL";
            DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL.LabelWidthFactor = 0.5D;
            DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL.Name = "DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL";
            DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL.NavigatorStream = 1;
            // 
            // DSDBM_TDMA_CHANNEL_PACKET_SIZE
            // 
            DSDBM_TDMA_CHANNEL_PACKET_SIZE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_PACKET_SIZE.Caption = "DSDBM_TDMA_CHANNEL_PACKET_SIZE";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_PACKET_SIZE, "DSDBM_TDMA_CHANNEL_PACKET_SIZE");
            DSDBM_TDMA_CHANNEL_PACKET_SIZE.ID = "DSDBM_TDMA_CHANNEL_PACKET_SIZE";
            DSDBM_TDMA_CHANNEL_PACKET_SIZE.LabelWidthFactor = 0.5D;
            DSDBM_TDMA_CHANNEL_PACKET_SIZE.Name = "DSDBM_TDMA_CHANNEL_PACKET_SIZE";
            DSDBM_TDMA_CHANNEL_PACKET_SIZE.NavigatorStream = 1;
            DSDBM_TDMA_CHANNEL_PACKET_SIZE.ReadOnly = false;
            // 
            // Frame2
            // 
            Frame2.BackColor = System.Drawing.SystemColors.Control;
            Frame2.Controls.Add(DSDBM_TDMA_MOD_SCHEME);
            Frame2.Controls.Add(DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY);
            Frame2.Controls.Add(DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY);
            Frame2.Controls.Add(DSDBM_TDMA_CHANNEL_SCRAMBLER);
            Frame2.Controls.Add(DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX);
            Frame2.Controls.Add(DSDBM_TDMA_FEC);
            ComponentResourceManager.ApplyResources(Frame2, "Frame2");
            Frame2.Name = "Frame2";
            Frame2.TabStop = false;
            // 
            // DSDBM_TDMA_MOD_SCHEME
            // 
            DSDBM_TDMA_MOD_SCHEME.AllowDrop = true;
            DSDBM_TDMA_MOD_SCHEME.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_MOD_SCHEME.Caption = "DSDBM_TDMA_MOD_SCHEME";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_MOD_SCHEME, "DSDBM_TDMA_MOD_SCHEME");
            DSDBM_TDMA_MOD_SCHEME.ID = "DSDBM_TDMA_MOD_SCHEME";
            DSDBM_TDMA_MOD_SCHEME.LabelWidthFactor = 0.5D;
            DSDBM_TDMA_MOD_SCHEME.Name = "DSDBM_TDMA_MOD_SCHEME";
            DSDBM_TDMA_MOD_SCHEME.NavigatorStream = 1;
            // 
            // DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY
            // 
            DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY.Caption = "DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY, "DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY");
            DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY.ID = "DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY";
            DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY.LabelWidthFactor = 0.5D;
            DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY.Name = "DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY";
            DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY.NavigatorStream = 1;
            DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY.ReadOnly = false;
            // 
            // DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY
            // 
            DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY.Caption = "DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY, "DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY");
            DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY.ID = "DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY";
            DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY.LabelWidthFactor = 0.5D;
            DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY.Name = "DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY";
            DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY.NavigatorStream = 1;
            DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY.ReadOnly = false;
            // 
            // DSDBM_TDMA_CHANNEL_SCRAMBLER
            // 
            DSDBM_TDMA_CHANNEL_SCRAMBLER.AllowDrop = true;
            DSDBM_TDMA_CHANNEL_SCRAMBLER.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_SCRAMBLER.Caption = "DSDBM_TDMA_CHANNEL_SCRAMBLER";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_SCRAMBLER, "DSDBM_TDMA_CHANNEL_SCRAMBLER");
            DSDBM_TDMA_CHANNEL_SCRAMBLER.ID = "DSDBM_TDMA_CHANNEL_SCRAMBLER";
            DSDBM_TDMA_CHANNEL_SCRAMBLER.LabelWidthFactor = 0.5D;
            DSDBM_TDMA_CHANNEL_SCRAMBLER.Name = "DSDBM_TDMA_CHANNEL_SCRAMBLER";
            DSDBM_TDMA_CHANNEL_SCRAMBLER.NavigatorStream = 1;
            DSDBM_TDMA_CHANNEL_SCRAMBLER.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX
            // 
            DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX.Caption = "DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX, "DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX");
            DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX.ID = "DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX";
            DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX.LabelWidthFactor = 0.5D;
            DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX.Name = "DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX";
            DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX.NavigatorStream = 1;
            DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX.ReadOnly = false;
            // 
            // DSDBM_TDMA_FEC
            // 
            DSDBM_TDMA_FEC.AllowDrop = true;
            DSDBM_TDMA_FEC.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_TDMA_FEC.Caption = "DSDBM_TDMA_FEC";
            ComponentResourceManager.ApplyResources(DSDBM_TDMA_FEC, "DSDBM_TDMA_FEC");
            DSDBM_TDMA_FEC.ID = "DSDBM_TDMA_FEC";
            DSDBM_TDMA_FEC.LabelWidthFactor = 0.5D;
            DSDBM_TDMA_FEC.Name = "DSDBM_TDMA_FEC";
            DSDBM_TDMA_FEC.NavigatorStream = 1;
            DSDBM_TDMA_FEC.Value = System.Convert.ToInt16(0);
            // 
            // fldPageNavigator1
            // 
            ComponentResourceManager.ApplyResources(fldPageNavigator1, "fldPageNavigator1");
            fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            fldPageNavigator1.ButtonAdd = true;
            fldPageNavigator1.ButtonDelete = true;
            fldPageNavigator1.ButtonRepeat = false;
            fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            fldPageNavigator1.GridControl = TDMAChannels;
            fldPageNavigator1.GridID = "TDMAChannels";
            fldPageNavigator1.GuideUIID = "DSDBM_TDMA_CHANNEL_ID";
            fldPageNavigator1.NumberRecords = 0;
            fldPageNavigator1.Name = "fldPageNavigator1";
            fldPageNavigator1.NavigatorStream = 1;
            fldPageNavigator1.Position = 0;
            fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_TDMA_CHANNEL_NR";
            fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlTDMAChannels
            // 
            Controls.Add(TabControl);
            Controls.Add(fldPageNavigator1);
            Name = "usrctlTDMAChannels";
            ComponentResourceManager.ApplyResources(this, "$this");
            Controls.SetChildIndex(fldPageNavigator1, 0);
            Controls.SetChildIndex(TabControl, 0);
            TabControl.ResumeLayout(false);
            TabPage0.ResumeLayout(false);
            TabPage1.ResumeLayout(false);
            fldFrame6.ResumeLayout(false);
            TabPage2.ResumeLayout(false);
            Frame1.ResumeLayout(false);
            Frame2.ResumeLayout(false);
            ResumeLayout(false);

        }

        private System.Windows.Forms.TabControl TabControl;
        private System.Windows.Forms.TabPage TabPage0;
        private fldGridField TDMAChannels;
        private System.Windows.Forms.TabPage TabPage1;
        private fldFrame fldFrame6;
        private fldCheckboxField DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED;
        private fldTextField DSDBM_TDMA_CHANNEL_RX_FREQ_UI;
        private fldTextField DSDBM_TDMA_CHANNEL_TX_FREQ_UI;
        private fldComboField TDMATxPower;
        private fldComboField TDMAChannelBandwidth;
        private fldCheckboxField DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED;

        private fldCheckboxField DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL;

        private System.Windows.Forms.TabPage TabPage2;
        private fldFrame Frame1;
        private fldComboField DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL;
        private fldTextField DSDBM_TDMA_CHANNEL_PACKET_SIZE;
        private fldFrame Frame2;
        private fldComboField DSDBM_TDMA_MOD_SCHEME;
        private fldTextField DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY;
        private fldTextField DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY;
        private fldCheckboxField DSDBM_TDMA_CHANNEL_SCRAMBLER;
        private fldTextField DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX;
        private fldCheckboxField DSDBM_TDMA_FEC;
        private fldPageNavigator fldPageNavigator1;
    }
}
