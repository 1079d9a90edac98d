#pragma warning disable 1591
#pragma warning disable 0108
#pragma warning disable 0114

using System.Diagnostics.CodeAnalysis;

namespace UI
{
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlMPTUIPreferencesDmr : UI.XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlMPTUIPreferencesDmr()
        {
            InitializeComponent();
        }

        // Control overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        internal System.Windows.Forms.TabControl TabControl1;
        internal System.Windows.Forms.TabPage TabPage2;
        internal System.Windows.Forms.TabPage TabPage1;
        private global::UI.fldFrame FldFrame2;
        private global::UI.fldCheckboxField chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE;
        private global::UI.fldCheckboxField chkDSDBM_MPT_SCANNING_ICON_DISPLAY;
        private global::UI.fldFrame fraDisplay;
        private global::UI.fldFrame fldFrame1;
        private global::UI.fldCheckboxField DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION;
        internal global::UI.fldFrame FldFrame3;
        internal global::UI.fldTextField DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING;
        internal global::UI.fldTextField DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING;
        internal global::UI.fldFrame FldFrame5;
        internal global::UI.fldFrame FldFrame4;
        internal global::UI.fldTextField DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE;
        internal global::UI.fldTextField DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL;
        internal global::UI.fldTextField DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL;
        internal global::UI.fldFrame FldFrame8;
        internal global::UI.fldTextField DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL;
        internal global::UI.fldTextField DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL;
        internal global::UI.fldFrame FldFrame7;
        internal global::UI.fldTextField DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL;
        internal global::UI.fldTextField FldTextField22;
        internal global::UI.fldTextField FldTextField14;
        internal System.Windows.Forms.TabPage TabPage3;
        internal global::UI.fldFrame FldFrame9;
        internal global::UI.fldTextField FldTextField1;
        internal global::UI.fldTextField FldTextField3;
        internal global::UI.fldFrame FldFrame10;
        internal global::UI.fldTextField FldTextField6;
        internal global::UI.fldFrame FldFrame11;
        internal global::UI.fldTextField FldTextField7;
        internal global::UI.fldTextField FldTextField8;
        internal global::UI.fldFrame FldFrame12;
        internal global::UI.fldTextField FldTextField11;
        internal global::UI.fldFrame FldFrame13;
        internal global::UI.fldTextField FldTextField12;
        internal global::UI.fldTextField FldTextField13;
        internal global::UI.fldTextField FldTextField15;
        internal global::UI.fldFrame FldFrame14;
        internal global::UI.fldTextField FldTextField18;
        internal global::UI.fldTextField FldTextField19;
        internal global::UI.fldTextField FldTextField20;
        internal global::UI.fldTextField FldTextField21;
        internal global::UI.fldTextField DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME;
        internal global::UI.fldTextField DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME;
        internal global::UI.fldCheckboxField DSDBM_MPT_USE_ZONE_WORKGROUP_UI;
        private global::UI.fldCheckboxField DSDBM_MPT_PTT_LAST_INCOMING_CALL;
        private global::UI.fldCheckboxField DSDBM_MPT_PTT_LAST_DIALLED_CALL;
        private global::UI.fldCheckboxField chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL;
        private global::UI.fldCheckboxField DSDBM_MPT_CHANNEL_DISPLAY;
        private global::UI.fldComboField fldMPTIdleDisplaySetup;
        private global::UI.fldCheckboxField DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL;
        private global::UI.fldFrame fraAudio;
        private global::UI.fldCheckboxField chkDSDBM_MPT_EXTENDED_ALC_ENABLED;
        internal global::UI.fldTextField DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT;
        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough(), SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMPTUIPreferencesDmr));
            TabControl1 = new System.Windows.Forms.TabControl();
            TabPage1 = new System.Windows.Forms.TabPage();
            fraAudio = new fldFrame();
            chkDSDBM_MPT_EXTENDED_ALC_ENABLED = new fldCheckboxField();
            FldFrame2 = new fldFrame();
            chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE = new fldCheckboxField();
            chkDSDBM_MPT_SCANNING_ICON_DISPLAY = new fldCheckboxField();
            fraDisplay = new fldFrame();
            DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL = new fldCheckboxField();
            DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME = new fldTextField();
            DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME = new fldTextField();
            DSDBM_MPT_USE_ZONE_WORKGROUP_UI = new fldCheckboxField();
            DSDBM_MPT_PTT_LAST_INCOMING_CALL = new fldCheckboxField();
            DSDBM_MPT_PTT_LAST_DIALLED_CALL = new fldCheckboxField();
            chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL = new fldCheckboxField();
            DSDBM_MPT_CHANNEL_DISPLAY = new fldCheckboxField();
            fldMPTIdleDisplaySetup = new fldComboField();
            fldFrame1 = new fldFrame();
            DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION = new fldCheckboxField();
            TabPage2 = new System.Windows.Forms.TabPage();
            FldFrame8 = new fldFrame();
            DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL = new fldTextField();
            DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL = new fldTextField();
            FldFrame7 = new fldFrame();
            DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL = new fldTextField();
            FldFrame5 = new fldFrame();
            FldTextField22 = new fldTextField();
            FldTextField14 = new fldTextField();
            DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL = new fldTextField();
            DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL = new fldTextField();
            FldFrame4 = new fldFrame();
            DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE = new fldTextField();
            FldFrame3 = new fldFrame();
            DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING = new fldTextField();
            DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING = new fldTextField();
            TabPage3 = new System.Windows.Forms.TabPage();
            FldFrame9 = new fldFrame();
            FldTextField1 = new fldTextField();
            FldTextField3 = new fldTextField();
            FldFrame10 = new fldFrame();
            FldTextField6 = new fldTextField();
            FldFrame11 = new fldFrame();
            FldTextField7 = new fldTextField();
            FldTextField8 = new fldTextField();
            FldFrame12 = new fldFrame();
            FldTextField11 = new fldTextField();
            FldFrame13 = new fldFrame();
            FldTextField12 = new fldTextField();
            FldTextField13 = new fldTextField();
            FldTextField15 = new fldTextField();
            FldFrame14 = new fldFrame();
            FldTextField18 = new fldTextField();
            FldTextField19 = new fldTextField();
            FldTextField20 = new fldTextField();
            FldTextField21 = new fldTextField();
            DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT = new fldTextField();
            TabControl1.SuspendLayout();
            TabPage1.SuspendLayout();
            fraAudio.SuspendLayout();
            FldFrame2.SuspendLayout();
            fraDisplay.SuspendLayout();
            fldFrame1.SuspendLayout();
            TabPage2.SuspendLayout();
            FldFrame8.SuspendLayout();
            FldFrame7.SuspendLayout();
            FldFrame5.SuspendLayout();
            FldFrame4.SuspendLayout();
            FldFrame3.SuspendLayout();
            TabPage3.SuspendLayout();
            FldFrame9.SuspendLayout();
            FldFrame10.SuspendLayout();
            FldFrame11.SuspendLayout();
            FldFrame12.SuspendLayout();
            FldFrame13.SuspendLayout();
            FldFrame14.SuspendLayout();
            SuspendLayout();
            // 
            // TabControl1
            // 
            resources.ApplyResources(TabControl1, "TabControl1");
            TabControl1.Controls.Add(TabPage1);
            TabControl1.Controls.Add(TabPage2);
            TabControl1.Controls.Add(TabPage3);
            TabControl1.Name = "TabControl1";
            TabControl1.SelectedIndex = 0;
            // 
            // TabPage1
            // 
            TabPage1.BackColor = System.Drawing.SystemColors.Control;
            TabPage1.Controls.Add(fraAudio);
            TabPage1.Controls.Add(FldFrame2);
            TabPage1.Controls.Add(fraDisplay);
            TabPage1.Controls.Add(fldFrame1);
            resources.ApplyResources(TabPage1, "TabPage1");
            TabPage1.Name = "TabPage1";
            // 
            // fraAudio
            // 
            fraAudio.Controls.Add(chkDSDBM_MPT_EXTENDED_ALC_ENABLED);
            resources.ApplyResources(fraAudio, "fraAudio");
            fraAudio.Name = "fraAudio";
            fraAudio.TabStop = false;
            // 
            // chkDSDBM_MPT_EXTENDED_ALC_ENABLED
            // 
            chkDSDBM_MPT_EXTENDED_ALC_ENABLED.AllowDrop = true;
            chkDSDBM_MPT_EXTENDED_ALC_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            chkDSDBM_MPT_EXTENDED_ALC_ENABLED.Caption = "DSDBM_MPT_EXTENDED_ALC_ENABLED";
            resources.ApplyResources(chkDSDBM_MPT_EXTENDED_ALC_ENABLED, "chkDSDBM_MPT_EXTENDED_ALC_ENABLED");
            chkDSDBM_MPT_EXTENDED_ALC_ENABLED.ID = "DSDBM_MPT_EXTENDED_ALC_ENABLED";
            chkDSDBM_MPT_EXTENDED_ALC_ENABLED.LabelWidthFactor = 0.65;
            chkDSDBM_MPT_EXTENDED_ALC_ENABLED.Name = "chkDSDBM_MPT_EXTENDED_ALC_ENABLED";
            chkDSDBM_MPT_EXTENDED_ALC_ENABLED.NavigatorStream = 0;
            chkDSDBM_MPT_EXTENDED_ALC_ENABLED.Value = 0;
            // 
            // FldFrame2
            // 
            FldFrame2.Controls.Add(chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE);
            FldFrame2.Controls.Add(chkDSDBM_MPT_SCANNING_ICON_DISPLAY);
            resources.ApplyResources(FldFrame2, "FldFrame2");
            FldFrame2.Name = "FldFrame2";
            FldFrame2.TabStop = false;
            // 
            // chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE
            // 
            chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE.AllowDrop = true;
            chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE.BackColor = System.Drawing.SystemColors.Control;
            chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE.Caption = "DSDBM_TRUNKED_DEFAULT_SCANNING_STATE";
            resources.ApplyResources(chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE, "chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE");
            chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE.ID = "DSDBM_TRUNKED_DEFAULT_SCANNING_STATE";
            chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE.LabelWidthFactor = 0.65;
            chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE.Name = "chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE";
            chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE.NavigatorStream = 0;
            chkDSDBM_TRUNKED_DEFAULT_SCANNING_STATE.Value = 0;
            // 
            // chkDSDBM_MPT_SCANNING_ICON_DISPLAY
            // 
            chkDSDBM_MPT_SCANNING_ICON_DISPLAY.AllowDrop = true;
            chkDSDBM_MPT_SCANNING_ICON_DISPLAY.BackColor = System.Drawing.SystemColors.Control;
            chkDSDBM_MPT_SCANNING_ICON_DISPLAY.Caption = "DSDBM_MPT_SCANNING_ICON_DISPLAY";
            resources.ApplyResources(chkDSDBM_MPT_SCANNING_ICON_DISPLAY, "chkDSDBM_MPT_SCANNING_ICON_DISPLAY");
            chkDSDBM_MPT_SCANNING_ICON_DISPLAY.ID = "DSDBM_MPT_SCANNING_ICON_DISPLAY";
            chkDSDBM_MPT_SCANNING_ICON_DISPLAY.LabelWidthFactor = 0.65;
            chkDSDBM_MPT_SCANNING_ICON_DISPLAY.Name = "chkDSDBM_MPT_SCANNING_ICON_DISPLAY";
            chkDSDBM_MPT_SCANNING_ICON_DISPLAY.NavigatorStream = 0;
            chkDSDBM_MPT_SCANNING_ICON_DISPLAY.Value = 0;
            // 
            // fraDisplay
            // 
            fraDisplay.Controls.Add(DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT);
            fraDisplay.Controls.Add(DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL);
            fraDisplay.Controls.Add(DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME);
            fraDisplay.Controls.Add(DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME);
            fraDisplay.Controls.Add(DSDBM_MPT_USE_ZONE_WORKGROUP_UI);
            fraDisplay.Controls.Add(DSDBM_MPT_PTT_LAST_INCOMING_CALL);
            fraDisplay.Controls.Add(DSDBM_MPT_PTT_LAST_DIALLED_CALL);
            fraDisplay.Controls.Add(chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL);
            fraDisplay.Controls.Add(DSDBM_MPT_CHANNEL_DISPLAY);
            fraDisplay.Controls.Add(fldMPTIdleDisplaySetup);
            resources.ApplyResources(fraDisplay, "fraDisplay");
            fraDisplay.Name = "fraDisplay";
            fraDisplay.TabStop = false;
            // 
            // DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL
            // 
            DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL.AllowDrop = true;
            DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL.Caption = "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL";
            resources.ApplyResources(DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL, "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL");
            DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL.ID = "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL";
            DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL.LabelWidthFactor = 0.65;
            DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL.Name = "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL";
            DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL.NavigatorStream = 0;
            DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL.Value = 0;
            // 
            // DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME
            // 
            DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME.Caption = "DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME";
            DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME.ID = "DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME";
            DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME.LabelWidthFactor = 0.65;
            resources.ApplyResources(DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME, "DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME");
            DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME.Name = "DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME";
            DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME.NavigatorStream = 0;
            DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME.ReadOnly = false;
            // 
            // DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME
            // 
            DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME.Caption = "DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME";
            DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME.ID = "DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME";
            DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME.LabelWidthFactor = 0.65;
            resources.ApplyResources(DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME, "DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME");
            DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME.Name = "DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME";
            DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME.NavigatorStream = 0;
            DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME.ReadOnly = false;
            // 
            // DSDBM_MPT_USE_ZONE_WORKGROUP_UI
            // 
            DSDBM_MPT_USE_ZONE_WORKGROUP_UI.Caption = "DSDBM_MPT_USE_ZONE_WORKGROUP_UI";
            DSDBM_MPT_USE_ZONE_WORKGROUP_UI.ID = "DSDBM_MPT_USE_ZONE_WORKGROUP_UI";
            DSDBM_MPT_USE_ZONE_WORKGROUP_UI.LabelWidthFactor = 0.65;
            resources.ApplyResources(DSDBM_MPT_USE_ZONE_WORKGROUP_UI, "DSDBM_MPT_USE_ZONE_WORKGROUP_UI");
            DSDBM_MPT_USE_ZONE_WORKGROUP_UI.Name = "DSDBM_MPT_USE_ZONE_WORKGROUP_UI";
            DSDBM_MPT_USE_ZONE_WORKGROUP_UI.NavigatorStream = 0;
            DSDBM_MPT_USE_ZONE_WORKGROUP_UI.Value = 0;
            // 
            // DSDBM_MPT_PTT_LAST_INCOMING_CALL
            // 
            DSDBM_MPT_PTT_LAST_INCOMING_CALL.AllowDrop = true;
            DSDBM_MPT_PTT_LAST_INCOMING_CALL.BackColor = System.Drawing.Color.Transparent;
            DSDBM_MPT_PTT_LAST_INCOMING_CALL.Caption = "DSDBM_MPT_PTT_LAST_INCOMING_CALL";
            resources.ApplyResources(DSDBM_MPT_PTT_LAST_INCOMING_CALL, "DSDBM_MPT_PTT_LAST_INCOMING_CALL");
            DSDBM_MPT_PTT_LAST_INCOMING_CALL.ID = "DSDBM_MPT_PTT_LAST_INCOMING_CALL";
            DSDBM_MPT_PTT_LAST_INCOMING_CALL.LabelWidthFactor = 0.65;
            DSDBM_MPT_PTT_LAST_INCOMING_CALL.Name = "DSDBM_MPT_PTT_LAST_INCOMING_CALL";
            DSDBM_MPT_PTT_LAST_INCOMING_CALL.NavigatorStream = 0;
            DSDBM_MPT_PTT_LAST_INCOMING_CALL.Value = 0;
            // 
            // DSDBM_MPT_PTT_LAST_DIALLED_CALL
            // 
            DSDBM_MPT_PTT_LAST_DIALLED_CALL.AllowDrop = true;
            DSDBM_MPT_PTT_LAST_DIALLED_CALL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MPT_PTT_LAST_DIALLED_CALL.Caption = "DSDBM_MPT_PTT_LAST_DIALLED_CALL";
            resources.ApplyResources(DSDBM_MPT_PTT_LAST_DIALLED_CALL, "DSDBM_MPT_PTT_LAST_DIALLED_CALL");
            DSDBM_MPT_PTT_LAST_DIALLED_CALL.ID = "DSDBM_MPT_PTT_LAST_DIALLED_CALL";
            DSDBM_MPT_PTT_LAST_DIALLED_CALL.LabelWidthFactor = 0.65;
            DSDBM_MPT_PTT_LAST_DIALLED_CALL.Name = "DSDBM_MPT_PTT_LAST_DIALLED_CALL";
            DSDBM_MPT_PTT_LAST_DIALLED_CALL.NavigatorStream = 0;
            DSDBM_MPT_PTT_LAST_DIALLED_CALL.Value = 0;
            // 
            // chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL
            // 
            chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.AllowDrop = true;
            chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.BackColor = System.Drawing.SystemColors.Control;
            chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.Caption = "DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL";
            resources.ApplyResources(chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL, "chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL");
            chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.ID = "DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL";
            chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.LabelWidthFactor = 0.65;
            chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.Name = "chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL";
            chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.NavigatorStream = 0;
            chkDSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.Value = 0;
            // 
            // DSDBM_MPT_CHANNEL_DISPLAY
            // 
            DSDBM_MPT_CHANNEL_DISPLAY.AllowDrop = true;
            DSDBM_MPT_CHANNEL_DISPLAY.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MPT_CHANNEL_DISPLAY.Caption = "DSDBM_MPT_CHANNEL_DISPLAY";
            resources.ApplyResources(DSDBM_MPT_CHANNEL_DISPLAY, "DSDBM_MPT_CHANNEL_DISPLAY");
            DSDBM_MPT_CHANNEL_DISPLAY.ID = "DSDBM_MPT_CHANNEL_DISPLAY";
            DSDBM_MPT_CHANNEL_DISPLAY.LabelWidthFactor = 0.65;
            DSDBM_MPT_CHANNEL_DISPLAY.Name = "DSDBM_MPT_CHANNEL_DISPLAY";
            DSDBM_MPT_CHANNEL_DISPLAY.NavigatorStream = 0;
            DSDBM_MPT_CHANNEL_DISPLAY.Value = 0;
            // 
            // fldMPTIdleDisplaySetup
            // 
            fldMPTIdleDisplaySetup.AllowDrop = true;
            fldMPTIdleDisplaySetup.BackColor = System.Drawing.SystemColors.Control;
            fldMPTIdleDisplaySetup.Caption = "DSDBM_MPT_IDLE_DISPLAY";
            resources.ApplyResources(fldMPTIdleDisplaySetup, "fldMPTIdleDisplaySetup");
            fldMPTIdleDisplaySetup.ID = "DSDBM_MPT_IDLE_DISPLAY";
            fldMPTIdleDisplaySetup.LabelWidthFactor = 0.43;
            fldMPTIdleDisplaySetup.Name = "fldMPTIdleDisplaySetup";
            fldMPTIdleDisplaySetup.NavigatorStream = 0;
            // 
            // fldFrame1
            // 
            fldFrame1.Controls.Add(DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION);
            resources.ApplyResources(fldFrame1, "fldFrame1");
            fldFrame1.Name = "fldFrame1";
            fldFrame1.TabStop = false;
            // 
            // DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION
            // 
            DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION.AllowDrop = true;
            DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION.Caption = "DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION";
            resources.ApplyResources(DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION, "DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION");
            DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION.ID = "DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION";
            DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION.LabelWidthFactor = 0.65;
            DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION.Name = "DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION";
            DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION.NavigatorStream = 0;
            DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION.Value = 0;
            // 
            // TabPage2
            // 
            TabPage2.BackColor = System.Drawing.SystemColors.Control;
            TabPage2.Controls.Add(FldFrame8);
            TabPage2.Controls.Add(FldFrame7);
            TabPage2.Controls.Add(FldFrame5);
            TabPage2.Controls.Add(FldFrame4);
            TabPage2.Controls.Add(FldFrame3);
            resources.ApplyResources(TabPage2, "TabPage2");
            TabPage2.Name = "TabPage2";
            // 
            // FldFrame8
            // 
            FldFrame8.Controls.Add(DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL);
            FldFrame8.Controls.Add(DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL);
            resources.ApplyResources(FldFrame8, "FldFrame8");
            FldFrame8.Name = "FldFrame8";
            FldFrame8.TabStop = false;
            // 
            // DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL
            // 
            DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL.Caption = "DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL";
            DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL.ID = "DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL";
            DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL.LabelWidthFactor = 0.5;
            resources.ApplyResources(DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL, "DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL");
            DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL.Name = "DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL";
            DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL
            // 
            DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL.Caption = "DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL";
            DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL.ID = "DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL";
            DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL.LabelWidthFactor = 0.5;
            resources.ApplyResources(DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL, "DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL");
            DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL.Name = "DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL";
            DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL.ReadOnly = false;
            // 
            // FldFrame7
            // 
            FldFrame7.Controls.Add(DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL);
            resources.ApplyResources(FldFrame7, "FldFrame7");
            FldFrame7.Name = "FldFrame7";
            FldFrame7.TabStop = false;
            // 
            // DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL
            // 
            DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL.Caption = "DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL";
            DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL.ID = "DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL";
            DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL.LabelWidthFactor = 0.5;
            resources.ApplyResources(DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL, "DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL");
            DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL.Name = "DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL";
            DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL.ReadOnly = false;
            // 
            // FldFrame5
            // 
            FldFrame5.Controls.Add(FldTextField22);
            FldFrame5.Controls.Add(FldTextField14);
            FldFrame5.Controls.Add(DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL);
            FldFrame5.Controls.Add(DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL);
            resources.ApplyResources(FldFrame5, "FldFrame5");
            FldFrame5.Name = "FldFrame5";
            FldFrame5.TabStop = false;
            // 
            // FldTextField22
            // 
            resources.ApplyResources(FldTextField22, "FldTextField22");
            FldTextField22.Caption = "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS";
            FldTextField22.ID = "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS";
            FldTextField22.LabelWidthFactor = 0.5;
            FldTextField22.Name = "FldTextField22";
            FldTextField22.NavigatorStream = 0;
            FldTextField22.ReadOnly = false;
            // 
            // FldTextField14
            // 
            resources.ApplyResources(FldTextField14, "FldTextField14");
            FldTextField14.Caption = "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP";
            FldTextField14.ID = "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP";
            FldTextField14.LabelWidthFactor = 0.5;
            FldTextField14.Name = "FldTextField14";
            FldTextField14.NavigatorStream = 0;
            FldTextField14.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL
            // 
            resources.ApplyResources(DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL, "DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL");
            DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL.Caption = "DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL";
            DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL.ID = "DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL";
            DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL.LabelWidthFactor = 0.5;
            DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL.Name = "DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL";
            DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL
            // 
            resources.ApplyResources(DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL, "DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL");
            DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL.Caption = "DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL";
            DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL.ID = "DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL";
            DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL.LabelWidthFactor = 0.5;
            DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL.Name = "DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL";
            DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL.ReadOnly = false;
            // 
            // FldFrame4
            // 
            FldFrame4.Controls.Add(DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE);
            resources.ApplyResources(FldFrame4, "FldFrame4");
            FldFrame4.Name = "FldFrame4";
            FldFrame4.TabStop = false;
            // 
            // DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE
            // 
            resources.ApplyResources(DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE, "DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE");
            DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE.Caption = "DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE";
            DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE.ID = "DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE";
            DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE.LabelWidthFactor = 0.5;
            DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE.Name = "DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE";
            DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE.NavigatorStream = 0;
            DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE.ReadOnly = false;
            // 
            // FldFrame3
            // 
            FldFrame3.Controls.Add(DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING);
            FldFrame3.Controls.Add(DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING);
            resources.ApplyResources(FldFrame3, "FldFrame3");
            FldFrame3.Name = "FldFrame3";
            FldFrame3.TabStop = false;
            // 
            // DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING
            // 
            resources.ApplyResources(DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING, "DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING");
            DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING.Caption = "DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING";
            DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING.ID = "DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING";
            DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING.LabelWidthFactor = 0.5;
            DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING.Name = "DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING";
            DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING.NavigatorStream = 0;
            DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING
            // 
            resources.ApplyResources(DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING, "DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING");
            DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING.Caption = "DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING";
            DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING.ID = "DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING";
            DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING.LabelWidthFactor = 0.5;
            DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING.Name = "DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING";
            DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING.NavigatorStream = 0;
            DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING.ReadOnly = false;
            // 
            // TabPage3
            // 
            TabPage3.BackColor = System.Drawing.SystemColors.Control;
            TabPage3.Controls.Add(FldFrame9);
            TabPage3.Controls.Add(FldFrame10);
            TabPage3.Controls.Add(FldFrame11);
            TabPage3.Controls.Add(FldFrame12);
            TabPage3.Controls.Add(FldFrame13);
            TabPage3.Controls.Add(FldFrame14);
            resources.ApplyResources(TabPage3, "TabPage3");
            TabPage3.Name = "TabPage3";
            // 
            // FldFrame9
            // 
            FldFrame9.Controls.Add(FldTextField1);
            FldFrame9.Controls.Add(FldTextField3);
            resources.ApplyResources(FldFrame9, "FldFrame9");
            FldFrame9.Name = "FldFrame9";
            FldFrame9.TabStop = false;
            // 
            // FldTextField1
            // 
            FldTextField1.Caption = "DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL";
            FldTextField1.ID = "DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL";
            FldTextField1.LabelWidthFactor = 0.5;
            resources.ApplyResources(FldTextField1, "FldTextField1");
            FldTextField1.Name = "FldTextField1";
            FldTextField1.NavigatorStream = 0;
            FldTextField1.ReadOnly = false;
            // 
            // FldTextField3
            // 
            FldTextField3.Caption = "DSDBM_CUSTOM_SCROLL_ZONE_LABEL";
            FldTextField3.ID = "DSDBM_CUSTOM_SCROLL_ZONE_LABEL";
            FldTextField3.LabelWidthFactor = 0.5;
            resources.ApplyResources(FldTextField3, "FldTextField3");
            FldTextField3.Name = "FldTextField3";
            FldTextField3.NavigatorStream = 0;
            FldTextField3.ReadOnly = false;
            // 
            // FldFrame10
            // 
            FldFrame10.Controls.Add(FldTextField6);
            resources.ApplyResources(FldFrame10, "FldFrame10");
            FldFrame10.Name = "FldFrame10";
            FldFrame10.TabStop = false;
            // 
            // FldTextField6
            // 
            FldTextField6.Caption = "DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL";
            FldTextField6.ID = "DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL";
            FldTextField6.LabelWidthFactor = 0.5;
            resources.ApplyResources(FldTextField6, "FldTextField6");
            FldTextField6.Name = "FldTextField6";
            FldTextField6.NavigatorStream = 0;
            FldTextField6.ReadOnly = false;
            // 
            // FldFrame11
            // 
            FldFrame11.Controls.Add(FldTextField7);
            FldFrame11.Controls.Add(FldTextField8);
            resources.ApplyResources(FldFrame11, "FldFrame11");
            FldFrame11.Name = "FldFrame11";
            FldFrame11.TabStop = false;
            // 
            // FldTextField7
            // 
            resources.ApplyResources(FldTextField7, "FldTextField7");
            FldTextField7.Caption = "DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL";
            FldTextField7.ID = "DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL";
            FldTextField7.LabelWidthFactor = 0.5;
            FldTextField7.Name = "FldTextField7";
            FldTextField7.NavigatorStream = 0;
            FldTextField7.ReadOnly = false;
            // 
            // FldTextField8
            // 
            resources.ApplyResources(FldTextField8, "FldTextField8");
            FldTextField8.Caption = "DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL";
            FldTextField8.ID = "DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL";
            FldTextField8.LabelWidthFactor = 0.5;
            FldTextField8.Name = "FldTextField8";
            FldTextField8.NavigatorStream = 0;
            FldTextField8.ReadOnly = false;
            // 
            // FldFrame12
            // 
            FldFrame12.Controls.Add(FldTextField11);
            resources.ApplyResources(FldFrame12, "FldFrame12");
            FldFrame12.Name = "FldFrame12";
            FldFrame12.TabStop = false;
            // 
            // FldTextField11
            // 
            resources.ApplyResources(FldTextField11, "FldTextField11");
            FldTextField11.Caption = "DSDBM_CUSTOM_SET_ZONE_MENU_LABEL";
            FldTextField11.ID = "DSDBM_CUSTOM_SET_ZONE_MENU_LABEL";
            FldTextField11.LabelWidthFactor = 0.5;
            FldTextField11.Name = "FldTextField11";
            FldTextField11.NavigatorStream = 0;
            FldTextField11.ReadOnly = false;
            // 
            // FldFrame13
            // 
            FldFrame13.Controls.Add(FldTextField12);
            FldFrame13.Controls.Add(FldTextField13);
            FldFrame13.Controls.Add(FldTextField15);
            resources.ApplyResources(FldFrame13, "FldFrame13");
            FldFrame13.Name = "FldFrame13";
            FldFrame13.TabStop = false;
            // 
            // FldTextField12
            // 
            resources.ApplyResources(FldTextField12, "FldTextField12");
            FldTextField12.Caption = "DSDBM_CUSTOM_HOME_ZONE_TYPE_MENU_TITLE";
            FldTextField12.ID = "DSDBM_CUSTOM_HOME_ZONE_TYPE_MENU_TITLE";
            FldTextField12.LabelWidthFactor = 0.5;
            FldTextField12.Name = "FldTextField12";
            FldTextField12.NavigatorStream = 0;
            FldTextField12.ReadOnly = false;
            // 
            // FldTextField13
            // 
            resources.ApplyResources(FldTextField13, "FldTextField13");
            FldTextField13.Caption = "DSDBM_CUSTOM_ZONE_TYPE_MENU_TITLE";
            FldTextField13.ID = "DSDBM_CUSTOM_ZONE_TYPE_MENU_TITLE";
            FldTextField13.LabelWidthFactor = 0.5;
            FldTextField13.Name = "FldTextField13";
            FldTextField13.NavigatorStream = 0;
            FldTextField13.ReadOnly = false;
            // 
            // FldTextField15
            // 
            resources.ApplyResources(FldTextField15, "FldTextField15");
            FldTextField15.Caption = "DSDBM_CUSTOM_ZONES_MENU_TITLE";
            FldTextField15.ID = "DSDBM_CUSTOM_ZONES_MENU_TITLE";
            FldTextField15.LabelWidthFactor = 0.5;
            FldTextField15.Name = "FldTextField15";
            FldTextField15.NavigatorStream = 0;
            FldTextField15.ReadOnly = false;
            // 
            // FldFrame14
            // 
            FldFrame14.Controls.Add(FldTextField18);
            FldFrame14.Controls.Add(FldTextField19);
            FldFrame14.Controls.Add(FldTextField20);
            FldFrame14.Controls.Add(FldTextField21);
            resources.ApplyResources(FldFrame14, "FldFrame14");
            FldFrame14.Name = "FldFrame14";
            FldFrame14.TabStop = false;
            // 
            // FldTextField18
            // 
            resources.ApplyResources(FldTextField18, "FldTextField18");
            FldTextField18.Caption = "DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING";
            FldTextField18.ID = "DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING";
            FldTextField18.LabelWidthFactor = 0.5;
            FldTextField18.Name = "FldTextField18";
            FldTextField18.NavigatorStream = 0;
            FldTextField18.ReadOnly = false;
            // 
            // FldTextField19
            // 
            resources.ApplyResources(FldTextField19, "FldTextField19");
            FldTextField19.Caption = "DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING";
            FldTextField19.ID = "DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING";
            FldTextField19.LabelWidthFactor = 0.5;
            FldTextField19.Name = "FldTextField19";
            FldTextField19.NavigatorStream = 0;
            FldTextField19.ReadOnly = false;
            // 
            // FldTextField20
            // 
            resources.ApplyResources(FldTextField20, "FldTextField20");
            FldTextField20.Caption = "DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING";
            FldTextField20.ID = "DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING";
            FldTextField20.LabelWidthFactor = 0.5;
            FldTextField20.Name = "FldTextField20";
            FldTextField20.NavigatorStream = 0;
            FldTextField20.ReadOnly = false;
            // 
            // FldTextField21
            // 
            resources.ApplyResources(FldTextField21, "FldTextField21");
            FldTextField21.Caption = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL";
            FldTextField21.ID = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL";
            FldTextField21.LabelWidthFactor = 0.5;
            FldTextField21.Name = "FldTextField21";
            FldTextField21.NavigatorStream = 0;
            FldTextField21.ReadOnly = false;
            // 
            // DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT
            // 
            DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT.Caption = "DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT";
            DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT.ID = "DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT";
            DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT.LabelWidthFactor = 0.65;
            resources.ApplyResources(DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT, "DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT");
            DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT.Name = "DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT";
            DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT.NavigatorStream = 0;
            DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT.ReadOnly = false;
            // 
            // usrctlMPTUIPreferencesDmr
            // 
            Controls.Add(TabControl1);
            Name = "usrctlMPTUIPreferencesDmr";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(TabControl1, 0);
            TabControl1.ResumeLayout(false);
            TabPage1.ResumeLayout(false);
            fraAudio.ResumeLayout(false);
            FldFrame2.ResumeLayout(false);
            fraDisplay.ResumeLayout(false);
            fldFrame1.ResumeLayout(false);
            TabPage2.ResumeLayout(false);
            FldFrame8.ResumeLayout(false);
            FldFrame7.ResumeLayout(false);
            FldFrame5.ResumeLayout(false);
            FldFrame4.ResumeLayout(false);
            FldFrame3.ResumeLayout(false);
            TabPage3.ResumeLayout(false);
            FldFrame9.ResumeLayout(false);
            FldFrame10.ResumeLayout(false);
            FldFrame11.ResumeLayout(false);
            FldFrame12.ResumeLayout(false);
            FldFrame13.ResumeLayout(false);
            FldFrame14.ResumeLayout(false);
            ResumeLayout(false);
        }
    }
}
