#pragma warning disable 1591

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlSpecificationsAPCO9400 : XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlSpecificationsAPCO9400()
        {
            InitializeComponent();
        }

        //Component overrides dispose to clean up the component list.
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
        [global::System.Diagnostics.DebuggerStepThrough(), global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlSpecificationsAPCO9400));
            this.fldFrame1 = new fldFrame();
            this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING = new fldCheckboxField();
            this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED = new fldCheckboxField();
            this.DSDBM_ENABLE_110W_BOOSTER = new fldCheckboxField();
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE = new fldComboField();
            this.fldFrame2 = new fldFrame();
            this.DSDBM_SPECS_CUSTOMER_INFORMATION = new fldTextField();
            this.DSDBM_ENHANCED_TERMINAL = new fldCheckboxField();
            this.fldComboField1 = new fldComboField();
            this.DSDBM_CHASSIS_SERIAL_NUMBER = new fldTextField();
            this.fraMultiTorso = new fldFrame();
            this.DSDBM_SPECS_TORSO_NAME = new fldTextField();
            this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS = new fldCheckboxField();
            this.fldFrame1.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.fraMultiTorso.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldFrame1
            // 
            this.fldFrame1.Controls.Add(this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING);
            this.fldFrame1.Controls.Add(this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED);
            this.fldFrame1.Controls.Add(this.DSDBM_ENABLE_110W_BOOSTER);
            this.fldFrame1.Controls.Add(this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            // 
            // DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING
            // 
            this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.AllowDrop = true;
            this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.Caption = "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING";
            resources.ApplyResources(this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING, "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING");
            this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.ID = "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING";
            this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.LabelWidthFactor = 0.62;
            this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.Name = "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING";
            this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.NavigatorStream = 0;
            this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED
            // 
            this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.AllowDrop = true;
            this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.Caption = "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED";
            resources.ApplyResources(this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED, "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED");
            this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.ID = "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED";
            this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.LabelWidthFactor = 0.62;
            this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.Name = "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED";
            this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.NavigatorStream = 0;
            this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_ENABLE_110W_BOOSTER
            // 
            this.DSDBM_ENABLE_110W_BOOSTER.AllowDrop = true;
            this.DSDBM_ENABLE_110W_BOOSTER.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.DSDBM_ENABLE_110W_BOOSTER.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_ENABLE_110W_BOOSTER.Caption = "DSDBM_ENABLE_110W_BOOSTER";
            resources.ApplyResources(this.DSDBM_ENABLE_110W_BOOSTER, "DSDBM_ENABLE_110W_BOOSTER");
            this.DSDBM_ENABLE_110W_BOOSTER.ID = "DSDBM_ENABLE_110W_BOOSTER";
            this.DSDBM_ENABLE_110W_BOOSTER.LabelWidthFactor = 0.62;
            this.DSDBM_ENABLE_110W_BOOSTER.Name = "DSDBM_ENABLE_110W_BOOSTER";
            this.DSDBM_ENABLE_110W_BOOSTER.NavigatorStream = 0;
            this.DSDBM_ENABLE_110W_BOOSTER.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_GLOBAL_STANDARDS_COMPLIANCE
            // 
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.AllowDrop = true;
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.Caption = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE";
            resources.ApplyResources(this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE, "DSDBM_GLOBAL_STANDARDS_COMPLIANCE");
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.ID = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE";
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.LabelWidthFactor = 0.62;
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.Name = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE";
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.NavigatorStream = 0;
            // 
            // fldFrame2
            // 
            this.fldFrame2.Controls.Add(this.DSDBM_SPECS_CUSTOMER_INFORMATION);
            this.fldFrame2.Controls.Add(this.DSDBM_ENHANCED_TERMINAL);
            this.fldFrame2.Controls.Add(this.fldComboField1);
            this.fldFrame2.Controls.Add(this.DSDBM_CHASSIS_SERIAL_NUMBER);
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            // 
            // DSDBM_SPECS_CUSTOMER_INFORMATION
            // 
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange;
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.Caption = "DSDBM_SPECS_CUSTOMER_INFORMATION";
            resources.ApplyResources(this.DSDBM_SPECS_CUSTOMER_INFORMATION, "DSDBM_SPECS_CUSTOMER_INFORMATION");
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.ID = "DSDBM_SPECS_CUSTOMER_INFORMATION";
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.LabelWidthFactor = 0.62;
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.Name = "DSDBM_SPECS_CUSTOMER_INFORMATION";
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.NavigatorStream = 0;
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.ReadOnly = false;
            // 
            // DSDBM_ENHANCED_TERMINAL
            // 
            this.DSDBM_ENHANCED_TERMINAL.AllowDrop = true;
            this.DSDBM_ENHANCED_TERMINAL.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.DSDBM_ENHANCED_TERMINAL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_ENHANCED_TERMINAL.Caption = "DSDBM_ENHANCED_TERMINAL";
            resources.ApplyResources(this.DSDBM_ENHANCED_TERMINAL, "DSDBM_ENHANCED_TERMINAL");
            this.DSDBM_ENHANCED_TERMINAL.ID = "DSDBM_ENHANCED_TERMINAL";
            this.DSDBM_ENHANCED_TERMINAL.LabelWidthFactor = 0.62;
            this.DSDBM_ENHANCED_TERMINAL.Name = "DSDBM_ENHANCED_TERMINAL";
            this.DSDBM_ENHANCED_TERMINAL.NavigatorStream = 0;
            this.DSDBM_ENHANCED_TERMINAL.Value = global::System.Convert.ToInt16(0);
            // 
            // fldComboField1
            // 
            this.fldComboField1.AllowDrop = true;
            this.fldComboField1.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldComboField1.Caption = "Band_t9k";
            resources.ApplyResources(this.fldComboField1, "fldComboField1");
            this.fldComboField1.ID = "Band_t9k";
            this.fldComboField1.LabelWidthFactor = 0.62;
            this.fldComboField1.Name = "fldComboField1";
            this.fldComboField1.NavigatorStream = 0;
            // 
            // DSDBM_CHASSIS_SERIAL_NUMBER
            // 
            this.DSDBM_CHASSIS_SERIAL_NUMBER.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange;
            this.DSDBM_CHASSIS_SERIAL_NUMBER.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CHASSIS_SERIAL_NUMBER.Caption = "DSDBM_CHASSIS_SERIAL_NUMBER";
            resources.ApplyResources(this.DSDBM_CHASSIS_SERIAL_NUMBER, "DSDBM_CHASSIS_SERIAL_NUMBER");
            this.DSDBM_CHASSIS_SERIAL_NUMBER.ID = "DSDBM_CHASSIS_SERIAL_NUMBER";
            this.DSDBM_CHASSIS_SERIAL_NUMBER.LabelWidthFactor = 0.62;
            this.DSDBM_CHASSIS_SERIAL_NUMBER.Name = "DSDBM_CHASSIS_SERIAL_NUMBER";
            this.DSDBM_CHASSIS_SERIAL_NUMBER.NavigatorStream = 0;
            this.DSDBM_CHASSIS_SERIAL_NUMBER.ReadOnly = false;
            // 
            // fraMultiTorso
            // 
            this.fraMultiTorso.Controls.Add(this.DSDBM_SPECS_TORSO_NAME);
            this.fraMultiTorso.Controls.Add(this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS);
            resources.ApplyResources(this.fraMultiTorso, "fraMultiTorso");
            this.fraMultiTorso.Name = "fraMultiTorso";
            this.fraMultiTorso.TabStop = false;
            // 
            // DSDBM_SPECS_TORSO_NAME
            // 
            this.DSDBM_SPECS_TORSO_NAME.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange;
            this.DSDBM_SPECS_TORSO_NAME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_SPECS_TORSO_NAME.Caption = "DSDBM_SPECS_TORSO_NAME";
            resources.ApplyResources(this.DSDBM_SPECS_TORSO_NAME, "DSDBM_SPECS_TORSO_NAME");
            this.DSDBM_SPECS_TORSO_NAME.ID = "DSDBM_SPECS_TORSO_NAME";
            this.DSDBM_SPECS_TORSO_NAME.LabelWidthFactor = 0.62;
            this.DSDBM_SPECS_TORSO_NAME.Name = "DSDBM_SPECS_TORSO_NAME";
            this.DSDBM_SPECS_TORSO_NAME.NavigatorStream = 0;
            this.DSDBM_SPECS_TORSO_NAME.ReadOnly = false;
            // 
            // DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS
            // 
            this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.AllowDrop = true;
            this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.Caption = "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS";
            resources.ApplyResources(this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS, "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS");
            this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.ID = "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS";
            this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.LabelWidthFactor = 0.62;
            this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.Name = "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS";
            this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.NavigatorStream = 0;
            this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.Value = global::System.Convert.ToInt16(0);
            // 
            // usrctlSpecificationsAPCO9400
            // 
            this.Controls.Add(this.fldFrame1);
            this.Controls.Add(this.fldFrame2);
            this.Controls.Add(this.fraMultiTorso);
            this.Name = "usrctlSpecificationsAPCO9400";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(fraMultiTorso, 0);
            this.Controls.SetChildIndex(fldFrame2, 0);
            this.Controls.SetChildIndex(fldFrame1, 0);
            this.fldFrame1.ResumeLayout(false);
            this.fldFrame2.ResumeLayout(false);
            this.fraMultiTorso.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        private fldFrame fldFrame1;
        private fldCheckboxField DSDBM_ENABLE_110W_BOOSTER;
        private fldComboField DSDBM_GLOBAL_STANDARDS_COMPLIANCE;
        private fldFrame fldFrame2;
        private fldComboField fldComboField1;
        private fldTextField DSDBM_CHASSIS_SERIAL_NUMBER;
        private fldFrame fraMultiTorso;
        private fldCheckboxField DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS;
        private fldTextField DSDBM_SPECS_TORSO_NAME;
        private fldCheckboxField DSDBM_ENHANCED_TERMINAL;
        private fldTextField DSDBM_SPECS_CUSTOMER_INFORMATION;
        private fldCheckboxField DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING;
        private fldCheckboxField DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED;
    }
}
#pragma warning restore 1591
