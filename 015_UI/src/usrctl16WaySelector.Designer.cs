using System.Diagnostics;
using XpaCore;
using Microsoft.VisualBasic;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

using System.Diagnostics.CodeAnalysis;
namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctl16WaySelector : UI.XPAUserControlBase
    {

        //UserControl overrides dispose to clean up the component list.
    [DebuggerNonUserCode()]
        public usrctl16WaySelector() : base()
        {

            //This call is required by the Windows Form Designer.
            this.InitializeComponent();
        }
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

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        private fldComboField DSDBM_16_WAY_SELECTOR_TYPE;
        private fldGridField fldGridField1;
        private fldPageNavigator fldNavZone;
        internal TableLayoutPanel TableLayoutPanel1;
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
    [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctl16WaySelector));
            this.DSDBM_16_WAY_SELECTOR_TYPE = new fldComboField();
            this.fldGridField1 = new fldGridField();
            this.fldNavZone = new fldPageNavigator();
            this.TableLayoutPanel1 = new TableLayoutPanel();
            this.TableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            //
            //DSDBM_16_WAY_SELECTOR_TYPE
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
            //fldGridField1
            //
            this.fldGridField1.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = false;
            this.fldGridField1.ButtonDelete = false;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = string.Concat(new object[] {
                "|DSDBM_16_WAY_POSITION|1500  |Text|0|0",
                Strings.ChrW(13),
                Strings.ChrW(10),
                "|DSDBM_16_WAY_CHANNEL_LABEL|1500  |Text|0|0",
                Strings.ChrW(13),
                Strings.ChrW(10),
                "|DSDBM_16_WAY_POINTER_1|0     |ID Tracker|0|0"});
            this.fldGridField1.ID = "16WaySelector";
            this.fldGridField1.Name = "fldGridField1";
            this.fldGridField1.Sortable = false;
            //
            //fldNavZone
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
            //TableLayoutPanel1
            //
            resources.ApplyResources(this.TableLayoutPanel1, "TableLayoutPanel1");
            this.TableLayoutPanel1.Controls.Add(this.fldNavZone, 0, 2);
            this.TableLayoutPanel1.Controls.Add(this.fldGridField1, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.DSDBM_16_WAY_SELECTOR_TYPE, 0, 1);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            //
            //usrctl16WaySelector
            //
            this.Controls.Add(this.TableLayoutPanel1);
            this.Name = "usrctl16WaySelector";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TableLayoutPanel1, 0);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}
