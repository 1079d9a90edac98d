using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlAPCOP25TrunkedTriMode : UI.XPAUserControlBase
    {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.TabControl TabControl;
        private System.Windows.Forms.TabPage TabPage0;
        private fldFrame fldFrame4;
        private fldCheckboxField DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING;
        private fldCheckboxField DSDBM_APCO_TRUNKED_SITE_ALIAS;
        private fldIdTrackerField DSDBM_APCO_TRUNKED_SITE_LIST_ID;
        private fldFrame fldFrame3;
        private fldTextField fldTextField2;
        private fldFrame fldFrame2;
        private fldIdTrackerField DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL;
        private fldIdTrackerField DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE;
        private fldFrame fldFrame1;
        private fldCheckboxField DSDBM_ANTI_CLONING_ENABLED;
        private fldIdTrackerFieldLegacy fldIdTrackerField2;
        private fldTextField fldTextField1;
        private fldComboField fldComboField2;
        private fldComboField fldComboField1;
        private System.Windows.Forms.TabPage TabPage1;
        private fldGridField fldTrunkChannels9000;
        private System.Windows.Forms.TabPage TabPage3;
        private fldFrame fldFrame5;
        private fldTextField DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER;
        private fldComboField fldComboField3;
        private fldTextField fldTextField4;
        private System.Windows.Forms.TabPage TabPage4;
        private fldFrame fldFrame6;
        private fldTextField DSDBM_APCO_TRUNKED_RESP_PENDING_TIME;
        private fldTextField DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME;
        private fldTextField DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT;
        private fldTextField DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME;
        private fldTextField DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH;
        private System.Windows.Forms.TabPage TabPage5;
        private fldFrame fldFrame7;
        private fldTextField DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME;
        private fldComboField DSDBM_NETWORK_SNDCP_VERSION;
        private fldComboField DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION;
        private fldCheckboxField fldCheckboxField1;
        private System.Windows.Forms.TabPage TabPage6;
        private fldFrame fldFrame9;
        private fldIdTrackerFieldLegacy DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL;
        private fldComboField DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode;
        private fldFrame fldFrame8;
        private fldIdTrackerFieldLegacy DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL;
        private fldComboField DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE;
        private System.Windows.Forms.TabPage TabPage7;
        private fldFrame fldFrame10;
        private fldPageNavigator fldCPNav;
        internal fldIpAddressField FldIpAddressField1;
        private fldTextField DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH;
        private fldTextField DSDBM_APCO_TRUNKED_HUNT_PERIOD;
        private fldTextField DSDBM_APCO_TRUNKED_HUNT_THRESHOLD;
        private fldTextField DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD;
        private fldTextField DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME;
        internal fldCheckboxField DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC;
        private fldTextField DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX;
        private fldTextField DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD;
        private fldComboField DSDBM_NETWORK_APCO_PHONE_CALL;
        private fldCheckboxField DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE;
        private fldIdTrackerField DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID;
        private fldFrame _controlChannelsFrame;
        private fldIdTrackerField DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID;
        private fldFrame _frameOtap;
        private fldIdTrackerField DSDBM_NETWORK_TRU_PROFILE_ID;
        private fldIdTrackerFieldLegacy FldIdTrackerFieldLegacy1;

        public usrctlAPCOP25TrunkedTriMode()
        {
            InitializeComponent();
            if (!Transformer.Branding.IsAlphaBuild)
            {
                _frameOtap.Visible = false;
            }
        }

        //UserControl overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is object)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {

            // NOTE: The following procedure is required by the Windows Form Designer
            // It can be modified using the Windows Form Designer.  
            // Do not modify it using the code editor.
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlAPCOP25TrunkedTriMode));
            TabControl = new System.Windows.Forms.TabControl();
            TabPage0 = new System.Windows.Forms.TabPage();
            _controlChannelsFrame = new fldFrame();
            DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID = new fldIdTrackerField();
            fldFrame4 = new fldFrame();
            DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING = new fldCheckboxField();
            DSDBM_APCO_TRUNKED_SITE_ALIAS = new fldCheckboxField();
            DSDBM_APCO_TRUNKED_SITE_LIST_ID = new fldIdTrackerField();
            fldFrame3 = new fldFrame();
            fldTextField2 = new fldTextField();
            fldFrame2 = new fldFrame();
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL = new fldIdTrackerField();
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE = new fldIdTrackerField();
            fldFrame1 = new fldFrame();
            DSDBM_ANTI_CLONING_ENABLED = new fldCheckboxField();
            fldIdTrackerField2 = new fldIdTrackerFieldLegacy();
            fldTextField1 = new fldTextField();
            fldComboField2 = new fldComboField();
            fldComboField1 = new fldComboField();
            TabPage1 = new System.Windows.Forms.TabPage();
            fldTrunkChannels9000 = new fldGridField();
            TabPage3 = new System.Windows.Forms.TabPage();
            fldFrame5 = new fldFrame();
            DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD = new fldTextField();
            DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD = new fldTextField();
            DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME = new fldTextField();
            DSDBM_APCO_TRUNKED_HUNT_THRESHOLD = new fldTextField();
            DSDBM_APCO_TRUNKED_HUNT_PERIOD = new fldTextField();
            DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER = new fldTextField();
            fldComboField3 = new fldComboField();
            fldTextField4 = new fldTextField();
            TabPage4 = new System.Windows.Forms.TabPage();
            fldFrame6 = new fldFrame();
            DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX = new fldTextField();
            DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC = new fldCheckboxField();
            DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH = new fldTextField();
            DSDBM_APCO_TRUNKED_RESP_PENDING_TIME = new fldTextField();
            DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME = new fldTextField();
            DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT = new fldTextField();
            DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME = new fldTextField();
            DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH = new fldTextField();
            TabPage5 = new System.Windows.Forms.TabPage();
            _frameOtap = new fldFrame();
            DSDBM_NETWORK_TRU_PROFILE_ID = new fldIdTrackerField();
            fldFrame7 = new fldFrame();
            FldIpAddressField1 = new fldIpAddressField();
            DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME = new fldTextField();
            DSDBM_NETWORK_SNDCP_VERSION = new fldComboField();
            DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION = new fldComboField();
            fldCheckboxField1 = new fldCheckboxField();
            TabPage6 = new System.Windows.Forms.TabPage();
            fldFrame9 = new fldFrame();
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL = new fldIdTrackerFieldLegacy();
            DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode = new fldComboField();
            fldFrame8 = new fldFrame();
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL = new fldIdTrackerFieldLegacy();
            DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE = new fldComboField();
            TabPage7 = new System.Windows.Forms.TabPage();
            fldFrame10 = new fldFrame();
            DSDBM_NETWORK_APCO_PHONE_CALL = new fldComboField();
            DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE = new fldCheckboxField();
            DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID = new fldIdTrackerField();
            fldCPNav = new fldPageNavigator();
            FldIdTrackerFieldLegacy1 = new fldIdTrackerFieldLegacy();
            TabControl.SuspendLayout();
            TabPage0.SuspendLayout();
            _controlChannelsFrame.SuspendLayout();
            fldFrame4.SuspendLayout();
            fldFrame3.SuspendLayout();
            fldFrame2.SuspendLayout();
            fldFrame1.SuspendLayout();
            TabPage1.SuspendLayout();
            TabPage3.SuspendLayout();
            fldFrame5.SuspendLayout();
            TabPage4.SuspendLayout();
            fldFrame6.SuspendLayout();
            TabPage5.SuspendLayout();
            _frameOtap.SuspendLayout();
            fldFrame7.SuspendLayout();
            TabPage6.SuspendLayout();
            fldFrame9.SuspendLayout();
            fldFrame8.SuspendLayout();
            TabPage7.SuspendLayout();
            fldFrame10.SuspendLayout();
            SuspendLayout();
            // 
            // TabControl
            // 
            resources.ApplyResources(TabControl, "TabControl");
            TabControl.Controls.Add(TabPage0);
            TabControl.Controls.Add(TabPage1);
            TabControl.Controls.Add(TabPage3);
            TabControl.Controls.Add(TabPage4);
            TabControl.Controls.Add(TabPage5);
            TabControl.Controls.Add(TabPage6);
            TabControl.Controls.Add(TabPage7);
            TabControl.Multiline = true;
            TabControl.Name = "TabControl";
            TabControl.SelectedIndex = 0;
            TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // TabPage0
            // 
            TabPage0.BackColor = System.Drawing.SystemColors.Control;
            TabPage0.Controls.Add(_controlChannelsFrame);
            TabPage0.Controls.Add(fldFrame4);
            TabPage0.Controls.Add(fldFrame3);
            TabPage0.Controls.Add(fldFrame2);
            TabPage0.Controls.Add(fldFrame1);
            resources.ApplyResources(TabPage0, "TabPage0");
            TabPage0.Name = "TabPage0";
            // 
            // _controlChannelsFrame
            // 
            _controlChannelsFrame.Controls.Add(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID);
            resources.ApplyResources(_controlChannelsFrame, "_controlChannelsFrame");
            _controlChannelsFrame.Name = "_controlChannelsFrame";
            _controlChannelsFrame.TabStop = false;
            // 
            // DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID
            // 
            DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.AllowDrop = true;
            DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.Caption = "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID, "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID");
            DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.ID = "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID";
            DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.LabelWidthFactor = 0.5D;
            DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.Name = "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID";
            DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.NavigatorStream = 1;
            // 
            // fldFrame4
            // 
            fldFrame4.Controls.Add(DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING);
            fldFrame4.Controls.Add(DSDBM_APCO_TRUNKED_SITE_ALIAS);
            fldFrame4.Controls.Add(DSDBM_APCO_TRUNKED_SITE_LIST_ID);
            resources.ApplyResources(fldFrame4, "fldFrame4");
            fldFrame4.Name = "fldFrame4";
            fldFrame4.TabStop = false;
            // 
            // DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING
            // 
            DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.AllowDrop = true;
            DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.Caption = "DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING, "DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING");
            DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.ID = "DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING";
            DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.LabelWidthFactor = 0.5D;
            DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.Name = "DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING";
            DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_APCO_TRUNKED_SITE_ALIAS
            // 
            DSDBM_APCO_TRUNKED_SITE_ALIAS.AllowDrop = true;
            DSDBM_APCO_TRUNKED_SITE_ALIAS.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_SITE_ALIAS.Caption = "Site Id Alias";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_SITE_ALIAS, "DSDBM_APCO_TRUNKED_SITE_ALIAS");
            DSDBM_APCO_TRUNKED_SITE_ALIAS.ID = "DSDBM_APCO_TRUNKED_SITE_ALIAS";
            DSDBM_APCO_TRUNKED_SITE_ALIAS.LabelWidthFactor = 0.5D;
            DSDBM_APCO_TRUNKED_SITE_ALIAS.Name = "DSDBM_APCO_TRUNKED_SITE_ALIAS";
            DSDBM_APCO_TRUNKED_SITE_ALIAS.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_SITE_ALIAS.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_APCO_TRUNKED_SITE_LIST_ID
            // 
            DSDBM_APCO_TRUNKED_SITE_LIST_ID.AllowDrop = true;
            DSDBM_APCO_TRUNKED_SITE_LIST_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_SITE_LIST_ID.Caption = "DSDBM_APCO_TRUNKED_SITE_LIST_ID";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_SITE_LIST_ID, "DSDBM_APCO_TRUNKED_SITE_LIST_ID");
            DSDBM_APCO_TRUNKED_SITE_LIST_ID.ID = "DSDBM_APCO_TRUNKED_SITE_LIST_ID";
            DSDBM_APCO_TRUNKED_SITE_LIST_ID.LabelWidthFactor = 0.5D;
            DSDBM_APCO_TRUNKED_SITE_LIST_ID.Name = "DSDBM_APCO_TRUNKED_SITE_LIST_ID";
            DSDBM_APCO_TRUNKED_SITE_LIST_ID.NavigatorStream = 1;
            // 
            // fldFrame3
            // 
            fldFrame3.Controls.Add(fldTextField2);
            resources.ApplyResources(fldFrame3, "fldFrame3");
            fldFrame3.Name = "fldFrame3";
            fldFrame3.TabStop = false;
            // 
            // fldTextField2
            // 
            fldTextField2.BackColor = System.Drawing.SystemColors.Control;
            fldTextField2.Caption = "DSDBM_APCO_TRUNKED_GO_INTO_FALLBACK";
            resources.ApplyResources(fldTextField2, "fldTextField2");
            fldTextField2.ID = "DSDBM_APCO_TRUNKED_GO_INTO_FALLBACK";
            fldTextField2.LabelWidthFactor = 0.5D;
            fldTextField2.Name = "fldTextField2";
            fldTextField2.NavigatorStream = 1;
            fldTextField2.ReadOnly = false;
            // 
            // fldFrame2
            // 
            fldFrame2.Controls.Add(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL);
            fldFrame2.Controls.Add(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE);
            resources.ApplyResources(fldFrame2, "fldFrame2");
            fldFrame2.Name = "fldFrame2";
            fldFrame2.TabStop = false;
            // 
            // DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL
            // 
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.AllowDrop = true;
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.Caption = "Channel";
            resources.ApplyResources(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL, "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL");
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.ID = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL";
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.LabelWidthFactor = 0.5D;
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.Name = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL";
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.NavigatorStream = 1;
            // 
            // DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE
            // 
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.AllowDrop = true;
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.Caption = "Zone";
            resources.ApplyResources(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE, "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE");
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.ID = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE";
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.LabelWidthFactor = 0.5D;
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.Name = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE";
            DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.NavigatorStream = 1;
            // 
            // fldFrame1
            // 
            fldFrame1.Controls.Add(FldIdTrackerFieldLegacy1);
            fldFrame1.Controls.Add(DSDBM_ANTI_CLONING_ENABLED);
            fldFrame1.Controls.Add(fldIdTrackerField2);
            fldFrame1.Controls.Add(fldTextField1);
            fldFrame1.Controls.Add(fldComboField2);
            fldFrame1.Controls.Add(fldComboField1);
            resources.ApplyResources(fldFrame1, "fldFrame1");
            fldFrame1.Name = "fldFrame1";
            fldFrame1.TabStop = false;
            // 
            // DSDBM_ANTI_CLONING_ENABLED
            // 
            DSDBM_ANTI_CLONING_ENABLED.AllowDrop = true;
            DSDBM_ANTI_CLONING_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_ANTI_CLONING_ENABLED.Caption = "DSDBM_ANTI_CLONING_ENABLED";
            resources.ApplyResources(DSDBM_ANTI_CLONING_ENABLED, "DSDBM_ANTI_CLONING_ENABLED");
            DSDBM_ANTI_CLONING_ENABLED.ID = "DSDBM_ANTI_CLONING_ENABLED";
            DSDBM_ANTI_CLONING_ENABLED.LabelWidthFactor = 0.5D;
            DSDBM_ANTI_CLONING_ENABLED.Name = "DSDBM_ANTI_CLONING_ENABLED";
            DSDBM_ANTI_CLONING_ENABLED.NavigatorStream = 1;
            DSDBM_ANTI_CLONING_ENABLED.Value = System.Convert.ToInt16(0);
            // 
            // fldIdTrackerField2
            // 
            fldIdTrackerField2.AllowDrop = true;
            fldIdTrackerField2.BackColor = System.Drawing.SystemColors.Control;
            fldIdTrackerField2.Caption = "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX";
            resources.ApplyResources(fldIdTrackerField2, "fldIdTrackerField2");
            fldIdTrackerField2.ID = "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX";
            fldIdTrackerField2.LabelWidthFactor = 0.5D;
            fldIdTrackerField2.Name = "fldIdTrackerField2";
            fldIdTrackerField2.NavigatorStream = 1;
            // 
            // fldTextField1
            // 
            fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            fldTextField1.Caption = "DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX";
            resources.ApplyResources(fldTextField1, "fldTextField1");
            fldTextField1.ID = "DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX";
            fldTextField1.LabelWidthFactor = 0.5D;
            fldTextField1.Name = "fldTextField1";
            fldTextField1.NavigatorStream = 1;
            fldTextField1.ReadOnly = false;
            // 
            // fldComboField2
            // 
            fldComboField2.AllowDrop = true;
            fldComboField2.BackColor = System.Drawing.SystemColors.Control;
            fldComboField2.Caption = "DSDBM_APCO_TRUNKED_POWER_LEVEL";
            resources.ApplyResources(fldComboField2, "fldComboField2");
            fldComboField2.ID = "DSDBM_APCO_TRUNKED_POWER_LEVEL";
            fldComboField2.LabelWidthFactor = 0.5D;
            fldComboField2.Name = "fldComboField2";
            fldComboField2.NavigatorStream = 1;
            // 
            // fldComboField1
            // 
            fldComboField1.AllowDrop = true;
            fldComboField1.BackColor = System.Drawing.SystemColors.Control;
            fldComboField1.Caption = "DSDBM_APCO_TRUNKED_MODULATION_TYPE";
            resources.ApplyResources(fldComboField1, "fldComboField1");
            fldComboField1.ID = "DSDBM_APCO_TRUNKED_MODULATION_TYPE";
            fldComboField1.LabelWidthFactor = 0.5D;
            fldComboField1.Name = "fldComboField1";
            fldComboField1.NavigatorStream = 1;
            // 
            // TabPage1
            // 
            TabPage1.BackColor = System.Drawing.SystemColors.Control;
            TabPage1.Controls.Add(fldTrunkChannels9000);
            resources.ApplyResources(TabPage1, "TabPage1");
            TabPage1.Name = "TabPage1";
            // 
            // fldTrunkChannels9000
            // 
            fldTrunkChannels9000.AllowUserToDeleteRows = true;
            resources.ApplyResources(fldTrunkChannels9000, "fldTrunkChannels9000");
            fldTrunkChannels9000.BackColor = System.Drawing.SystemColors.Control;
            fldTrunkChannels9000.ButtonAdd = true;
            fldTrunkChannels9000.ButtonDelete = true;
            fldTrunkChannels9000.ButtonRepeat = false;
            fldTrunkChannels9000.Fields = resources.GetString("fldTrunkChannels9000.Fields");
            fldTrunkChannels9000.ID = "TrkChannels9000";
            fldTrunkChannels9000.Name = "fldTrunkChannels9000";
            // 
            // TabPage3
            // 
            TabPage3.BackColor = System.Drawing.SystemColors.Control;
            TabPage3.Controls.Add(fldFrame5);
            resources.ApplyResources(TabPage3, "TabPage3");
            TabPage3.Name = "TabPage3";
            // 
            // fldFrame5
            // 
            fldFrame5.Controls.Add(DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD);
            fldFrame5.Controls.Add(DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD);
            fldFrame5.Controls.Add(DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME);
            fldFrame5.Controls.Add(DSDBM_APCO_TRUNKED_HUNT_THRESHOLD);
            fldFrame5.Controls.Add(DSDBM_APCO_TRUNKED_HUNT_PERIOD);
            fldFrame5.Controls.Add(DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER);
            fldFrame5.Controls.Add(fldComboField3);
            fldFrame5.Controls.Add(fldTextField4);
            resources.ApplyResources(fldFrame5, "fldFrame5");
            fldFrame5.Name = "fldFrame5";
            fldFrame5.TabStop = false;
            // 
            // DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD
            // 
            DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.Caption = "DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD, "DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD");
            DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.ID = "DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD";
            DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.LabelWidthFactor = 0.55D;
            DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.Name = "DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD";
            DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD
            // 
            DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.Caption = "DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD, "DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD");
            DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.ID = "DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD";
            DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.LabelWidthFactor = 0.55D;
            DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.Name = "DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD";
            DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME
            // 
            DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.Caption = "DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME, "DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME");
            DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.ID = "DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME";
            DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.LabelWidthFactor = 0.55D;
            DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.Name = "DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME";
            DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_HUNT_THRESHOLD
            // 
            DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.Caption = "DSDBM_APCO_TRUNKED_HUNT_THRESHOLD";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_HUNT_THRESHOLD, "DSDBM_APCO_TRUNKED_HUNT_THRESHOLD");
            DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.ID = "DSDBM_APCO_TRUNKED_HUNT_THRESHOLD";
            DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.LabelWidthFactor = 0.55D;
            DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.Name = "DSDBM_APCO_TRUNKED_HUNT_THRESHOLD";
            DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_HUNT_PERIOD
            // 
            DSDBM_APCO_TRUNKED_HUNT_PERIOD.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_HUNT_PERIOD.Caption = "DSDBM_APCO_TRUNKED_HUNT_PERIOD";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_HUNT_PERIOD, "DSDBM_APCO_TRUNKED_HUNT_PERIOD");
            DSDBM_APCO_TRUNKED_HUNT_PERIOD.ID = "DSDBM_APCO_TRUNKED_HUNT_PERIOD";
            DSDBM_APCO_TRUNKED_HUNT_PERIOD.LabelWidthFactor = 0.55D;
            DSDBM_APCO_TRUNKED_HUNT_PERIOD.Name = "DSDBM_APCO_TRUNKED_HUNT_PERIOD";
            DSDBM_APCO_TRUNKED_HUNT_PERIOD.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_HUNT_PERIOD.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER
            // 
            DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.Caption = "DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER, "DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER");
            DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.ID = "DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER";
            DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.LabelWidthFactor = 0.55D;
            DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.Name = "DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER";
            DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.ReadOnly = false;
            // 
            // fldComboField3
            // 
            fldComboField3.AllowDrop = true;
            fldComboField3.BackColor = System.Drawing.SystemColors.Control;
            fldComboField3.Caption = "DSDBM_APCO_TRUNKED_HUNT_DETECT_LEVEL";
            resources.ApplyResources(fldComboField3, "fldComboField3");
            fldComboField3.ID = "DSDBM_APCO_TRUNKED_HUNT_DETECT_LEVEL";
            fldComboField3.LabelWidthFactor = 0.55D;
            fldComboField3.Name = "fldComboField3";
            fldComboField3.NavigatorStream = 1;
            // 
            // fldTextField4
            // 
            fldTextField4.BackColor = System.Drawing.SystemColors.Control;
            fldTextField4.Caption = "DSDBM_APCO_TRUNKED_HUNT_MIN_RSSI_THRESHOLD";
            resources.ApplyResources(fldTextField4, "fldTextField4");
            fldTextField4.ID = "DSDBM_APCO_TRUNKED_HUNT_MIN_RSSI_THRESHOLD";
            fldTextField4.LabelWidthFactor = 0.55D;
            fldTextField4.Name = "fldTextField4";
            fldTextField4.NavigatorStream = 1;
            fldTextField4.ReadOnly = false;
            // 
            // TabPage4
            // 
            TabPage4.BackColor = System.Drawing.SystemColors.Control;
            TabPage4.Controls.Add(fldFrame6);
            resources.ApplyResources(TabPage4, "TabPage4");
            TabPage4.Name = "TabPage4";
            // 
            // fldFrame6
            // 
            fldFrame6.Controls.Add(DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX);
            fldFrame6.Controls.Add(DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC);
            fldFrame6.Controls.Add(DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH);
            fldFrame6.Controls.Add(DSDBM_APCO_TRUNKED_RESP_PENDING_TIME);
            fldFrame6.Controls.Add(DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME);
            fldFrame6.Controls.Add(DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT);
            fldFrame6.Controls.Add(DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME);
            fldFrame6.Controls.Add(DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH);
            resources.ApplyResources(fldFrame6, "fldFrame6");
            fldFrame6.Name = "fldFrame6";
            fldFrame6.TabStop = false;
            // 
            // DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX
            // 
            DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.Caption = "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX, "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX");
            DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.ID = "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX";
            DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.LabelWidthFactor = 0.7D;
            DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.Name = "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX";
            DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC
            // 
            DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.Caption = "DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC";
            DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.ID = "DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC";
            DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.LabelWidthFactor = 0.7D;
            resources.ApplyResources(DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC, "DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC");
            DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.Name = "DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC";
            DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH
            // 
            DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.Caption = "DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH, "DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH");
            DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.ID = "DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH";
            DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.LabelWidthFactor = 0.7D;
            DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.Name = "DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH";
            DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_RESP_PENDING_TIME
            // 
            DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.Caption = "DSDBM_APCO_TRUNKED_RESP_PENDING_TIME";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_RESP_PENDING_TIME, "DSDBM_APCO_TRUNKED_RESP_PENDING_TIME");
            DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.ID = "DSDBM_APCO_TRUNKED_RESP_PENDING_TIME";
            DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.LabelWidthFactor = 0.7D;
            DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.Name = "DSDBM_APCO_TRUNKED_RESP_PENDING_TIME";
            DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME
            // 
            DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.Caption = "DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME, "DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME");
            DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.ID = "DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME";
            DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.LabelWidthFactor = 0.7D;
            DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.Name = "DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME";
            DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT
            // 
            DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.Caption = "DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT, "DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT");
            DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.ID = "DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT";
            DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.LabelWidthFactor = 0.7D;
            DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.Name = "DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT";
            DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME
            // 
            DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.Caption = "DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME, "DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME");
            DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.ID = "DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME";
            DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.LabelWidthFactor = 0.7D;
            DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.Name = "DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME";
            DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.ReadOnly = false;
            // 
            // DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH
            // 
            DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.Caption = "DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH, "DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH");
            DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.ID = "DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH";
            DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.LabelWidthFactor = 0.7D;
            DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.Name = "DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH";
            DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.NavigatorStream = 1;
            DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.ReadOnly = false;
            // 
            // TabPage5
            // 
            TabPage5.BackColor = System.Drawing.SystemColors.Control;
            TabPage5.Controls.Add(_frameOtap);
            TabPage5.Controls.Add(fldFrame7);
            resources.ApplyResources(TabPage5, "TabPage5");
            TabPage5.Name = "TabPage5";
            // 
            // _frameOtap
            // 
            _frameOtap.Controls.Add(DSDBM_NETWORK_TRU_PROFILE_ID);
            resources.ApplyResources(_frameOtap, "_frameOtap");
            _frameOtap.Name = "_frameOtap";
            _frameOtap.TabStop = false;
            // 
            // DSDBM_NETWORK_TRU_PROFILE_ID
            // 
            DSDBM_NETWORK_TRU_PROFILE_ID.AllowDrop = true;
            DSDBM_NETWORK_TRU_PROFILE_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_TRU_PROFILE_ID.Caption = "DSDBM_NETWORK_TRU_PROFILE_ID";
            resources.ApplyResources(DSDBM_NETWORK_TRU_PROFILE_ID, "DSDBM_NETWORK_TRU_PROFILE_ID");
            DSDBM_NETWORK_TRU_PROFILE_ID.ID = "DSDBM_NETWORK_TRU_PROFILE_ID";
            DSDBM_NETWORK_TRU_PROFILE_ID.LabelWidthFactor = 0.5D;
            DSDBM_NETWORK_TRU_PROFILE_ID.Name = "DSDBM_NETWORK_TRU_PROFILE_ID";
            DSDBM_NETWORK_TRU_PROFILE_ID.NavigatorStream = 1;
            // 
            // fldFrame7
            // 
            fldFrame7.Controls.Add(FldIpAddressField1);
            fldFrame7.Controls.Add(DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME);
            fldFrame7.Controls.Add(DSDBM_NETWORK_SNDCP_VERSION);
            fldFrame7.Controls.Add(DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION);
            fldFrame7.Controls.Add(fldCheckboxField1);
            resources.ApplyResources(fldFrame7, "fldFrame7");
            fldFrame7.Name = "fldFrame7";
            fldFrame7.TabStop = false;
            // 
            // FldIpAddressField1
            // 
            FldIpAddressField1.Caption = "SU Air Interface IP Address";
            FldIpAddressField1.ID = "DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1|DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2|DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3|DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4";
            FldIpAddressField1.LabelWidthFactor = 0.5D;
            resources.ApplyResources(FldIpAddressField1, "FldIpAddressField1");
            FldIpAddressField1.Name = "FldIpAddressField1";
            FldIpAddressField1.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME
            // 
            DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.Caption = "DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME";
            resources.ApplyResources(DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME, "DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME");
            DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.ID = "DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME";
            DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.LabelWidthFactor = 0.5D;
            DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.Name = "DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME";
            DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.NavigatorStream = 1;
            DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.ReadOnly = false;
            // 
            // DSDBM_NETWORK_SNDCP_VERSION
            // 
            DSDBM_NETWORK_SNDCP_VERSION.AllowDrop = true;
            DSDBM_NETWORK_SNDCP_VERSION.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_SNDCP_VERSION.Caption = "DSDBM_NETWORK_SNDCP_VERSION";
            resources.ApplyResources(DSDBM_NETWORK_SNDCP_VERSION, "DSDBM_NETWORK_SNDCP_VERSION");
            DSDBM_NETWORK_SNDCP_VERSION.ID = "DSDBM_NETWORK_SNDCP_VERSION";
            DSDBM_NETWORK_SNDCP_VERSION.LabelWidthFactor = 0.5D;
            DSDBM_NETWORK_SNDCP_VERSION.Name = "DSDBM_NETWORK_SNDCP_VERSION";
            DSDBM_NETWORK_SNDCP_VERSION.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION
            // 
            DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.AllowDrop = true;
            DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.Caption = "DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION";
            resources.ApplyResources(DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION, "DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION");
            DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.ID = "DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION";
            DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.LabelWidthFactor = 0.5D;
            DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.Name = "DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION";
            DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.NavigatorStream = 1;
            // 
            // fldCheckboxField1
            // 
            fldCheckboxField1.AllowDrop = true;
            fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField1.Caption = "DSDBM_NETWORK_PACKET_DATA_SERVICES";
            resources.ApplyResources(fldCheckboxField1, "fldCheckboxField1");
            fldCheckboxField1.ID = "DSDBM_NETWORK_PACKET_DATA_SERVICES";
            fldCheckboxField1.LabelWidthFactor = 0.5D;
            fldCheckboxField1.Name = "fldCheckboxField1";
            fldCheckboxField1.NavigatorStream = 1;
            fldCheckboxField1.Value = System.Convert.ToInt16(0);
            // 
            // TabPage6
            // 
            TabPage6.BackColor = System.Drawing.SystemColors.Control;
            TabPage6.Controls.Add(fldFrame9);
            TabPage6.Controls.Add(fldFrame8);
            resources.ApplyResources(TabPage6, "TabPage6");
            TabPage6.Name = "TabPage6";
            // 
            // fldFrame9
            // 
            fldFrame9.Controls.Add(DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL);
            fldFrame9.Controls.Add(DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode);
            resources.ApplyResources(fldFrame9, "fldFrame9");
            fldFrame9.Name = "fldFrame9";
            fldFrame9.TabStop = false;
            // 
            // DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL
            // 
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.AllowDrop = true;
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.Caption = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL, "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL");
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.ID = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL";
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.LabelWidthFactor = 0.5D;
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.Name = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL";
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.NavigatorStream = 1;
            // 
            // DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode
            // 
            DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.AllowDrop = true;
            DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.Caption = "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode, "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode");
            DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.ID = "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE";
            DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.LabelWidthFactor = 0.5D;
            DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.Name = "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode";
            DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.NavigatorStream = 1;
            // 
            // fldFrame8
            // 
            fldFrame8.Controls.Add(DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL);
            fldFrame8.Controls.Add(DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE);
            resources.ApplyResources(fldFrame8, "fldFrame8");
            fldFrame8.Name = "fldFrame8";
            fldFrame8.TabStop = false;
            // 
            // DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL
            // 
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.AllowDrop = true;
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.Caption = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL, "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL");
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.ID = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL";
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.LabelWidthFactor = 0.5D;
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.Name = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL";
            DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.NavigatorStream = 1;
            // 
            // DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE
            // 
            DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.AllowDrop = true;
            DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.Caption = "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE";
            resources.ApplyResources(DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE, "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE");
            DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.ID = "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE";
            DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.LabelWidthFactor = 0.5D;
            DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.Name = "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE";
            DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.NavigatorStream = 1;
            // 
            // TabPage7
            // 
            TabPage7.BackColor = System.Drawing.SystemColors.Control;
            TabPage7.Controls.Add(fldFrame10);
            resources.ApplyResources(TabPage7, "TabPage7");
            TabPage7.Name = "TabPage7";
            // 
            // fldFrame10
            // 
            fldFrame10.Controls.Add(DSDBM_NETWORK_APCO_PHONE_CALL);
            fldFrame10.Controls.Add(DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE);
            fldFrame10.Controls.Add(DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID);
            resources.ApplyResources(fldFrame10, "fldFrame10");
            fldFrame10.Name = "fldFrame10";
            fldFrame10.TabStop = false;
            // 
            // DSDBM_NETWORK_APCO_PHONE_CALL
            // 
            DSDBM_NETWORK_APCO_PHONE_CALL.AllowDrop = true;
            DSDBM_NETWORK_APCO_PHONE_CALL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_PHONE_CALL.Caption = "DSDBM_NETWORK_APCO_PHONE_CALL";
            resources.ApplyResources(DSDBM_NETWORK_APCO_PHONE_CALL, "DSDBM_NETWORK_APCO_PHONE_CALL");
            DSDBM_NETWORK_APCO_PHONE_CALL.ID = "DSDBM_NETWORK_APCO_PHONE_CALL";
            DSDBM_NETWORK_APCO_PHONE_CALL.LabelWidthFactor = 0.55D;
            DSDBM_NETWORK_APCO_PHONE_CALL.Name = "DSDBM_NETWORK_APCO_PHONE_CALL";
            DSDBM_NETWORK_APCO_PHONE_CALL.NavigatorStream = 1;
            // 
            // DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE
            // 
            DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.AllowDrop = true;
            DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.Caption = "DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE";
            resources.ApplyResources(DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE, "DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE");
            DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.ID = "DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE";
            DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.LabelWidthFactor = 0.55D;
            DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.Name = "DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE";
            DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.NavigatorStream = 1;
            DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID
            // 
            DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID.AllowDrop = true;
            DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID.Caption = "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID";
            resources.ApplyResources(DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID, "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID");
            DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID.ID = "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID";
            DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID.LabelWidthFactor = 0.55D;
            DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID.Name = "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID";
            DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID.NavigatorStream = 1;
            // 
            // fldCPNav
            // 
            resources.ApplyResources(fldCPNav, "fldCPNav");
            fldCPNav.BackColor = System.Drawing.SystemColors.Control;
            fldCPNav.ButtonAdd = false;
            fldCPNav.ButtonDelete = false;
            fldCPNav.ButtonRepeat = false;
            fldCPNav.Cursor = System.Windows.Forms.Cursors.Default;
            fldCPNav.GridControl = null;
            fldCPNav.GridID = "Network";
            fldCPNav.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
            fldCPNav.NumberRecords = 0;
            fldCPNav.Name = "fldCPNav";
            fldCPNav.NavigatorStream = 1;
            fldCPNav.Position = 0;
            fldCPNav.PositionStorageUIID = "CurrentNetworkNr";
            fldCPNav.SubNavigator = "";
            // 
            // FldIdTrackerFieldLegacy1
            // 
            FldIdTrackerFieldLegacy1.AllowDrop = true;
            FldIdTrackerFieldLegacy1.BackColor = System.Drawing.SystemColors.Control;
            FldIdTrackerFieldLegacy1.Caption = "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX";
            resources.ApplyResources(FldIdTrackerFieldLegacy1, "FldIdTrackerFieldLegacy1");
            FldIdTrackerFieldLegacy1.ID = "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX";
            FldIdTrackerFieldLegacy1.LabelWidthFactor = 0.5D;
            FldIdTrackerFieldLegacy1.Name = "FldIdTrackerFieldLegacy1";
            FldIdTrackerFieldLegacy1.NavigatorStream = 1;
            // 
            // usrctlAPCOP25TrunkedTriMode
            // 
            Controls.Add(TabControl);
            Controls.Add(fldCPNav);
            Name = "usrctlAPCOP25TrunkedTriMode";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(fldCPNav, 0);
            Controls.SetChildIndex(TabControl, 0);
            TabControl.ResumeLayout(false);
            TabPage0.ResumeLayout(false);
            _controlChannelsFrame.ResumeLayout(false);
            fldFrame4.ResumeLayout(false);
            fldFrame3.ResumeLayout(false);
            fldFrame2.ResumeLayout(false);
            fldFrame1.ResumeLayout(false);
            TabPage1.ResumeLayout(false);
            TabPage3.ResumeLayout(false);
            fldFrame5.ResumeLayout(false);
            TabPage4.ResumeLayout(false);
            fldFrame6.ResumeLayout(false);
            TabPage5.ResumeLayout(false);
            _frameOtap.ResumeLayout(false);
            fldFrame7.ResumeLayout(false);
            TabPage6.ResumeLayout(false);
            fldFrame9.ResumeLayout(false);
            fldFrame8.ResumeLayout(false);
            TabPage7.ResumeLayout(false);
            fldFrame10.ResumeLayout(false);
            ResumeLayout(false);
        }
    }
}
