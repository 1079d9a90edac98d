namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctl16WaySelectorApco : XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctl16WaySelectorApco()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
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

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctl16WaySelectorApco));
            this.DSDBM_16_WAY_SELECTOR_TYPE = new fldComboField();
            this.fldGridField1 = new fldGridField();
            this.fldNavZone = new fldPageNavigator();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.TableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_16_WAY_SELECTOR_TYPE
            // 
            this.DSDBM_16_WAY_SELECTOR_TYPE.AllowDrop = true;
            this.DSDBM_16_WAY_SELECTOR_TYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_16_WAY_SELECTOR_TYPE.Caption = "DSDBM_16_WAY_SELECTOR_TYPE";
            resources.ApplyResources(this.DSDBM_16_WAY_SELECTOR_TYPE, "DSDBM_16_WAY_SELECTOR_TYPE");
            this.DSDBM_16_WAY_SELECTOR_TYPE.ID = "DSDBM_16_WAY_SELECTOR_TYPE";
            this.DSDBM_16_WAY_SELECTOR_TYPE.LabelWidthFactor = 0.5d;
            this.DSDBM_16_WAY_SELECTOR_TYPE.Name = "DSDBM_16_WAY_SELECTOR_TYPE";
            this.DSDBM_16_WAY_SELECTOR_TYPE.NavigatorStream = 1;
            // 
            // fldGridField1
            // 
            this.fldGridField1.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = false;
            this.fldGridField1.ButtonDelete = false;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = "|DSDBM_16_WAY_POSITION|1500  |Text|0|0" + Microsoft.VisualBasic.Strings.ChrW(13) + Microsoft.VisualBasic.Strings.ChrW(10) + "|DSDBM_16_WAY_POINTER_1|0     |ID Tracker|0|0";
            this.fldGridField1.ID = "16WaySelector";
            this.fldGridField1.Name = "fldGridField1";
            this.fldGridField1.Sortable = false;
            // 
            // fldNavZone
            // 
            this.fldNavZone.BackColor = System.Drawing.SystemColors.Control;
            this.fldNavZone.ButtonAdd = false;
            this.fldNavZone.ButtonDelete = false;
            this.fldNavZone.ButtonRepeat = false;
            this.fldNavZone.Cursor = System.Windows.Forms.Cursors.Default;
            resources.ApplyResources(this.fldNavZone, "fldNavZone");
            this.fldNavZone.GridControl = null;
            this.fldNavZone.GridID = "Zones";
            this.fldNavZone.GuideUIID = "ZoneLabel";
            this.fldNavZone.NumberRecords = 0;
            this.fldNavZone.Name = "fldNavZone";
            this.fldNavZone.NavigatorStream = 1;
            this.fldNavZone.Position = 0;
            this.fldNavZone.PositionStorageUIID = "CurrentZoneNr";
            this.fldNavZone.SubNavigator = "";
            // 
            // TableLayoutPanel1
            // 
            resources.ApplyResources(this.TableLayoutPanel1, "TableLayoutPanel1");
            this.TableLayoutPanel1.Controls.Add(this.fldNavZone, 0, 2);
            this.TableLayoutPanel1.Controls.Add(this.fldGridField1, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.DSDBM_16_WAY_SELECTOR_TYPE, 0, 1);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // usrctl16WaySelectorApco
            // 
            this.Controls.Add(this.TableLayoutPanel1);
            base.Name = "usrctl16WaySelectorApco";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TableLayoutPanel1, 0);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private fldComboField DSDBM_16_WAY_SELECTOR_TYPE;
        private fldGridField fldGridField1;
        private fldPageNavigator fldNavZone;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
    }
}
