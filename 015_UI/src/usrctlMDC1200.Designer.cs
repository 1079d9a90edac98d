namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlMDC1200 : XPAUserControlBase
    {
        private System.ComponentModel.IContainer components;
        private fldPageNavigator fldPageNavigator1;
        private fldFrame fraParameters;
        private fldTextField DSDBM_MDC1200_LEAD_OUT_DELAY;
        private fldTextField DSDBM_MDC1200_RADIO_ID_HEX;
        private fldTextField DSDBM_MDC1200_LEAD_IN_DELAY;
        private fldFrame fldFrame1;
        private fldTextField DSDBM_MDC1200_ANI_SEQUENCE_HEX;
        private fldTextField DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX;

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlMDC1200()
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

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMDC1200));
            fldPageNavigator1 = new fldPageNavigator();
            fraParameters = new fldFrame();
            DSDBM_MDC1200_LEAD_OUT_DELAY = new fldTextField();
            DSDBM_MDC1200_RADIO_ID_HEX = new fldTextField();
            DSDBM_MDC1200_LEAD_IN_DELAY = new fldTextField();
            fldFrame1 = new fldFrame();
            DSDBM_MDC1200_ANI_SEQUENCE_HEX = new fldTextField();
            DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX = new fldTextField();
            fraParameters.SuspendLayout();
            fldFrame1.SuspendLayout();
            SuspendLayout();
            // 
            // fldPageNavigator1
            // 
            resources.ApplyResources(fldPageNavigator1, "fldPageNavigator1");
            fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            fldPageNavigator1.ButtonAdd = true;
            fldPageNavigator1.ButtonDelete = true;
            fldPageNavigator1.ButtonRepeat = false;
            fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            fldPageNavigator1.GridControl = null;
            fldPageNavigator1.GridID = "MDC1200";
            fldPageNavigator1.GuideUIID = "DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID";
            fldPageNavigator1.NumberRecords = 0;
            fldPageNavigator1.Name = "fldPageNavigator1";
            fldPageNavigator1.NavigatorStream = 1;
            fldPageNavigator1.Position = 0;
            fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MDC1200_NR";
            fldPageNavigator1.SubNavigator = "";
            // 
            // fraParameters
            // 
            fraParameters.Controls.Add(DSDBM_MDC1200_LEAD_OUT_DELAY);
            fraParameters.Controls.Add(DSDBM_MDC1200_RADIO_ID_HEX);
            fraParameters.Controls.Add(DSDBM_MDC1200_LEAD_IN_DELAY);
            resources.ApplyResources(fraParameters, "fraParameters");
            fraParameters.Name = "fraParameters";
            fraParameters.TabStop = false;
            // 
            // DSDBM_MDC1200_LEAD_OUT_DELAY
            // 
            DSDBM_MDC1200_LEAD_OUT_DELAY.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MDC1200_LEAD_OUT_DELAY.Caption = "DSDBM_MDC1200_LEAD_OUT_DELAY";
            resources.ApplyResources(DSDBM_MDC1200_LEAD_OUT_DELAY, "DSDBM_MDC1200_LEAD_OUT_DELAY");
            DSDBM_MDC1200_LEAD_OUT_DELAY.ID = "DSDBM_MDC1200_LEAD_OUT_DELAY";
            DSDBM_MDC1200_LEAD_OUT_DELAY.LabelWidthFactor = 0.7;
            DSDBM_MDC1200_LEAD_OUT_DELAY.Name = "DSDBM_MDC1200_LEAD_OUT_DELAY";
            DSDBM_MDC1200_LEAD_OUT_DELAY.NavigatorStream = 1;
            DSDBM_MDC1200_LEAD_OUT_DELAY.ReadOnly = false;
            // 
            // DSDBM_MDC1200_RADIO_ID_HEX
            // 
            DSDBM_MDC1200_RADIO_ID_HEX.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MDC1200_RADIO_ID_HEX.Caption = "DSDBM_MDC1200_RADIO_ID_HEX";
            resources.ApplyResources(DSDBM_MDC1200_RADIO_ID_HEX, "DSDBM_MDC1200_RADIO_ID_HEX");
            DSDBM_MDC1200_RADIO_ID_HEX.ID = "DSDBM_MDC1200_RADIO_ID_HEX";
            DSDBM_MDC1200_RADIO_ID_HEX.LabelWidthFactor = 0.7;
            DSDBM_MDC1200_RADIO_ID_HEX.Name = "DSDBM_MDC1200_RADIO_ID_HEX";
            DSDBM_MDC1200_RADIO_ID_HEX.NavigatorStream = 1;
            DSDBM_MDC1200_RADIO_ID_HEX.ReadOnly = false;
            // 
            // DSDBM_MDC1200_LEAD_IN_DELAY
            // 
            DSDBM_MDC1200_LEAD_IN_DELAY.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MDC1200_LEAD_IN_DELAY.Caption = "DSDBM_MDC1200_LEAD_IN_DELAY";
            resources.ApplyResources(DSDBM_MDC1200_LEAD_IN_DELAY, "DSDBM_MDC1200_LEAD_IN_DELAY");
            DSDBM_MDC1200_LEAD_IN_DELAY.ID = "DSDBM_MDC1200_LEAD_IN_DELAY";
            DSDBM_MDC1200_LEAD_IN_DELAY.LabelWidthFactor = 0.7;
            DSDBM_MDC1200_LEAD_IN_DELAY.Name = "DSDBM_MDC1200_LEAD_IN_DELAY";
            DSDBM_MDC1200_LEAD_IN_DELAY.NavigatorStream = 1;
            DSDBM_MDC1200_LEAD_IN_DELAY.ReadOnly = false;
            // 
            // fldFrame1
            // 
            fldFrame1.Controls.Add(DSDBM_MDC1200_ANI_SEQUENCE_HEX);
            fldFrame1.Controls.Add(DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX);
            resources.ApplyResources(fldFrame1, "fldFrame1");
            fldFrame1.Name = "fldFrame1";
            fldFrame1.TabStop = false;
            // 
            // DSDBM_MDC1200_ANI_SEQUENCE_HEX
            // 
            DSDBM_MDC1200_ANI_SEQUENCE_HEX.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MDC1200_ANI_SEQUENCE_HEX.Caption = "DSDBM_MDC1200_ANI_SEQUENCE_HEX";
            resources.ApplyResources(DSDBM_MDC1200_ANI_SEQUENCE_HEX, "DSDBM_MDC1200_ANI_SEQUENCE_HEX");
            DSDBM_MDC1200_ANI_SEQUENCE_HEX.ID = "DSDBM_MDC1200_ANI_SEQUENCE_HEX";
            DSDBM_MDC1200_ANI_SEQUENCE_HEX.LabelWidthFactor = 0.7;
            DSDBM_MDC1200_ANI_SEQUENCE_HEX.Name = "DSDBM_MDC1200_ANI_SEQUENCE_HEX";
            DSDBM_MDC1200_ANI_SEQUENCE_HEX.NavigatorStream = 1;
            DSDBM_MDC1200_ANI_SEQUENCE_HEX.ReadOnly = false;
            // 
            // DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX
            // 
            DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX.Caption = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX";
            resources.ApplyResources(DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX, "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX");
            DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX.ID = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX";
            DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX.LabelWidthFactor = 0.7;
            DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX.Name = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX";
            DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX.NavigatorStream = 1;
            DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX.ReadOnly = false;
            // 
            // usrctlMDC1200
            // 
            Controls.Add(fldPageNavigator1);
            Controls.Add(fraParameters);
            Controls.Add(fldFrame1);
            Name = "usrctlMDC1200";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(fldFrame1, 0);
            Controls.SetChildIndex(fraParameters, 0);
            Controls.SetChildIndex(fldPageNavigator1, 0);
            fraParameters.ResumeLayout(false);
            fldFrame1.ResumeLayout(false);
            ResumeLayout(false);
        }
    }
}
