namespace UI
{
    
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlGPSUTM : XPAUserControlBase {
        
        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlGPSUTM() {
            InitializeComponent();
        }
        
        //UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing) {
            try {
                if (disposing && (components != null)) {
                    components.Dispose();
                }
            }
            finally {
                base.Dispose(disposing);
            }
        }
        
        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        
        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlGPSUTM));
            this.fraMercator = new UI.fldFrame();
            this.DSDBM_UTM_CENTRAL_MERIDIAN = new UI.fldTextField();
            this.DSDBM_UTM_ZONE_WIDTH = new UI.fldTextField();
            this.DSDBM_UTM_CENTRAL_SCALE_FACTOR = new UI.fldTextField();
            this.DSDBM_UTM_FALSE_NORTHING = new UI.fldTextField();
            this.DSDBM_UTM_FALSE_EASTING = new UI.fldTextField();
            this.DSDBM_TRANSVERSE_MERCATOR = new UI.fldComboField();
            this.fraEllipsoid = new UI.fldFrame();
            this.DSDBM_UTM_INVERSE_FLATTENING_VALUE = new UI.fldTextField();
            this.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE = new UI.fldTextField();
            this.DSDBM_ELIPSOID_DEFINITION = new UI.fldComboField();
            this.DSDBM_UTM_ENABLED = new UI.fldCheckboxField();
            this.fraMercator.SuspendLayout();
            this.fraEllipsoid.SuspendLayout();
            this.SuspendLayout();
            // 
            // fraMercator
            // 
            this.fraMercator.Controls.Add(this.DSDBM_UTM_CENTRAL_MERIDIAN);
            this.fraMercator.Controls.Add(this.DSDBM_UTM_ZONE_WIDTH);
            this.fraMercator.Controls.Add(this.DSDBM_UTM_CENTRAL_SCALE_FACTOR);
            this.fraMercator.Controls.Add(this.DSDBM_UTM_FALSE_NORTHING);
            this.fraMercator.Controls.Add(this.DSDBM_UTM_FALSE_EASTING);
            this.fraMercator.Controls.Add(this.DSDBM_TRANSVERSE_MERCATOR);
            resources.ApplyResources(this.fraMercator, "fraMercator");
            this.fraMercator.Name = "fraMercator";
            this.fraMercator.TabStop = false;
            // 
            // DSDBM_UTM_CENTRAL_MERIDIAN
            // 
            this.DSDBM_UTM_CENTRAL_MERIDIAN.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_UTM_CENTRAL_MERIDIAN.Caption = "DSDBM_UTM_CENTRAL_MERIDIAN";
            resources.ApplyResources(this.DSDBM_UTM_CENTRAL_MERIDIAN, "DSDBM_UTM_CENTRAL_MERIDIAN");
            this.DSDBM_UTM_CENTRAL_MERIDIAN.ID = "DSDBM_UTM_CENTRAL_MERIDIAN";
            this.DSDBM_UTM_CENTRAL_MERIDIAN.LabelWidthFactor = 0.5;
            this.DSDBM_UTM_CENTRAL_MERIDIAN.Name = "DSDBM_UTM_CENTRAL_MERIDIAN";
            this.DSDBM_UTM_CENTRAL_MERIDIAN.NavigatorStream = 0;
            this.DSDBM_UTM_CENTRAL_MERIDIAN.ReadOnly = false;
            // 
            // DSDBM_UTM_ZONE_WIDTH
            // 
            this.DSDBM_UTM_ZONE_WIDTH.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_UTM_ZONE_WIDTH.Caption = "DSDBM_UTM_ZONE_WIDTH";
            resources.ApplyResources(this.DSDBM_UTM_ZONE_WIDTH, "DSDBM_UTM_ZONE_WIDTH");
            this.DSDBM_UTM_ZONE_WIDTH.ID = "DSDBM_UTM_ZONE_WIDTH";
            this.DSDBM_UTM_ZONE_WIDTH.LabelWidthFactor = 0.5;
            this.DSDBM_UTM_ZONE_WIDTH.Name = "DSDBM_UTM_ZONE_WIDTH";
            this.DSDBM_UTM_ZONE_WIDTH.NavigatorStream = 0;
            this.DSDBM_UTM_ZONE_WIDTH.ReadOnly = false;
            // 
            // DSDBM_UTM_CENTRAL_SCALE_FACTOR
            // 
            this.DSDBM_UTM_CENTRAL_SCALE_FACTOR.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_UTM_CENTRAL_SCALE_FACTOR.Caption = "DSDBM_UTM_CENTRAL_SCALE_FACTOR";
            resources.ApplyResources(this.DSDBM_UTM_CENTRAL_SCALE_FACTOR, "DSDBM_UTM_CENTRAL_SCALE_FACTOR");
            this.DSDBM_UTM_CENTRAL_SCALE_FACTOR.ID = "DSDBM_UTM_CENTRAL_SCALE_FACTOR";
            this.DSDBM_UTM_CENTRAL_SCALE_FACTOR.LabelWidthFactor = 0.5;
            this.DSDBM_UTM_CENTRAL_SCALE_FACTOR.Name = "DSDBM_UTM_CENTRAL_SCALE_FACTOR";
            this.DSDBM_UTM_CENTRAL_SCALE_FACTOR.NavigatorStream = 0;
            this.DSDBM_UTM_CENTRAL_SCALE_FACTOR.ReadOnly = false;
            // 
            // DSDBM_UTM_FALSE_NORTHING
            // 
            this.DSDBM_UTM_FALSE_NORTHING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_UTM_FALSE_NORTHING.Caption = "DSDBM_UTM_FALSE_NORTHING";
            resources.ApplyResources(this.DSDBM_UTM_FALSE_NORTHING, "DSDBM_UTM_FALSE_NORTHING");
            this.DSDBM_UTM_FALSE_NORTHING.ID = "DSDBM_UTM_FALSE_NORTHING";
            this.DSDBM_UTM_FALSE_NORTHING.LabelWidthFactor = 0.5;
            this.DSDBM_UTM_FALSE_NORTHING.Name = "DSDBM_UTM_FALSE_NORTHING";
            this.DSDBM_UTM_FALSE_NORTHING.NavigatorStream = 0;
            this.DSDBM_UTM_FALSE_NORTHING.ReadOnly = false;
            // 
            // DSDBM_UTM_FALSE_EASTING
            // 
            this.DSDBM_UTM_FALSE_EASTING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_UTM_FALSE_EASTING.Caption = "DSDBM_UTM_FALSE_EASTING";
            resources.ApplyResources(this.DSDBM_UTM_FALSE_EASTING, "DSDBM_UTM_FALSE_EASTING");
            this.DSDBM_UTM_FALSE_EASTING.ID = "DSDBM_UTM_FALSE_EASTING";
            this.DSDBM_UTM_FALSE_EASTING.LabelWidthFactor = 0.5;
            this.DSDBM_UTM_FALSE_EASTING.Name = "DSDBM_UTM_FALSE_EASTING";
            this.DSDBM_UTM_FALSE_EASTING.NavigatorStream = 0;
            this.DSDBM_UTM_FALSE_EASTING.ReadOnly = false;
            // 
            // DSDBM_TRANSVERSE_MERCATOR
            // 
            this.DSDBM_TRANSVERSE_MERCATOR.AllowDrop = true;
            this.DSDBM_TRANSVERSE_MERCATOR.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_TRANSVERSE_MERCATOR.Caption = "DSDBM_TRANSVERSE_MERCATOR";
            resources.ApplyResources(this.DSDBM_TRANSVERSE_MERCATOR, "DSDBM_TRANSVERSE_MERCATOR");
            this.DSDBM_TRANSVERSE_MERCATOR.ID = "DSDBM_TRANSVERSE_MERCATOR";
            this.DSDBM_TRANSVERSE_MERCATOR.LabelWidthFactor = 0.05;
            this.DSDBM_TRANSVERSE_MERCATOR.Name = "DSDBM_TRANSVERSE_MERCATOR";
            this.DSDBM_TRANSVERSE_MERCATOR.NavigatorStream = 0;
            // 
            // fraEllipsoid
            // 
            this.fraEllipsoid.Controls.Add(this.DSDBM_UTM_INVERSE_FLATTENING_VALUE);
            this.fraEllipsoid.Controls.Add(this.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE);
            this.fraEllipsoid.Controls.Add(this.DSDBM_ELIPSOID_DEFINITION);
            resources.ApplyResources(this.fraEllipsoid, "fraEllipsoid");
            this.fraEllipsoid.Name = "fraEllipsoid";
            this.fraEllipsoid.TabStop = false;
            // 
            // DSDBM_UTM_INVERSE_FLATTENING_VALUE
            // 
            this.DSDBM_UTM_INVERSE_FLATTENING_VALUE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_UTM_INVERSE_FLATTENING_VALUE.Caption = "DSDBM_UTM_INVERSE_FLATTENING_VALUE";
            resources.ApplyResources(this.DSDBM_UTM_INVERSE_FLATTENING_VALUE, "DSDBM_UTM_INVERSE_FLATTENING_VALUE");
            this.DSDBM_UTM_INVERSE_FLATTENING_VALUE.ID = "DSDBM_UTM_INVERSE_FLATTENING_VALUE";
            this.DSDBM_UTM_INVERSE_FLATTENING_VALUE.LabelWidthFactor = 0.5;
            this.DSDBM_UTM_INVERSE_FLATTENING_VALUE.Name = "DSDBM_UTM_INVERSE_FLATTENING_VALUE";
            this.DSDBM_UTM_INVERSE_FLATTENING_VALUE.NavigatorStream = 0;
            this.DSDBM_UTM_INVERSE_FLATTENING_VALUE.ReadOnly = false;
            // 
            // DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE
            // 
            this.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE.Caption = "DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE";
            resources.ApplyResources(this.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE, "DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE");
            this.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE.ID = "DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE";
            this.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE.LabelWidthFactor = 0.5;
            this.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE.Name = "DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE";
            this.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE.NavigatorStream = 0;
            this.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE.ReadOnly = false;
            // 
            // DSDBM_ELIPSOID_DEFINITION
            // 
            this.DSDBM_ELIPSOID_DEFINITION.AllowDrop = true;
            this.DSDBM_ELIPSOID_DEFINITION.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_ELIPSOID_DEFINITION.Caption = "DSDBM_ELIPSOID_DEFINITION";
            resources.ApplyResources(this.DSDBM_ELIPSOID_DEFINITION, "DSDBM_ELIPSOID_DEFINITION");
            this.DSDBM_ELIPSOID_DEFINITION.ID = "DSDBM_ELIPSOID_DEFINITION";
            this.DSDBM_ELIPSOID_DEFINITION.LabelWidthFactor = 0.05;
            this.DSDBM_ELIPSOID_DEFINITION.Name = "DSDBM_ELIPSOID_DEFINITION";
            this.DSDBM_ELIPSOID_DEFINITION.NavigatorStream = 0;
            // 
            // DSDBM_UTM_ENABLED
            // 
            this.DSDBM_UTM_ENABLED.AllowDrop = true;
            this.DSDBM_UTM_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_UTM_ENABLED.Caption = "DSDBM_UTM_ENABLED";
            resources.ApplyResources(this.DSDBM_UTM_ENABLED, "DSDBM_UTM_ENABLED");
            this.DSDBM_UTM_ENABLED.ID = "DSDBM_UTM_ENABLED";
            this.DSDBM_UTM_ENABLED.LabelWidthFactor = 0.8;
            this.DSDBM_UTM_ENABLED.Name = "DSDBM_UTM_ENABLED";
            this.DSDBM_UTM_ENABLED.NavigatorStream = 0;
            this.DSDBM_UTM_ENABLED.Value = System.Convert.ToInt16(0);
            // 
            // usrctlGPSUTM
            // 
            this.Controls.Add(this.fraMercator);
            this.Controls.Add(this.fraEllipsoid);
            this.Controls.Add(this.DSDBM_UTM_ENABLED);
            this.Name = "usrctlGPSUTM";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.DSDBM_UTM_ENABLED, 0);
            this.Controls.SetChildIndex(this.fraEllipsoid, 0);
            this.Controls.SetChildIndex(this.fraMercator, 0);
            this.fraMercator.ResumeLayout(false);
            this.fraEllipsoid.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        private fldFrame fraMercator;
        private fldTextField DSDBM_UTM_CENTRAL_MERIDIAN;
        private fldTextField DSDBM_UTM_ZONE_WIDTH;
        private fldTextField DSDBM_UTM_CENTRAL_SCALE_FACTOR;
        private fldTextField DSDBM_UTM_FALSE_NORTHING;
        private fldTextField DSDBM_UTM_FALSE_EASTING;
        private fldComboField DSDBM_TRANSVERSE_MERCATOR;
        private fldFrame fraEllipsoid;
        private fldTextField DSDBM_UTM_INVERSE_FLATTENING_VALUE;
        private fldTextField DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE;
        private fldComboField DSDBM_ELIPSOID_DEFINITION;
        private fldCheckboxField DSDBM_UTM_ENABLED;
    }
}
