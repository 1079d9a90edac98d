#pragma warning disable 1591

namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
    internal class usrctlDiagnosticsTriMode : XPAUserControlBase
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        private UI.fldFrame fraSettings;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_GPS_SIM;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_TTO;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_ROCM;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_HTO;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_CLO;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_CLF;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING;
        private UI.fldCheckboxField DSDBM_MPT_DIAGNOSTICS_PAI;

        [System.Diagnostics.DebuggerNonUserCode]
        public usrctlDiagnosticsTriMode()
        {
            InitializeComponent();
        }

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && (components != null))
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [System.Diagnostics.DebuggerStepThrough]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDiagnosticsTriMode));
            this.fraSettings = new UI.fldFrame();
            this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_TTO = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7 = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8 = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9 = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10 = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11 = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12 = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13 = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14 = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15 = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_ROCM = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_HTO = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_CLO = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_CLF = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING = new UI.fldCheckboxField();
            this.DSDBM_MPT_DIAGNOSTICS_PAI = new UI.fldCheckboxField();
            this.fraSettings.SuspendLayout();
            this.SuspendLayout();
            // 
            // fraSettings
            // 
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_TTO);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_ROCM);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_HTO);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_CLO);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_CLF);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING);
            this.fraSettings.Controls.Add(this.DSDBM_MPT_DIAGNOSTICS_PAI);
            resources.ApplyResources(this.fraSettings, "fraSettings");
            this.fraSettings.Name = "fraSettings";
            this.fraSettings.TabStop = false;
            // 
            // DSDBM_MPT_DIAGNOSTICS_GPS_SIM
            // 
            this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM.Caption = "DSDBM_MPT_DIAGNOSTICS_GPS_SIM";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM, "DSDBM_MPT_DIAGNOSTICS_GPS_SIM");
            this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM.ID = "DSDBM_MPT_DIAGNOSTICS_GPS_SIM";
            this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM.Name = "DSDBM_MPT_DIAGNOSTICS_GPS_SIM";
            this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_GPS_SIM.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_TTO
            // 
            this.DSDBM_MPT_DIAGNOSTICS_TTO.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_TTO.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_TTO.Caption = "DSDBM_MPT_DIAGNOSTICS_TTO";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_TTO, "DSDBM_MPT_DIAGNOSTICS_TTO");
            this.DSDBM_MPT_DIAGNOSTICS_TTO.ID = "DSDBM_MPT_DIAGNOSTICS_TTO";
            this.DSDBM_MPT_DIAGNOSTICS_TTO.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_TTO.Name = "DSDBM_MPT_DIAGNOSTICS_TTO";
            this.DSDBM_MPT_DIAGNOSTICS_TTO.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_TTO.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7
            // 
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7.Caption = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7, "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7");
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7.ID = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7.Name = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8
            // 
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8.Caption = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8, "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8");
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8.ID = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8.Name = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9
            // 
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9.Caption = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9, "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9");
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9.ID = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9.Name = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10
            // 
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10.Caption = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10, "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10");
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10.ID = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10.Name = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11
            // 
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11.Caption = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11, "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11");
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11.ID = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11.Name = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12
            // 
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12.Caption = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12, "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12");
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12.ID = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12.Name = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13
            // 
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13.Caption = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13, "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13");
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13.ID = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13.Name = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14
            // 
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14.Caption = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14, "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14");
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14.ID = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14.Name = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15
            // 
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15.Caption = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15, "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15");
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15.ID = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15.Name = "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15";
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_ROCM
            // 
            this.DSDBM_MPT_DIAGNOSTICS_ROCM.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_ROCM.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_ROCM.Caption = "DSDBM_MPT_DIAGNOSTICS_ROCM";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_ROCM, "DSDBM_MPT_DIAGNOSTICS_ROCM");
            this.DSDBM_MPT_DIAGNOSTICS_ROCM.ID = "DSDBM_MPT_DIAGNOSTICS_ROCM";
            this.DSDBM_MPT_DIAGNOSTICS_ROCM.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_ROCM.Name = "DSDBM_MPT_DIAGNOSTICS_ROCM";
            this.DSDBM_MPT_DIAGNOSTICS_ROCM.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_ROCM.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_HTO
            // 
            this.DSDBM_MPT_DIAGNOSTICS_HTO.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_HTO.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_HTO.Caption = "DSDBM_MPT_DIAGNOSTICS_HTO";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_HTO, "DSDBM_MPT_DIAGNOSTICS_HTO");
            this.DSDBM_MPT_DIAGNOSTICS_HTO.ID = "DSDBM_MPT_DIAGNOSTICS_HTO";
            this.DSDBM_MPT_DIAGNOSTICS_HTO.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_HTO.Name = "DSDBM_MPT_DIAGNOSTICS_HTO";
            this.DSDBM_MPT_DIAGNOSTICS_HTO.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_HTO.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_CLO
            // 
            this.DSDBM_MPT_DIAGNOSTICS_CLO.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_CLO.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_CLO.Caption = "DSDBM_MPT_DIAGNOSTICS_CLO";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_CLO, "DSDBM_MPT_DIAGNOSTICS_CLO");
            this.DSDBM_MPT_DIAGNOSTICS_CLO.ID = "DSDBM_MPT_DIAGNOSTICS_CLO";
            this.DSDBM_MPT_DIAGNOSTICS_CLO.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_CLO.Name = "DSDBM_MPT_DIAGNOSTICS_CLO";
            this.DSDBM_MPT_DIAGNOSTICS_CLO.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_CLO.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_CLF
            // 
            this.DSDBM_MPT_DIAGNOSTICS_CLF.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_CLF.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_CLF.Caption = "DSDBM_MPT_DIAGNOSTICS_CLF";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_CLF, "DSDBM_MPT_DIAGNOSTICS_CLF");
            this.DSDBM_MPT_DIAGNOSTICS_CLF.ID = "DSDBM_MPT_DIAGNOSTICS_CLF";
            this.DSDBM_MPT_DIAGNOSTICS_CLF.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_CLF.Name = "DSDBM_MPT_DIAGNOSTICS_CLF";
            this.DSDBM_MPT_DIAGNOSTICS_CLF.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_CLF.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING
            // 
            this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING.Caption = "DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING, "DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING");
            this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING.ID = "DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING";
            this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING.Name = "DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING";
            this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // DSDBM_MPT_DIAGNOSTICS_PAI
            // 
            this.DSDBM_MPT_DIAGNOSTICS_PAI.AllowDrop = true;
            this.DSDBM_MPT_DIAGNOSTICS_PAI.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_DIAGNOSTICS_PAI.Caption = "DSDBM_MPT_DIAGNOSTICS_PAI";
            resources.ApplyResources(this.DSDBM_MPT_DIAGNOSTICS_PAI, "DSDBM_MPT_DIAGNOSTICS_PAI");
            this.DSDBM_MPT_DIAGNOSTICS_PAI.ID = "DSDBM_MPT_DIAGNOSTICS_PAI";
            this.DSDBM_MPT_DIAGNOSTICS_PAI.LabelWidthFactor = 0.9;
            this.DSDBM_MPT_DIAGNOSTICS_PAI.Name = "DSDBM_MPT_DIAGNOSTICS_PAI";
            this.DSDBM_MPT_DIAGNOSTICS_PAI.NavigatorStream = 0;
            this.DSDBM_MPT_DIAGNOSTICS_PAI.Value = ((short)(System.Convert.ToInt16(0)));
            // 
            // usrctlTriModeDiagnostics
            // 
            this.Controls.Add(this.fraSettings);
            this.Name = "usrctlTriModeDiagnostics";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fraSettings, 0);
            this.fraSettings.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}
#pragma warning restore 1591
