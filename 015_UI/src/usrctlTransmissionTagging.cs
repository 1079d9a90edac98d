using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The transmission tagging page: its profiles (grid TransmissionTagging) and, for each kind
    /// of transmission, the tags that the profile adds.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlTransmissionTagging : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlTransmissionTagging()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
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

        private System.ComponentModel.IContainer components;
        private TabControl TabControl1;
        private TabPage TabPage0;
        private fldTextField DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL;
        private fldFrame fraProfile;
        private TabPage TabPage1;
        private fldCheckboxField DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG;
        private fldCheckboxField DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG;
        private fldCheckboxField DSDBM_TX_TAG_VOICE_AVL_TAG;
        private fldCheckboxField DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG;
        private fldCheckboxField DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG;
        private fldFrame fraVoice;
        private TabPage TabPage2;
        private fldCheckboxField DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG;
        private fldCheckboxField DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG;
        private fldCheckboxField DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG;
        private fldCheckboxField DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG;
        private fldCheckboxField DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG;
        private fldFrame fraStartupMessage;
        private TabPage TabPage3;
        private fldCheckboxField DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG;
        private fldCheckboxField DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG;
        private fldCheckboxField DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG;
        private fldCheckboxField DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG;
        private fldCheckboxField DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG;
        private fldFrame fraFixedTextMessage;
        private TabPage TabPage4;
        private fldCheckboxField DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG;
        private fldCheckboxField DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG;
        private fldCheckboxField DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG;
        private fldCheckboxField DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG;
        private fldCheckboxField DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG;
        private fldFrame fraExternalMessage;
        private TabPage TabPage5;
        private fldCheckboxField DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG;
        private fldCheckboxField DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG;
        private fldCheckboxField DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG;
        private fldCheckboxField DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG;
        private fldCheckboxField DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG;
        private fldFrame fraDataAcquisitionMessage;
        private TabPage TabPage6;
        private fldCheckboxField DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG;
        private fldCheckboxField DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG;
        private fldCheckboxField DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG;
        private fldCheckboxField DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG;
        private fldCheckboxField DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG;
        private fldFrame fraAvlMessage;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.TabControl1 = new TabControl();
            this.TabPage0 = new TabPage();
            this.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL = new fldTextField();
            this.fraProfile = new fldFrame();
            this.TabPage1 = new TabPage();
            this.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_VOICE_AVL_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG = new fldCheckboxField();
            this.fraVoice = new fldFrame();
            this.TabPage2 = new TabPage();
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG = new fldCheckboxField();
            this.fraStartupMessage = new fldFrame();
            this.TabPage3 = new TabPage();
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG = new fldCheckboxField();
            this.fraFixedTextMessage = new fldFrame();
            this.TabPage4 = new TabPage();
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG = new fldCheckboxField();
            this.fraExternalMessage = new fldFrame();
            this.TabPage5 = new TabPage();
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG = new fldCheckboxField();
            this.fraDataAcquisitionMessage = new fldFrame();
            this.TabPage6 = new TabPage();
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG = new fldCheckboxField();
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG = new fldCheckboxField();
            this.fraAvlMessage = new fldFrame();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.TabControl1.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fraProfile.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fraVoice.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.fraStartupMessage.SuspendLayout();
            this.TabPage3.SuspendLayout();
            this.fraFixedTextMessage.SuspendLayout();
            this.TabPage4.SuspendLayout();
            this.fraExternalMessage.SuspendLayout();
            this.TabPage5.SuspendLayout();
            this.fraDataAcquisitionMessage.SuspendLayout();
            this.TabPage6.SuspendLayout();
            this.fraAvlMessage.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL
            // 
            this.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL.Caption = "TX tag profile label virtual";
            this.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL.ID = "DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL";
            this.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL.Name = "DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL";
            this.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL.NavigatorStream = 1;
            this.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL.ReadOnly = false;
            this.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL.Size = new System.Drawing.Size(390, 24);
            // 
            // fraProfile
            // 
            this.fraProfile.Controls.Add(this.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL);
            this.fraProfile.Location = new System.Drawing.Point(6, 6);
            this.fraProfile.Name = "fraProfile";
            this.fraProfile.Size = new System.Drawing.Size(406, 48);
            this.fraProfile.TabStop = false;
            this.fraProfile.Text = "Profile";
            // 
            // DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG
            // 
            this.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG.Caption = "TX tag voice operating mode tag";
            this.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG.ID = "DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG.Name = "DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG
            // 
            this.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG.Caption = "TX tag voice diagnostics tag";
            this.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG.ID = "DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG.Name = "DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_VOICE_AVL_TAG
            // 
            this.DSDBM_TX_TAG_VOICE_AVL_TAG.Caption = "TX tag voice AVL tag";
            this.DSDBM_TX_TAG_VOICE_AVL_TAG.ID = "DSDBM_TX_TAG_VOICE_AVL_TAG";
            this.DSDBM_TX_TAG_VOICE_AVL_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_VOICE_AVL_TAG.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_TX_TAG_VOICE_AVL_TAG.Name = "DSDBM_TX_TAG_VOICE_AVL_TAG";
            this.DSDBM_TX_TAG_VOICE_AVL_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_VOICE_AVL_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG
            // 
            this.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG.Caption = "TX tag voice data acquisition tag";
            this.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG.ID = "DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG.Name = "DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG
            // 
            this.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG.Caption = "TX tag voice operational data tag";
            this.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG.ID = "DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG.Name = "DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // fraVoice
            // 
            this.fraVoice.Controls.Add(this.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG);
            this.fraVoice.Controls.Add(this.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG);
            this.fraVoice.Controls.Add(this.DSDBM_TX_TAG_VOICE_AVL_TAG);
            this.fraVoice.Controls.Add(this.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG);
            this.fraVoice.Controls.Add(this.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG);
            this.fraVoice.Location = new System.Drawing.Point(6, 6);
            this.fraVoice.Name = "fraVoice";
            this.fraVoice.Size = new System.Drawing.Size(406, 152);
            this.fraVoice.TabStop = false;
            this.fraVoice.Text = "Voice";
            // 
            // DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG
            // 
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG.Caption = "TX tag startup message operating mode tag";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG.ID = "DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG.Name = "DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG
            // 
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG.Caption = "TX tag startup message diagnostics tag";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG.ID = "DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG.Name = "DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG
            // 
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG.Caption = "TX tag startup message AVL tag";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG.ID = "DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG.Name = "DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG
            // 
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG.Caption = "TX tag startup message data acquisition tag";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG.ID = "DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG.Name = "DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG
            // 
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG.Caption = "TX tag startup message operational data tag";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG.ID = "DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG.Name = "DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // fraStartupMessage
            // 
            this.fraStartupMessage.Controls.Add(this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG);
            this.fraStartupMessage.Controls.Add(this.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG);
            this.fraStartupMessage.Controls.Add(this.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG);
            this.fraStartupMessage.Controls.Add(this.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG);
            this.fraStartupMessage.Controls.Add(this.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG);
            this.fraStartupMessage.Location = new System.Drawing.Point(6, 6);
            this.fraStartupMessage.Name = "fraStartupMessage";
            this.fraStartupMessage.Size = new System.Drawing.Size(406, 152);
            this.fraStartupMessage.TabStop = false;
            this.fraStartupMessage.Text = "Startup Message";
            // 
            // DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG
            // 
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG.Caption = "TX tag fixed text message operating mode tag";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG.ID = "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG.Name = "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG
            // 
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG.Caption = "TX tag fixed text message diagnostics tag";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG.ID = "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG.Name = "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG
            // 
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG.Caption = "TX tag fixed text message AVL tag";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG.ID = "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG.Name = "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG
            // 
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG.Caption = "TX tag fixed text message data acquisition tag";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG.ID = "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG.Name = "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG
            // 
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG.Caption = "TX tag fixed text message operational data tag";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG.ID = "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG.Name = "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // fraFixedTextMessage
            // 
            this.fraFixedTextMessage.Controls.Add(this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG);
            this.fraFixedTextMessage.Controls.Add(this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG);
            this.fraFixedTextMessage.Controls.Add(this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG);
            this.fraFixedTextMessage.Controls.Add(this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG);
            this.fraFixedTextMessage.Controls.Add(this.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG);
            this.fraFixedTextMessage.Location = new System.Drawing.Point(6, 6);
            this.fraFixedTextMessage.Name = "fraFixedTextMessage";
            this.fraFixedTextMessage.Size = new System.Drawing.Size(406, 152);
            this.fraFixedTextMessage.TabStop = false;
            this.fraFixedTextMessage.Text = "Fixed Text Message";
            // 
            // DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG
            // 
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG.Caption = "TX tag external message operating mode tag";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG.ID = "DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG.Name = "DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG
            // 
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG.Caption = "TX tag external message diagnostics tag";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG.ID = "DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG.Name = "DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG
            // 
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG.Caption = "TX tag external message AVL tag";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG.ID = "DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG.Name = "DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG
            // 
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG.Caption = "TX tag external message data acquisition tag";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG.ID = "DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG.Name = "DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG
            // 
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG.Caption = "TX tag external message operational data tag";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG.ID = "DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG.Name = "DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // fraExternalMessage
            // 
            this.fraExternalMessage.Controls.Add(this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG);
            this.fraExternalMessage.Controls.Add(this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG);
            this.fraExternalMessage.Controls.Add(this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG);
            this.fraExternalMessage.Controls.Add(this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG);
            this.fraExternalMessage.Controls.Add(this.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG);
            this.fraExternalMessage.Location = new System.Drawing.Point(6, 6);
            this.fraExternalMessage.Name = "fraExternalMessage";
            this.fraExternalMessage.Size = new System.Drawing.Size(406, 152);
            this.fraExternalMessage.TabStop = false;
            this.fraExternalMessage.Text = "External Message";
            // 
            // DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG
            // 
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG.Caption = "TX tag data acquisition message operating mode tag";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG.ID = "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG.Name = "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG
            // 
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG.Caption = "TX tag data acquisition message diagnostics tag";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG.ID = "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG.Name = "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG
            // 
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG.Caption = "TX tag data acquisition message AVL tag";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG.ID = "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG.Name = "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG
            // 
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG.Caption = "TX tag data acquisition message data acquisition tag";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG.ID = "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG.Name = "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG
            // 
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG.Caption = "TX tag data acquisition message operational data tag";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG.ID = "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG.Name = "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // fraDataAcquisitionMessage
            // 
            this.fraDataAcquisitionMessage.Controls.Add(this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG);
            this.fraDataAcquisitionMessage.Controls.Add(this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG);
            this.fraDataAcquisitionMessage.Controls.Add(this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG);
            this.fraDataAcquisitionMessage.Controls.Add(this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG);
            this.fraDataAcquisitionMessage.Controls.Add(this.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG);
            this.fraDataAcquisitionMessage.Location = new System.Drawing.Point(6, 6);
            this.fraDataAcquisitionMessage.Name = "fraDataAcquisitionMessage";
            this.fraDataAcquisitionMessage.Size = new System.Drawing.Size(406, 152);
            this.fraDataAcquisitionMessage.TabStop = false;
            this.fraDataAcquisitionMessage.Text = "Data Acquisition Message";
            // 
            // DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG
            // 
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG.Caption = "TX tag AVL message operating mode tag";
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG.ID = "DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG.Name = "DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG";
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG
            // 
            this.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG.Caption = "TX tag AVL message diagnostics tag";
            this.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG.ID = "DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG.Name = "DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG";
            this.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG
            // 
            this.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG.Caption = "TX tag AVL message AVL tag";
            this.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG.ID = "DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG";
            this.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG.Name = "DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG";
            this.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG
            // 
            this.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG.Caption = "TX tag AVL message data acquisition tag";
            this.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG.ID = "DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG.Name = "DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG";
            this.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG
            // 
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG.Caption = "TX tag AVL message operational data tag";
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG.ID = "DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG.LabelWidthFactor = 0.6;
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG.Name = "DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG";
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG.NavigatorStream = 1;
            this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG.Size = new System.Drawing.Size(390, 24);
            // 
            // fraAvlMessage
            // 
            this.fraAvlMessage.Controls.Add(this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG);
            this.fraAvlMessage.Controls.Add(this.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG);
            this.fraAvlMessage.Controls.Add(this.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG);
            this.fraAvlMessage.Controls.Add(this.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG);
            this.fraAvlMessage.Controls.Add(this.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG);
            this.fraAvlMessage.Location = new System.Drawing.Point(6, 6);
            this.fraAvlMessage.Name = "fraAvlMessage";
            this.fraAvlMessage.Size = new System.Drawing.Size(406, 152);
            this.fraAvlMessage.TabStop = false;
            this.fraAvlMessage.Text = "Avl Message";
            // 
            // TabPage0
            // 
            this.TabPage0.Controls.Add(this.fraProfile);
            this.TabPage0.Location = new System.Drawing.Point(4, 22);
            this.TabPage0.Name = "TabPage0";
            this.TabPage0.Size = new System.Drawing.Size(832, 192);
            this.TabPage0.Text = "Profile";
            // 
            // TabPage1
            // 
            this.TabPage1.Controls.Add(this.fraVoice);
            this.TabPage1.Location = new System.Drawing.Point(4, 22);
            this.TabPage1.Name = "TabPage1";
            this.TabPage1.Size = new System.Drawing.Size(832, 192);
            this.TabPage1.Text = "Voice";
            // 
            // TabPage2
            // 
            this.TabPage2.Controls.Add(this.fraStartupMessage);
            this.TabPage2.Location = new System.Drawing.Point(4, 22);
            this.TabPage2.Name = "TabPage2";
            this.TabPage2.Size = new System.Drawing.Size(832, 192);
            this.TabPage2.Text = "Startup Message";
            // 
            // TabPage3
            // 
            this.TabPage3.Controls.Add(this.fraFixedTextMessage);
            this.TabPage3.Location = new System.Drawing.Point(4, 22);
            this.TabPage3.Name = "TabPage3";
            this.TabPage3.Size = new System.Drawing.Size(832, 192);
            this.TabPage3.Text = "Fixed Text Message";
            // 
            // TabPage4
            // 
            this.TabPage4.Controls.Add(this.fraExternalMessage);
            this.TabPage4.Location = new System.Drawing.Point(4, 22);
            this.TabPage4.Name = "TabPage4";
            this.TabPage4.Size = new System.Drawing.Size(832, 192);
            this.TabPage4.Text = "External Message";
            // 
            // TabPage5
            // 
            this.TabPage5.Controls.Add(this.fraDataAcquisitionMessage);
            this.TabPage5.Location = new System.Drawing.Point(4, 22);
            this.TabPage5.Name = "TabPage5";
            this.TabPage5.Size = new System.Drawing.Size(832, 192);
            this.TabPage5.Text = "Data Acquisition Message";
            // 
            // TabPage6
            // 
            this.TabPage6.Controls.Add(this.fraAvlMessage);
            this.TabPage6.Location = new System.Drawing.Point(4, 22);
            this.TabPage6.Name = "TabPage6";
            this.TabPage6.Size = new System.Drawing.Size(832, 192);
            this.TabPage6.Text = "Avl Message";
            // 
            // TabControl1
            // 
            this.TabControl1.Controls.Add(this.TabPage0);
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Controls.Add(this.TabPage3);
            this.TabControl1.Controls.Add(this.TabPage4);
            this.TabControl1.Controls.Add(this.TabPage5);
            this.TabControl1.Controls.Add(this.TabPage6);
            this.TabControl1.Location = new System.Drawing.Point(8, 76);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            this.TabControl1.Size = new System.Drawing.Size(840, 222);
            // 
            // fldPageNavigator1
            // 
            this.fldPageNavigator1.ButtonAdd = true;
            this.fldPageNavigator1.ButtonDelete = true;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = "TransmissionTagging";
            this.fldPageNavigator1.GuideUIID = "DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL";
            this.fldPageNavigator1.Location = new System.Drawing.Point(8, 6);
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_TX_TAG_PROFILE_RECORD";
            this.fldPageNavigator1.Size = new System.Drawing.Size(840, 64);
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlTransmissionTagging
            // 
            this.Controls.Add(this.TabControl1);
            this.Controls.Add(this.fldPageNavigator1);
            this.AutoScroll = true;
            this.Name = "usrctlTransmissionTagging";
            this.Size = new System.Drawing.Size(848, 308);
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraAvlMessage.ResumeLayout(false);
            this.TabPage6.ResumeLayout(false);
            this.fraDataAcquisitionMessage.ResumeLayout(false);
            this.TabPage5.ResumeLayout(false);
            this.fraExternalMessage.ResumeLayout(false);
            this.TabPage4.ResumeLayout(false);
            this.fraFixedTextMessage.ResumeLayout(false);
            this.TabPage3.ResumeLayout(false);
            this.fraStartupMessage.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.fraVoice.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fraProfile.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.TabControl1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
