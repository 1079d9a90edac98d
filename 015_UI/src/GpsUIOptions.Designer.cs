namespace UI
{
    using System.Diagnostics;
    using System.Drawing;
    using System.Windows.Forms;
    
    /// <summary>
    /// This is the class for the GPS UI settings.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class GpsUIOptions : UserControl
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Initializes a new instance of the GpsUIOptions class.
        /// </summary>
        public GpsUIOptions()
        {
            this.InitializeComponent();
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">is true if managed resources should be disposed; otherwise, false.</param>
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && this.components != null)
                {
                    this.components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }
        
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(GpsUIOptions));
            this._gpsOptionsFrame = new System.Windows.Forms.GroupBox();
            this._gpsDisplayOptionsFrame = new fldFrame();
            this.GpsDisplayOptions = new fldGridField();
            this.fldDsdbmUiMeasurementUnits = new fldComboField();
            this._gpsOptionsFrame.SuspendLayout();
            this._gpsDisplayOptionsFrame.SuspendLayout();
            this.SuspendLayout();
            // 
            // _gpsOptionsFrame
            // 
            resources.ApplyResources(this._gpsOptionsFrame, "_gpsOptionsFrame");
            this._gpsOptionsFrame.Controls.Add(this.fldDsdbmUiMeasurementUnits);
            this._gpsOptionsFrame.Name = "_gpsOptionsFrame";
            this._gpsOptionsFrame.TabStop = false;
            // 
            // _gpsDisplayOptionsFrame
            // 
            resources.ApplyResources(this._gpsDisplayOptionsFrame, "_gpsDisplayOptionsFrame");
            this._gpsDisplayOptionsFrame.Controls.Add(this.GpsDisplayOptions);
            this._gpsDisplayOptionsFrame.Name = "_gpsDisplayOptionsFrame";
            this._gpsDisplayOptionsFrame.TabStop = false;
            // 
            // GpsDisplayOptions
            // 
            this.GpsDisplayOptions.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.GpsDisplayOptions, "GpsDisplayOptions");
            this.GpsDisplayOptions.BackColor = System.Drawing.SystemColors.Control;
            this.GpsDisplayOptions.ButtonAdd = true;
            this.GpsDisplayOptions.ButtonDelete = true;
            this.GpsDisplayOptions.ButtonRepeat = false;
            this.GpsDisplayOptions.CanReorderRows = true;
            this.GpsDisplayOptions.Fields = "|DSDBM_GPS_DISPLAY_OPTION|0   |Combo|0|-1";
            this.GpsDisplayOptions.ID = "GpsDisplayOptions";
            this.GpsDisplayOptions.Name = "GpsDisplayOptions";
            this.GpsDisplayOptions.Sortable = false;
            // 
            // fldDsdbmUiMeasurementUnits
            // 
            this.fldDsdbmUiMeasurementUnits.AllowDrop = true;
            this.fldDsdbmUiMeasurementUnits.BackColor = System.Drawing.SystemColors.Control;
            this.fldDsdbmUiMeasurementUnits.Caption = "DSDBM_UI_MEASUREMENT_UNITS";
            this.fldDsdbmUiMeasurementUnits.ID = "DSDBM_UI_MEASUREMENT_UNITS";
            this.fldDsdbmUiMeasurementUnits.LabelWidthFactor = 0.6;
            resources.ApplyResources(this.fldDsdbmUiMeasurementUnits, "fldDsdbmUiMeasurementUnits");
            this.fldDsdbmUiMeasurementUnits.Name = "fldDsdbmUiMeasurementUnits";
            this.fldDsdbmUiMeasurementUnits.NavigatorStream = 0;
            // 
            // GpsUIOptions
            // 
            resources.ApplyResources(this, "$this");
            this.Controls.Add(this._gpsDisplayOptionsFrame);
            this.Controls.Add(this._gpsOptionsFrame);
            this.MinimumSize = new System.Drawing.Size(420, 240);
            this.Name = "GpsUIOptions";
            this._gpsOptionsFrame.ResumeLayout(false);
            this._gpsDisplayOptionsFrame.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        
        #region Windows Form Designer generated code

        internal System.Windows.Forms.GroupBox _gpsOptionsFrame;
    
        /// <summary>
        /// Gets or sets Measurement units.
        /// </summary>
        internal fldComboField fldDsdbmUiMeasurementUnits;

        /// <summary>
        /// gets or setss the _gpsDisplayOptionsFrame
        /// </summary>
        internal fldFrame _gpsDisplayOptionsFrame;

        /// <summary>
        /// gets or sets the GpsDisplayOptions
        /// </summary>
        private fldGridField GpsDisplayOptions;
        #endregion
    }
}
