namespace UI {
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlDmrFleetParameters : XPAUserControlBase
    {
        private System.ComponentModel.IContainer components;

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlDmrFleetParameters()
        {
            InitializeComponent();
        }

        // UserControl overrides dispose to clean up the component list.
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

        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDmrFleetParameters));
            this.fraSettings = new UI.fldFrame();
            this.TableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.DSDBM_MPT_ECR_CALL_STRING = new UI.fldTextField();
            this.DSDBM_MPT_PTT_PRESET_CALL_STRING = new UI.fldTextField();
            this.DSDBM_MPT_ECR_CALL_CLEAR = new UI.fldCheckboxField();
            this.fraFeatures = new UI.fldFrame();
            this.DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS = new UI.fldTextField();
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT = new UI.fldCheckboxField();
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP = new UI.fldCheckboxField();
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION = new UI.fldCheckboxField();
            this.DSDBM_MPT_CALL_TIMER_COUNTUP = new UI.fldCheckboxField();
            this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP = new UI.fldCheckboxField();
            this.DSDBM_MPT_DYNAMIC_REGROUP = new UI.fldComboField();
            this.DSDBM_MPT_BASIC_REGROUP = new UI.fldComboField();
            this.fraEmergencyandDespatch = new UI.fldFrame();
            this.DSDBM_MPT_PRIME_DESPATCHER_NUMBER = new UI.fldTextField();
            this.fraParameters = new UI.fldFrame();
            this.DSDBM_MPT_DATA_CALL_TIME_LIMIT = new UI.fldTextField();
            this.fldFrame1 = new UI.fldFrame();
            this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS = new UI.fldCheckboxField();
            this.DSDBM_MPT_SOS_NUM_RETRIES = new UI.fldTextField();
            this.DSDBM_MPT_SOS_CALL_TIME_LIMIT = new UI.fldTextField();
            this.DSDBM_MPT_SOS_RX_TIME = new UI.fldTextField();
            this.DSDBM_MPT_SOS_TX_TIME = new UI.fldTextField();
            this.DSDBM_MPT_SOS_MUTE = new UI.fldCheckboxField();
            this.fraEmergency = new UI.fldFrame();
            this.DSDBM_EMERGENCY_WORKGROUP_NAME = new UI.fldIdTrackerFieldLegacy();
            this.DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP = new UI.fldCheckboxField();
            this.DSDBM_DMR_EMERGENCY_CALL_OVERRIDE = new UI.fldCheckboxField();
            this.FldTextField1 = new UI.fldTextField();
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT = new UI.fldTextField();
            this.DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000 = new UI.fldTextField();
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001 = new UI.fldTextField();
            this.fraEmergencyCallTimeLimit = new UI.fldFrame();
            this.DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT = new UI.fldTextField();
            this.TabControl1 = new System.Windows.Forms.TabControl();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.fraDefaultCallTimeLimit = new UI.fldFrame();
            this.DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT = new UI.fldTextField();
            this.DSDBM_MPT_IGNORE_TSCLIM = new UI.fldCheckboxField();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this._frameDialSequence = new UI.fldFrame();
            this.DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE = new UI.fldTextField();
            this.fldPageNavigator1 = new UI.fldPageNavigator();
            this._pppFrame = new UI.fldFrame();
            this.DSDBM_PPP_ALARM_DIAL_STRING = new UI.fldTextField();
            this.fraSettings.SuspendLayout();
            this.TableLayoutPanel2.SuspendLayout();
            this.fraFeatures.SuspendLayout();
            this.fraEmergencyandDespatch.SuspendLayout();
            this.fraParameters.SuspendLayout();
            this.fldFrame1.SuspendLayout();
            this.fraEmergency.SuspendLayout();
            this.fraEmergencyCallTimeLimit.SuspendLayout();
            this.TabControl1.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fraDefaultCallTimeLimit.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this._frameDialSequence.SuspendLayout();
            this._pppFrame.SuspendLayout();
            this.SuspendLayout();
            // 
            // fraSettings
            // 
            this.fraSettings.Controls.Add(this.TableLayoutPanel2);
            resources.ApplyResources(this.fraSettings, "fraSettings");
            this.fraSettings.Name = "fraSettings";
            this.fraSettings.TabStop = false;
            // 
            // TableLayoutPanel2
            // 
            resources.ApplyResources(this.TableLayoutPanel2, "TableLayoutPanel2");
            this.TableLayoutPanel2.Controls.Add(this.DSDBM_MPT_ECR_CALL_STRING, 0, 0);
            this.TableLayoutPanel2.Controls.Add(this.DSDBM_MPT_PTT_PRESET_CALL_STRING, 2, 0);
            this.TableLayoutPanel2.Controls.Add(this.DSDBM_MPT_ECR_CALL_CLEAR, 1, 0);
            this.TableLayoutPanel2.Name = "TableLayoutPanel2";
            // 
            // DSDBM_MPT_ECR_CALL_STRING
            // 
            this.DSDBM_MPT_ECR_CALL_STRING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_ECR_CALL_STRING.Caption = "DSDBM_MPT_ECR_CALL_STRING";
            resources.ApplyResources(this.DSDBM_MPT_ECR_CALL_STRING, "DSDBM_MPT_ECR_CALL_STRING");
            this.DSDBM_MPT_ECR_CALL_STRING.ID = "DSDBM_MPT_ECR_CALL_STRING";
            this.DSDBM_MPT_ECR_CALL_STRING.LabelWidthFactor = 0.5D;
            this.DSDBM_MPT_ECR_CALL_STRING.Name = "DSDBM_MPT_ECR_CALL_STRING";
            this.DSDBM_MPT_ECR_CALL_STRING.NavigatorStream = 1;
            this.DSDBM_MPT_ECR_CALL_STRING.ReadOnly = false;
            // 
            // DSDBM_MPT_PTT_PRESET_CALL_STRING
            // 
            this.DSDBM_MPT_PTT_PRESET_CALL_STRING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_PTT_PRESET_CALL_STRING.Caption = "DSDBM_MPT_PTT_PRESET_CALL_STRING";
            resources.ApplyResources(this.DSDBM_MPT_PTT_PRESET_CALL_STRING, "DSDBM_MPT_PTT_PRESET_CALL_STRING");
            this.DSDBM_MPT_PTT_PRESET_CALL_STRING.ID = "DSDBM_MPT_PTT_PRESET_CALL_STRING";
            this.DSDBM_MPT_PTT_PRESET_CALL_STRING.LabelWidthFactor = 0.5D;
            this.DSDBM_MPT_PTT_PRESET_CALL_STRING.Name = "DSDBM_MPT_PTT_PRESET_CALL_STRING";
            this.DSDBM_MPT_PTT_PRESET_CALL_STRING.NavigatorStream = 1;
            this.DSDBM_MPT_PTT_PRESET_CALL_STRING.ReadOnly = false;
            // 
            // DSDBM_MPT_ECR_CALL_CLEAR
            // 
            this.DSDBM_MPT_ECR_CALL_CLEAR.AllowDrop = true;
            this.DSDBM_MPT_ECR_CALL_CLEAR.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_ECR_CALL_CLEAR.Caption = "DSDBM_MPT_ECR_CALL_CLEAR";
            resources.ApplyResources(this.DSDBM_MPT_ECR_CALL_CLEAR, "DSDBM_MPT_ECR_CALL_CLEAR");
            this.DSDBM_MPT_ECR_CALL_CLEAR.ID = "DSDBM_MPT_ECR_CALL_CLEAR";
            this.DSDBM_MPT_ECR_CALL_CLEAR.LabelWidthFactor = 0.75D;
            this.DSDBM_MPT_ECR_CALL_CLEAR.Name = "DSDBM_MPT_ECR_CALL_CLEAR";
            this.DSDBM_MPT_ECR_CALL_CLEAR.NavigatorStream = 1;
            this.DSDBM_MPT_ECR_CALL_CLEAR.Value = 0;
            // 
            // fraFeatures
            // 
            this.fraFeatures.Controls.Add(this.DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS);
            this.fraFeatures.Controls.Add(this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT);
            this.fraFeatures.Controls.Add(this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP);
            this.fraFeatures.Controls.Add(this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION);
            this.fraFeatures.Controls.Add(this.DSDBM_MPT_CALL_TIMER_COUNTUP);
            this.fraFeatures.Controls.Add(this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP);
            this.fraFeatures.Controls.Add(this.DSDBM_MPT_DYNAMIC_REGROUP);
            this.fraFeatures.Controls.Add(this.DSDBM_MPT_BASIC_REGROUP);
            resources.ApplyResources(this.fraFeatures, "fraFeatures");
            this.fraFeatures.Name = "fraFeatures";
            this.fraFeatures.TabStop = false;
            // 
            // DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS
            // 
            this.DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS.Caption = "DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS";
            resources.ApplyResources(this.DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS, "DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS");
            this.DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS.ID = "DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS";
            this.DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS.LabelWidthFactor = 0.68D;
            this.DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS.Name = "DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS";
            this.DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS.NavigatorStream = 1;
            this.DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS.ReadOnly = false;
            // 
            // DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT
            // 
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT.AllowDrop = true;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT.Caption = "DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT";
            resources.ApplyResources(this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT, "DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT");
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT.ID = "DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT";
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT.LabelWidthFactor = 0.68D;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT.Name = "DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT";
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT.NavigatorStream = 1;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT.Value = 0;
            // 
            // DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP
            // 
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP.AllowDrop = true;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP.Caption = "DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP";
            resources.ApplyResources(this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP, "DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP");
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP.ID = "DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP";
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP.LabelWidthFactor = 0.68D;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP.Name = "DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP";
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP.NavigatorStream = 1;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP.Value = 0;
            // 
            // DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION
            // 
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION.AllowDrop = true;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION.Caption = "DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION";
            resources.ApplyResources(this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION, "DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION");
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION.ID = "DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION";
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION.LabelWidthFactor = 0.68D;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION.Name = "DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION";
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION.NavigatorStream = 1;
            this.DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION.Value = 0;
            // 
            // DSDBM_MPT_CALL_TIMER_COUNTUP
            // 
            this.DSDBM_MPT_CALL_TIMER_COUNTUP.AllowDrop = true;
            this.DSDBM_MPT_CALL_TIMER_COUNTUP.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_CALL_TIMER_COUNTUP.Caption = "DSDBM_MPT_CALL_TIMER_COUNTUP";
            resources.ApplyResources(this.DSDBM_MPT_CALL_TIMER_COUNTUP, "DSDBM_MPT_CALL_TIMER_COUNTUP");
            this.DSDBM_MPT_CALL_TIMER_COUNTUP.ID = "DSDBM_MPT_CALL_TIMER_COUNTUP";
            this.DSDBM_MPT_CALL_TIMER_COUNTUP.LabelWidthFactor = 0.68D;
            this.DSDBM_MPT_CALL_TIMER_COUNTUP.Name = "DSDBM_MPT_CALL_TIMER_COUNTUP";
            this.DSDBM_MPT_CALL_TIMER_COUNTUP.NavigatorStream = 1;
            this.DSDBM_MPT_CALL_TIMER_COUNTUP.Value = 0;
            // 
            // DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP
            // 
            this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP.AllowDrop = true;
            this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP.Caption = "DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP";
            resources.ApplyResources(this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP, "DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP");
            this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP.ID = "DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP";
            this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP.LabelWidthFactor = 0.68D;
            this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP.Name = "DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP";
            this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP.NavigatorStream = 1;
            this.DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP.Value = 0;
            // 
            // DSDBM_MPT_DYNAMIC_REGROUP
            // 
            this.DSDBM_MPT_DYNAMIC_REGROUP.AllowDrop = true;
            this.DSDBM_MPT_DYNAMIC_REGROUP.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DYNAMIC_REGROUP.Caption = "DSDBM_MPT_DYNAMIC_REGROUP";
            resources.ApplyResources(this.DSDBM_MPT_DYNAMIC_REGROUP, "DSDBM_MPT_DYNAMIC_REGROUP");
            this.DSDBM_MPT_DYNAMIC_REGROUP.ID = "DSDBM_MPT_DYNAMIC_REGROUP";
            this.DSDBM_MPT_DYNAMIC_REGROUP.LabelWidthFactor = 0.68D;
            this.DSDBM_MPT_DYNAMIC_REGROUP.Name = "DSDBM_MPT_DYNAMIC_REGROUP";
            this.DSDBM_MPT_DYNAMIC_REGROUP.NavigatorStream = 1;
            // 
            // DSDBM_MPT_BASIC_REGROUP
            // 
            this.DSDBM_MPT_BASIC_REGROUP.AllowDrop = true;
            this.DSDBM_MPT_BASIC_REGROUP.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_BASIC_REGROUP.Caption = "DSDBM_MPT_BASIC_REGROUP";
            resources.ApplyResources(this.DSDBM_MPT_BASIC_REGROUP, "DSDBM_MPT_BASIC_REGROUP");
            this.DSDBM_MPT_BASIC_REGROUP.ID = "DSDBM_MPT_BASIC_REGROUP";
            this.DSDBM_MPT_BASIC_REGROUP.LabelWidthFactor = 0.68D;
            this.DSDBM_MPT_BASIC_REGROUP.Name = "DSDBM_MPT_BASIC_REGROUP";
            this.DSDBM_MPT_BASIC_REGROUP.NavigatorStream = 1;
            // 
            // fraEmergencyandDespatch
            // 
            this.fraEmergencyandDespatch.Controls.Add(this.DSDBM_MPT_PRIME_DESPATCHER_NUMBER);
            resources.ApplyResources(this.fraEmergencyandDespatch, "fraEmergencyandDespatch");
            this.fraEmergencyandDespatch.Name = "fraEmergencyandDespatch";
            this.fraEmergencyandDespatch.TabStop = false;
            // 
            // DSDBM_MPT_PRIME_DESPATCHER_NUMBER
            // 
            this.DSDBM_MPT_PRIME_DESPATCHER_NUMBER.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_PRIME_DESPATCHER_NUMBER.Caption = "DSDBM_MPT_PRIME_DESPATCHER_NUMBER";
            resources.ApplyResources(this.DSDBM_MPT_PRIME_DESPATCHER_NUMBER, "DSDBM_MPT_PRIME_DESPATCHER_NUMBER");
            this.DSDBM_MPT_PRIME_DESPATCHER_NUMBER.ID = "DSDBM_MPT_PRIME_DESPATCHER_NUMBER";
            this.DSDBM_MPT_PRIME_DESPATCHER_NUMBER.LabelWidthFactor = 0.68D;
            this.DSDBM_MPT_PRIME_DESPATCHER_NUMBER.Name = "DSDBM_MPT_PRIME_DESPATCHER_NUMBER";
            this.DSDBM_MPT_PRIME_DESPATCHER_NUMBER.NavigatorStream = 1;
            this.DSDBM_MPT_PRIME_DESPATCHER_NUMBER.ReadOnly = false;
            // 
            // fraParameters
            // 
            this.fraParameters.Controls.Add(this.DSDBM_MPT_DATA_CALL_TIME_LIMIT);
            resources.ApplyResources(this.fraParameters, "fraParameters");
            this.fraParameters.Name = "fraParameters";
            this.fraParameters.TabStop = false;
            // 
            // DSDBM_MPT_DATA_CALL_TIME_LIMIT
            // 
            this.DSDBM_MPT_DATA_CALL_TIME_LIMIT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DATA_CALL_TIME_LIMIT.Caption = "DSDBM_MPT_DATA_CALL_TIME_LIMIT";
            resources.ApplyResources(this.DSDBM_MPT_DATA_CALL_TIME_LIMIT, "DSDBM_MPT_DATA_CALL_TIME_LIMIT");
            this.DSDBM_MPT_DATA_CALL_TIME_LIMIT.ID = "DSDBM_MPT_DATA_CALL_TIME_LIMIT";
            this.DSDBM_MPT_DATA_CALL_TIME_LIMIT.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_DATA_CALL_TIME_LIMIT.Name = "DSDBM_MPT_DATA_CALL_TIME_LIMIT";
            this.DSDBM_MPT_DATA_CALL_TIME_LIMIT.NavigatorStream = 1;
            this.DSDBM_MPT_DATA_CALL_TIME_LIMIT.ReadOnly = false;
            // 
            // fldFrame1
            // 
            this.fldFrame1.Controls.Add(this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS);
            this.fldFrame1.Controls.Add(this.DSDBM_MPT_SOS_NUM_RETRIES);
            this.fldFrame1.Controls.Add(this.DSDBM_MPT_SOS_CALL_TIME_LIMIT);
            this.fldFrame1.Controls.Add(this.DSDBM_MPT_SOS_RX_TIME);
            this.fldFrame1.Controls.Add(this.DSDBM_MPT_SOS_TX_TIME);
            this.fldFrame1.Controls.Add(this.DSDBM_MPT_SOS_MUTE);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            // 
            // DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS
            // 
            this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS.AllowDrop = true;
            this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS.Caption = "DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS";
            resources.ApplyResources(this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS, "DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS");
            this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS.ID = "DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS";
            this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS.Name = "DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS";
            this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS.NavigatorStream = 1;
            this.DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS.Value = 0;
            // 
            // DSDBM_MPT_SOS_NUM_RETRIES
            // 
            this.DSDBM_MPT_SOS_NUM_RETRIES.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_SOS_NUM_RETRIES.Caption = "DSDBM_MPT_SOS_NUM_RETRIES";
            resources.ApplyResources(this.DSDBM_MPT_SOS_NUM_RETRIES, "DSDBM_MPT_SOS_NUM_RETRIES");
            this.DSDBM_MPT_SOS_NUM_RETRIES.ID = "DSDBM_MPT_SOS_NUM_RETRIES";
            this.DSDBM_MPT_SOS_NUM_RETRIES.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_SOS_NUM_RETRIES.Name = "DSDBM_MPT_SOS_NUM_RETRIES";
            this.DSDBM_MPT_SOS_NUM_RETRIES.NavigatorStream = 1;
            this.DSDBM_MPT_SOS_NUM_RETRIES.ReadOnly = false;
            // 
            // DSDBM_MPT_SOS_CALL_TIME_LIMIT
            // 
            this.DSDBM_MPT_SOS_CALL_TIME_LIMIT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_SOS_CALL_TIME_LIMIT.Caption = "DSDBM_MPT_SOS_CALL_TIME_LIMIT";
            resources.ApplyResources(this.DSDBM_MPT_SOS_CALL_TIME_LIMIT, "DSDBM_MPT_SOS_CALL_TIME_LIMIT");
            this.DSDBM_MPT_SOS_CALL_TIME_LIMIT.ID = "DSDBM_MPT_SOS_CALL_TIME_LIMIT";
            this.DSDBM_MPT_SOS_CALL_TIME_LIMIT.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_SOS_CALL_TIME_LIMIT.Name = "DSDBM_MPT_SOS_CALL_TIME_LIMIT";
            this.DSDBM_MPT_SOS_CALL_TIME_LIMIT.NavigatorStream = 1;
            this.DSDBM_MPT_SOS_CALL_TIME_LIMIT.ReadOnly = false;
            // 
            // DSDBM_MPT_SOS_RX_TIME
            // 
            this.DSDBM_MPT_SOS_RX_TIME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_SOS_RX_TIME.Caption = "DSDBM_MPT_SOS_RX_TIME";
            resources.ApplyResources(this.DSDBM_MPT_SOS_RX_TIME, "DSDBM_MPT_SOS_RX_TIME");
            this.DSDBM_MPT_SOS_RX_TIME.ID = "DSDBM_MPT_SOS_RX_TIME";
            this.DSDBM_MPT_SOS_RX_TIME.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_SOS_RX_TIME.Name = "DSDBM_MPT_SOS_RX_TIME";
            this.DSDBM_MPT_SOS_RX_TIME.NavigatorStream = 1;
            this.DSDBM_MPT_SOS_RX_TIME.ReadOnly = false;
            // 
            // DSDBM_MPT_SOS_TX_TIME
            // 
            this.DSDBM_MPT_SOS_TX_TIME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_SOS_TX_TIME.Caption = "DSDBM_MPT_SOS_TX_TIME";
            resources.ApplyResources(this.DSDBM_MPT_SOS_TX_TIME, "DSDBM_MPT_SOS_TX_TIME");
            this.DSDBM_MPT_SOS_TX_TIME.ID = "DSDBM_MPT_SOS_TX_TIME";
            this.DSDBM_MPT_SOS_TX_TIME.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_SOS_TX_TIME.Name = "DSDBM_MPT_SOS_TX_TIME";
            this.DSDBM_MPT_SOS_TX_TIME.NavigatorStream = 1;
            this.DSDBM_MPT_SOS_TX_TIME.ReadOnly = false;
            // 
            // DSDBM_MPT_SOS_MUTE
            // 
            this.DSDBM_MPT_SOS_MUTE.AllowDrop = true;
            this.DSDBM_MPT_SOS_MUTE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_SOS_MUTE.Caption = "DSDBM_MPT_SOS_MUTE";
            resources.ApplyResources(this.DSDBM_MPT_SOS_MUTE, "DSDBM_MPT_SOS_MUTE");
            this.DSDBM_MPT_SOS_MUTE.ID = "DSDBM_MPT_SOS_MUTE";
            this.DSDBM_MPT_SOS_MUTE.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_SOS_MUTE.Name = "DSDBM_MPT_SOS_MUTE";
            this.DSDBM_MPT_SOS_MUTE.NavigatorStream = 1;
            this.DSDBM_MPT_SOS_MUTE.Value = 0;
            // 
            // fraEmergency
            // 
            this.fraEmergency.Controls.Add(this.DSDBM_EMERGENCY_WORKGROUP_NAME);
            this.fraEmergency.Controls.Add(this.DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP);
            this.fraEmergency.Controls.Add(this.DSDBM_DMR_EMERGENCY_CALL_OVERRIDE);
            this.fraEmergency.Controls.Add(this.FldTextField1);
            this.fraEmergency.Controls.Add(this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT);
            this.fraEmergency.Controls.Add(this.DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000);
            this.fraEmergency.Controls.Add(this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001);
            resources.ApplyResources(this.fraEmergency, "fraEmergency");
            this.fraEmergency.Name = "fraEmergency";
            this.fraEmergency.TabStop = false;
            // 
            // DSDBM_EMERGENCY_WORKGROUP_NAME
            // 
            this.DSDBM_EMERGENCY_WORKGROUP_NAME.Caption = "DSDBM_EMERGENCY_WORKGROUP_NAME";
            this.DSDBM_EMERGENCY_WORKGROUP_NAME.Cursor = System.Windows.Forms.Cursors.Default;
            this.DSDBM_EMERGENCY_WORKGROUP_NAME.ID = "DSDBM_EMERGENCY_WORKGROUP_NAME";
            this.DSDBM_EMERGENCY_WORKGROUP_NAME.LabelWidthFactor = 0.5D;
            resources.ApplyResources(this.DSDBM_EMERGENCY_WORKGROUP_NAME, "DSDBM_EMERGENCY_WORKGROUP_NAME");
            this.DSDBM_EMERGENCY_WORKGROUP_NAME.Name = "DSDBM_EMERGENCY_WORKGROUP_NAME";
            this.DSDBM_EMERGENCY_WORKGROUP_NAME.NavigatorStream = 1;
            // 
            // DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP
            // 
            this.DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP.Caption = "DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP";
            this.DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP.ID = "DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP";
            this.DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP.LabelWidthFactor = 0.7D;
            resources.ApplyResources(this.DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP, "DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP");
            this.DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP.Name = "DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP";
            this.DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP.NavigatorStream = 1;
            this.DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP.Value = 0;
            // 
            // DSDBM_DMR_EMERGENCY_CALL_OVERRIDE
            // 
            this.DSDBM_DMR_EMERGENCY_CALL_OVERRIDE.Caption = "DSDBM_DMR_EMERGENCY_CALL_OVERRIDE";
            this.DSDBM_DMR_EMERGENCY_CALL_OVERRIDE.ID = "DSDBM_DMR_EMERGENCY_CALL_OVERRIDE";
            this.DSDBM_DMR_EMERGENCY_CALL_OVERRIDE.LabelWidthFactor = 0.92D;
            resources.ApplyResources(this.DSDBM_DMR_EMERGENCY_CALL_OVERRIDE, "DSDBM_DMR_EMERGENCY_CALL_OVERRIDE");
            this.DSDBM_DMR_EMERGENCY_CALL_OVERRIDE.Name = "DSDBM_DMR_EMERGENCY_CALL_OVERRIDE";
            this.DSDBM_DMR_EMERGENCY_CALL_OVERRIDE.NavigatorStream = 1;
            this.DSDBM_DMR_EMERGENCY_CALL_OVERRIDE.Value = 0;
            // 
            // FldTextField1
            // 
            this.FldTextField1.Caption = "DSDBM_MPT_MANDOWN_DIAL_STRING";
            this.FldTextField1.ID = "DSDBM_MPT_MANDOWN_DIAL_STRING";
            this.FldTextField1.LabelWidthFactor = 0.54D;
            resources.ApplyResources(this.FldTextField1, "FldTextField1");
            this.FldTextField1.Name = "FldTextField1";
            this.FldTextField1.NavigatorStream = 1;
            this.FldTextField1.ReadOnly = false;
            // 
            // DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT
            // 
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT.Caption = "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT";
            resources.ApplyResources(this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT, "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT");
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT.ID = "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT";
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT.Name = "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT";
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT.NavigatorStream = 1;
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT.ReadOnly = false;
            // 
            // DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000
            // 
            this.DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000.Caption = "DSDBM_MPT_PRIME_EMERGENCY_PREFIX";
            resources.ApplyResources(this.DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000, "DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000");
            this.DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000.ID = "DSDBM_MPT_PRIME_EMERGENCY_PREFIX";
            this.DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000.Name = "DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000";
            this.DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000.NavigatorStream = 1;
            this.DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000.ReadOnly = false;
            // 
            // DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001
            // 
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001.Caption = "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM";
            resources.ApplyResources(this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001, "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001");
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001.ID = "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM";
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001.Name = "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001";
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001.NavigatorStream = 1;
            this.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001.ReadOnly = false;
            // 
            // fraEmergencyCallTimeLimit
            // 
            this.fraEmergencyCallTimeLimit.Controls.Add(this.DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT);
            resources.ApplyResources(this.fraEmergencyCallTimeLimit, "fraEmergencyCallTimeLimit");
            this.fraEmergencyCallTimeLimit.Name = "fraEmergencyCallTimeLimit";
            this.fraEmergencyCallTimeLimit.TabStop = false;
            // 
            // DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT
            // 
            this.DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT.Caption = "DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT";
            resources.ApplyResources(this.DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT, "DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT");
            this.DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT.ID = "DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT";
            this.DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT.Name = "DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT";
            this.DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT.NavigatorStream = 1;
            this.DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT.ReadOnly = false;
            // 
            // TabControl1
            // 
            resources.ApplyResources(this.TabControl1, "TabControl1");
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            // 
            // TabPage1
            // 
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this._pppFrame);
            this.TabPage1.Controls.Add(this.fraFeatures);
            this.TabPage1.Controls.Add(this.fraParameters);
            this.TabPage1.Controls.Add(this.fraEmergencyandDespatch);
            this.TabPage1.Controls.Add(this.fraDefaultCallTimeLimit);
            this.TabPage1.Controls.Add(this.fraSettings);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            // 
            // fraDefaultCallTimeLimit
            // 
            this.fraDefaultCallTimeLimit.Controls.Add(this.DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT);
            this.fraDefaultCallTimeLimit.Controls.Add(this.DSDBM_MPT_IGNORE_TSCLIM);
            resources.ApplyResources(this.fraDefaultCallTimeLimit, "fraDefaultCallTimeLimit");
            this.fraDefaultCallTimeLimit.Name = "fraDefaultCallTimeLimit";
            this.fraDefaultCallTimeLimit.TabStop = false;
            // 
            // DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT
            // 
            this.DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT.Caption = "DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT";
            resources.ApplyResources(this.DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT, "DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT");
            this.DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT.ID = "DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT";
            this.DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT.Name = "DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT";
            this.DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT.NavigatorStream = 1;
            this.DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT.ReadOnly = false;
            // 
            // DSDBM_MPT_IGNORE_TSCLIM
            // 
            this.DSDBM_MPT_IGNORE_TSCLIM.AllowDrop = true;
            this.DSDBM_MPT_IGNORE_TSCLIM.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_IGNORE_TSCLIM.Caption = "DSDBM_MPT_IGNORE_TSCLIM";
            resources.ApplyResources(this.DSDBM_MPT_IGNORE_TSCLIM, "DSDBM_MPT_IGNORE_TSCLIM");
            this.DSDBM_MPT_IGNORE_TSCLIM.ID = "DSDBM_MPT_IGNORE_TSCLIM";
            this.DSDBM_MPT_IGNORE_TSCLIM.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_IGNORE_TSCLIM.Name = "DSDBM_MPT_IGNORE_TSCLIM";
            this.DSDBM_MPT_IGNORE_TSCLIM.NavigatorStream = 1;
            this.DSDBM_MPT_IGNORE_TSCLIM.Value = 0;
            // 
            // TabPage2
            // 
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(this._frameDialSequence);
            this.TabPage2.Controls.Add(this.fldFrame1);
            this.TabPage2.Controls.Add(this.fraEmergency);
            this.TabPage2.Controls.Add(this.fraEmergencyCallTimeLimit);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            // 
            // _frameDialSequence
            // 
            this._frameDialSequence.Controls.Add(this.DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE);
            resources.ApplyResources(this._frameDialSequence, "_frameDialSequence");
            this._frameDialSequence.Name = "_frameDialSequence";
            this._frameDialSequence.TabStop = false;
            // 
            // DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE
            // 
            this.DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE.Caption = "DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE";
            this.DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE.ID = "DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE";
            this.DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE.LabelWidthFactor = 0.54D;
            resources.ApplyResources(this.DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE, "DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE");
            this.DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE.Name = "DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE";
            this.DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE.NavigatorStream = 1;
            this.DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE.ReadOnly = false;
            // 
            // fldPageNavigator1
            // 
            resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
            this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            this.fldPageNavigator1.ButtonAdd = false;
            this.fldPageNavigator1.ButtonDelete = false;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldPageNavigator1.GuideUIID = "DSDBM_MPT_NETWORK_LABEL";
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
            // 
            // _pppFrame
            // 
            this._pppFrame.Controls.Add(this.DSDBM_PPP_ALARM_DIAL_STRING);
            resources.ApplyResources(this._pppFrame, "_pppFrame");
            this._pppFrame.Name = "_pppFrame";
            this._pppFrame.TabStop = false;
            // 
            // DSDBM_PPP_ALARM_DIAL_STRING
            // 
            this.DSDBM_PPP_ALARM_DIAL_STRING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_PPP_ALARM_DIAL_STRING.Caption = "DSDBM_PPP_ALARM_DIAL_STRING";
            resources.ApplyResources(this.DSDBM_PPP_ALARM_DIAL_STRING, "DSDBM_PPP_ALARM_DIAL_STRING");
            this.DSDBM_PPP_ALARM_DIAL_STRING.ID = "DSDBM_PPP_ALARM_DIAL_STRING";
            this.DSDBM_PPP_ALARM_DIAL_STRING.LabelWidthFactor = 0.5D;
            this.DSDBM_PPP_ALARM_DIAL_STRING.Name = "DSDBM_PPP_ALARM_DIAL_STRING";
            this.DSDBM_PPP_ALARM_DIAL_STRING.NavigatorStream = 1;
            this.DSDBM_PPP_ALARM_DIAL_STRING.ReadOnly = false;
            // 
            // usrctlDmrFleetParameters
            // 
            this.Controls.Add(this.fldPageNavigator1);
            this.Controls.Add(this.TabControl1);
            this.Name = "usrctlDmrFleetParameters";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraSettings.ResumeLayout(false);
            this.TableLayoutPanel2.ResumeLayout(false);
            this.fraFeatures.ResumeLayout(false);
            this.fraEmergencyandDespatch.ResumeLayout(false);
            this.fraParameters.ResumeLayout(false);
            this.fldFrame1.ResumeLayout(false);
            this.fraEmergency.ResumeLayout(false);
            this.fraEmergencyCallTimeLimit.ResumeLayout(false);
            this.TabControl1.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fraDefaultCallTimeLimit.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this._frameDialSequence.ResumeLayout(false);
            this._pppFrame.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private UI.fldFrame fraSettings;
        private UI.fldTextField DSDBM_MPT_PTT_PRESET_CALL_STRING;
        private UI.fldCheckboxField DSDBM_MPT_ECR_CALL_CLEAR;
        private UI.fldTextField DSDBM_MPT_ECR_CALL_STRING;
        private UI.fldFrame fraFeatures;
        private UI.fldCheckboxField DSDBM_MPT_CALL_TIMER_COUNTUP;
        private UI.fldCheckboxField DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP;
        private UI.fldComboField DSDBM_MPT_DYNAMIC_REGROUP;
        private UI.fldComboField DSDBM_MPT_BASIC_REGROUP;
        private UI.fldFrame fraEmergencyandDespatch;
        private UI.fldTextField DSDBM_MPT_PRIME_DESPATCHER_NUMBER;
        private UI.fldFrame fraParameters;
        private UI.fldTextField DSDBM_MPT_DATA_CALL_TIME_LIMIT;
        private UI.fldFrame fldFrame1;
        private UI.fldCheckboxField DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS;
        private UI.fldTextField DSDBM_MPT_SOS_NUM_RETRIES;
        private UI.fldTextField DSDBM_MPT_SOS_CALL_TIME_LIMIT;
        private UI.fldTextField DSDBM_MPT_SOS_RX_TIME;
        private UI.fldTextField DSDBM_MPT_SOS_TX_TIME;
        private UI.fldCheckboxField DSDBM_MPT_SOS_MUTE;
        private UI.fldFrame fraEmergency;
        private UI.fldTextField DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT;
        private UI.fldTextField DSDBM_MPT_PRIME_EMERGENCY_PREFIX_000;
        private UI.fldTextField DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM_001;
        private UI.fldFrame fraEmergencyCallTimeLimit;
        private UI.fldTextField DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT;
        internal System.Windows.Forms.TabControl TabControl1;
        internal System.Windows.Forms.TabPage TabPage1;
        internal System.Windows.Forms.TabPage TabPage2;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel2;
        private UI.fldCheckboxField DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION;
        private UI.fldFrame fraDefaultCallTimeLimit;
        private UI.fldTextField DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT;
        private UI.fldCheckboxField DSDBM_MPT_IGNORE_TSCLIM;
        private UI.fldCheckboxField DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT;
        private UI.fldCheckboxField DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP;
        internal UI.fldTextField FldTextField1;
        private UI.fldCheckboxField DSDBM_DMR_EMERGENCY_CALL_OVERRIDE;
        private UI.fldPageNavigator fldPageNavigator1;
        private UI.fldTextField DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS;
        private UI.fldCheckboxField DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP;
        internal UI.fldIdTrackerFieldLegacy DSDBM_EMERGENCY_WORKGROUP_NAME;
        private UI.fldFrame _frameDialSequence;
        internal UI.fldTextField DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE;
        private UI.fldFrame _pppFrame;
        private UI.fldTextField DSDBM_PPP_ALARM_DIAL_STRING;
    }
}
