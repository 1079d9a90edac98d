namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlSpecificationsDmr : XPAUserControlBase
    {
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public usrctlSpecificationsDmr() : base()
        {
            this.InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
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
        private fldFrame fraMultiTorso;
        private fldTextField DSDBM_SPECS_TORSO_NAME;
        private fldFrame fldCompliance;
        private fldFrame FldFrame1;
        private fldTextField DSDBM_SPECS_CUSTOMER_INFORMATION;
        private fldComboField FldComboField1;
        private fldTextField DSDBM_CHASSIS_SERIAL_NUMBER;
        private fldTextField FldTextField2;
        private fldFrame _technicianAccessPinFrame;
        private fldCheckboxField DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING;
        private System.Windows.Forms.Panel FramePin;
        private fldComboField DSDBM_TECHNICIAN_ACCESS_PIN4;
        private fldComboField DSDBM_TECHNICIAN_ACCESS_PIN3;
        private fldComboField DSDBM_TECHNICIAN_ACCESS_PIN2;
        private fldComboField DSDBM_TECHNICIAN_ACCESS_PIN1;
        private fldComboField DSDBM_GLOBAL_STANDARDS_COMPLIANCE;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlSpecificationsDmr));
            this.fraMultiTorso = new fldFrame();
            this.DSDBM_SPECS_TORSO_NAME = new fldTextField();
            this.fldCompliance = new fldFrame();
            this.FldFrame1 = new fldFrame();
            this.DSDBM_SPECS_CUSTOMER_INFORMATION = new fldTextField();
            this.FldComboField1 = new fldComboField();
            this.DSDBM_CHASSIS_SERIAL_NUMBER = new fldTextField();
            this.FldTextField2 = new fldTextField();
            this._technicianAccessPinFrame = new fldFrame();
            this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING = new fldCheckboxField();
            this.FramePin = new System.Windows.Forms.Panel();
            this.DSDBM_TECHNICIAN_ACCESS_PIN4 = new fldComboField();
            this.DSDBM_TECHNICIAN_ACCESS_PIN3 = new fldComboField();
            this.DSDBM_TECHNICIAN_ACCESS_PIN2 = new fldComboField();
            this.DSDBM_TECHNICIAN_ACCESS_PIN1 = new fldComboField();
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE = new fldComboField();
            this.fraMultiTorso.SuspendLayout();
            this.fldCompliance.SuspendLayout();
            this.FldFrame1.SuspendLayout();
            this._technicianAccessPinFrame.SuspendLayout();
            this.FramePin.SuspendLayout();
            this.SuspendLayout();
            this.fraMultiTorso.Controls.Add((System.Windows.Forms.Control)this.DSDBM_SPECS_TORSO_NAME);
            resources.ApplyResources(this.fraMultiTorso, "fraMultiTorso");
            this.fraMultiTorso.Name = "fraMultiTorso";
            this.fraMultiTorso.TabStop = false;
            this.DSDBM_SPECS_TORSO_NAME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_SPECS_TORSO_NAME.Caption = "DSDBM_SPECS_TORSO_NAME";
            resources.ApplyResources(this.DSDBM_SPECS_TORSO_NAME, "DSDBM_SPECS_TORSO_NAME");
            this.DSDBM_SPECS_TORSO_NAME.ID = "DSDBM_SPECS_TORSO_NAME";
            this.DSDBM_SPECS_TORSO_NAME.LabelWidthFactor = 0.58;
            this.DSDBM_SPECS_TORSO_NAME.Name = "DSDBM_SPECS_TORSO_NAME";
            this.DSDBM_SPECS_TORSO_NAME.NavigatorStream = 0;
            this.DSDBM_SPECS_TORSO_NAME.ReadOnly = false;
            this.fldCompliance.Controls.Add((System.Windows.Forms.Control)this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE);
            resources.ApplyResources(this.fldCompliance, "fldCompliance");
            this.fldCompliance.Name = "fldCompliance";
            this.fldCompliance.TabStop = false;
            this.FldFrame1.Controls.Add((System.Windows.Forms.Control)this.DSDBM_SPECS_CUSTOMER_INFORMATION);
            this.FldFrame1.Controls.Add((System.Windows.Forms.Control)this.FldComboField1);
            this.FldFrame1.Controls.Add((System.Windows.Forms.Control)this.DSDBM_CHASSIS_SERIAL_NUMBER);
            this.FldFrame1.Controls.Add((System.Windows.Forms.Control)this.FldTextField2);
            resources.ApplyResources(this.FldFrame1, "FldFrame1");
            this.FldFrame1.Name = "FldFrame1";
            this.FldFrame1.TabStop = false;
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange;
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.Caption = "DSDBM_SPECS_CUSTOMER_INFORMATION";
            resources.ApplyResources(this.DSDBM_SPECS_CUSTOMER_INFORMATION, "DSDBM_SPECS_CUSTOMER_INFORMATION");
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.ID = "DSDBM_SPECS_CUSTOMER_INFORMATION";
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.LabelWidthFactor = 0.58;
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.Name = "DSDBM_SPECS_CUSTOMER_INFORMATION";
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.NavigatorStream = 0;
            this.DSDBM_SPECS_CUSTOMER_INFORMATION.ReadOnly = false;
            this.FldComboField1.AllowDrop = true;
            this.FldComboField1.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.FldComboField1.BackColor = System.Drawing.SystemColors.Control;
            this.FldComboField1.Caption = "Band_t9k";
            resources.ApplyResources(this.FldComboField1, "FldComboField1");
            this.FldComboField1.ID = "Band_t9k";
            this.FldComboField1.LabelWidthFactor = 0.58;
            this.FldComboField1.Name = "FldComboField1";
            this.FldComboField1.NavigatorStream = 0;
            this.DSDBM_CHASSIS_SERIAL_NUMBER.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CHASSIS_SERIAL_NUMBER.Caption = "DSDBM_CHASSIS_SERIAL_NUMBER";
            resources.ApplyResources(this.DSDBM_CHASSIS_SERIAL_NUMBER, "DSDBM_CHASSIS_SERIAL_NUMBER");
            this.DSDBM_CHASSIS_SERIAL_NUMBER.ID = "DSDBM_CHASSIS_SERIAL_NUMBER";
            this.DSDBM_CHASSIS_SERIAL_NUMBER.LabelWidthFactor = 0.58;
            this.DSDBM_CHASSIS_SERIAL_NUMBER.Name = "DSDBM_CHASSIS_SERIAL_NUMBER";
            this.DSDBM_CHASSIS_SERIAL_NUMBER.NavigatorStream = 0;
            this.DSDBM_CHASSIS_SERIAL_NUMBER.ReadOnly = false;
            this.FldTextField2.BackColor = System.Drawing.SystemColors.Control;
            this.FldTextField2.Caption = "Tier_t9k";
            resources.ApplyResources(this.FldTextField2, "FldTextField2");
            this.FldTextField2.ID = "Tier_t9k";
            this.FldTextField2.LabelWidthFactor = 0.58;
            this.FldTextField2.Name = "FldTextField2";
            this.FldTextField2.NavigatorStream = 0;
            this.FldTextField2.ReadOnly = true;
            this._technicianAccessPinFrame.Controls.Add((System.Windows.Forms.Control)this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING);
            this._technicianAccessPinFrame.Controls.Add((System.Windows.Forms.Control)this.FramePin);
            resources.ApplyResources(this._technicianAccessPinFrame, "_technicianAccessPinFrame");
            this._technicianAccessPinFrame.Name = "_technicianAccessPinFrame";
            this._technicianAccessPinFrame.TabStop = false;
            this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.AllowDrop = true;
            this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.Caption = "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING";
            resources.ApplyResources(this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING, "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING");
            this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.ID = "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING";
            this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.LabelWidthFactor = 0.61;
            this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.Name = "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING";
            this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.NavigatorStream = 0;
            this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.Value = 0;
            this.FramePin.BackColor = System.Drawing.SystemColors.Control;
            this.FramePin.Controls.Add((System.Windows.Forms.Control)this.DSDBM_TECHNICIAN_ACCESS_PIN4);
            this.FramePin.Controls.Add((System.Windows.Forms.Control)this.DSDBM_TECHNICIAN_ACCESS_PIN3);
            this.FramePin.Controls.Add((System.Windows.Forms.Control)this.DSDBM_TECHNICIAN_ACCESS_PIN2);
            this.FramePin.Controls.Add((System.Windows.Forms.Control)this.DSDBM_TECHNICIAN_ACCESS_PIN1);
            resources.ApplyResources(this.FramePin, "FramePin");
            this.FramePin.Name = "FramePin";
            this.DSDBM_TECHNICIAN_ACCESS_PIN4.AllowDrop = true;
            this.DSDBM_TECHNICIAN_ACCESS_PIN4.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_TECHNICIAN_ACCESS_PIN4.Caption = "";
            resources.ApplyResources(this.DSDBM_TECHNICIAN_ACCESS_PIN4, "DSDBM_TECHNICIAN_ACCESS_PIN4");
            this.DSDBM_TECHNICIAN_ACCESS_PIN4.ID = "DSDBM_TECHNICIAN_ACCESS_PIN4";
            this.DSDBM_TECHNICIAN_ACCESS_PIN4.LabelWidthFactor = 0.015;
            this.DSDBM_TECHNICIAN_ACCESS_PIN4.Name = "DSDBM_TECHNICIAN_ACCESS_PIN4";
            this.DSDBM_TECHNICIAN_ACCESS_PIN4.NavigatorStream = 0;
            this.DSDBM_TECHNICIAN_ACCESS_PIN4.Tag = "fixed";
            this.DSDBM_TECHNICIAN_ACCESS_PIN3.AllowDrop = true;
            this.DSDBM_TECHNICIAN_ACCESS_PIN3.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_TECHNICIAN_ACCESS_PIN3.Caption = "";
            resources.ApplyResources(this.DSDBM_TECHNICIAN_ACCESS_PIN3, "DSDBM_TECHNICIAN_ACCESS_PIN3");
            this.DSDBM_TECHNICIAN_ACCESS_PIN3.ID = "DSDBM_TECHNICIAN_ACCESS_PIN3";
            this.DSDBM_TECHNICIAN_ACCESS_PIN3.LabelWidthFactor = 0.015;
            this.DSDBM_TECHNICIAN_ACCESS_PIN3.Name = "DSDBM_TECHNICIAN_ACCESS_PIN3";
            this.DSDBM_TECHNICIAN_ACCESS_PIN3.NavigatorStream = 0;
            this.DSDBM_TECHNICIAN_ACCESS_PIN3.Tag = "fixed";
            this.DSDBM_TECHNICIAN_ACCESS_PIN2.AllowDrop = true;
            this.DSDBM_TECHNICIAN_ACCESS_PIN2.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_TECHNICIAN_ACCESS_PIN2.Caption = "";
            resources.ApplyResources(this.DSDBM_TECHNICIAN_ACCESS_PIN2, "DSDBM_TECHNICIAN_ACCESS_PIN2");
            this.DSDBM_TECHNICIAN_ACCESS_PIN2.ID = "DSDBM_TECHNICIAN_ACCESS_PIN2";
            this.DSDBM_TECHNICIAN_ACCESS_PIN2.LabelWidthFactor = 0.015;
            this.DSDBM_TECHNICIAN_ACCESS_PIN2.Name = "DSDBM_TECHNICIAN_ACCESS_PIN2";
            this.DSDBM_TECHNICIAN_ACCESS_PIN2.NavigatorStream = 0;
            this.DSDBM_TECHNICIAN_ACCESS_PIN2.Tag = "fixed";
            this.DSDBM_TECHNICIAN_ACCESS_PIN1.AllowDrop = true;
            this.DSDBM_TECHNICIAN_ACCESS_PIN1.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_TECHNICIAN_ACCESS_PIN1.Caption = "DSDBM_TECHNICIAN_ACCESS_PIN1";
            resources.ApplyResources(this.DSDBM_TECHNICIAN_ACCESS_PIN1, "DSDBM_TECHNICIAN_ACCESS_PIN1");
            this.DSDBM_TECHNICIAN_ACCESS_PIN1.ID = "DSDBM_TECHNICIAN_ACCESS_PIN1";
            this.DSDBM_TECHNICIAN_ACCESS_PIN1.LabelWidthFactor = 0.68;
            this.DSDBM_TECHNICIAN_ACCESS_PIN1.Name = "DSDBM_TECHNICIAN_ACCESS_PIN1";
            this.DSDBM_TECHNICIAN_ACCESS_PIN1.NavigatorStream = 0;
            this.DSDBM_TECHNICIAN_ACCESS_PIN1.Tag = "fixed";
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.AllowDrop = true;
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.Caption = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE";
            resources.ApplyResources(this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE, "DSDBM_GLOBAL_STANDARDS_COMPLIANCE");
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.ID = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE";
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.LabelWidthFactor = 0.58;
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.Name = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE";
            this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.NavigatorStream = 0;
            this.Controls.Add((System.Windows.Forms.Control)this._technicianAccessPinFrame);
            this.Controls.Add((System.Windows.Forms.Control)this.FldFrame1);
            this.Controls.Add((System.Windows.Forms.Control)this.fraMultiTorso);
            this.Controls.Add((System.Windows.Forms.Control)this.fldCompliance);
            this.Name = "usrctlSpecificationsDmr";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldCompliance, 0);
            this.Controls.SetChildIndex(this.fraMultiTorso, 0);
            this.Controls.SetChildIndex(this.FldFrame1, 0);
            this.Controls.SetChildIndex(this._technicianAccessPinFrame, 0);
            this.fraMultiTorso.ResumeLayout(false);
            this.fldCompliance.ResumeLayout(false);
            this.FldFrame1.ResumeLayout(false);
            this._technicianAccessPinFrame.ResumeLayout(false);
            this.FramePin.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
