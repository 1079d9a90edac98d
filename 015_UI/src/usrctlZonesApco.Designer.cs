using System;
using System.Diagnostics;
using XpaCore;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

using System.Diagnostics.CodeAnalysis;
namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctlZonesApco : UI.XPAUserControlBase
    {
        private void ImportButtonClick(object sender, EventArgs e)
        {
            System.Windows.Forms.OpenFileDialog dialog = new System.Windows.Forms.OpenFileDialog();
            dialog.Filter = TerminalSupportSoftwareResources.Properties.Resources.ExtFilterForXmlFiles;
            if (dialog.ShowDialog() != System.Windows.Forms.DialogResult.OK)
            {
                return;
            }
            modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_ZONE_CHANNEL_GROUP_IMPORT_FILENAME", dialog.FileName, 1, true, false, true);
            modProjectGlobals.TransformerInterface.BeginExecuteTrigger("DSDBM_ZONE_CHANNEL_GROUP_IMPORT", 1, new object[0]);
        }

        private void usrctlZonesApco_Load(object sender, EventArgs e)
        {
            if (!CommonGlobals.IsTriModeProgTier(modProjectGlobals.TransformerInterface.TierName))
            {
                this._importButton.Visible = false;
            }
        }

        //UserControl overrides dispose to clean up the component list.
    [DebuggerNonUserCode()]
        public usrctlZonesApco() : base()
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
        private fldGridField fldGridZones;
        private fldPageNavigator fldNavZone;
        private System.Windows.Forms.Button _importButton;
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
    [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlZonesApco));
            this.fldGridZones = new fldGridField();
            this.fldNavZone = new fldPageNavigator();
            this._importButton = new System.Windows.Forms.Button();
            this.SuspendLayout();
            //
            //fldGridZones
            //
            this.fldGridZones.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.fldGridZones, "fldGridZones");
            this.fldGridZones.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridZones.ButtonAdd = false;
            this.fldGridZones.ButtonDelete = false;
            this.fldGridZones.ButtonRepeat = false;
            this.fldGridZones.CanReorderRows = true;
            this.fldGridZones.Fields = "|ZoneID|650   |Text|-1||ZoneLabel|0     |Text|0|";
            this.fldGridZones.ID = "Zones";
            this.fldGridZones.Name = "fldGridZones";
            this.fldGridZones.Sortable = false;
            //
            //fldNavZone
            //
            resources.ApplyResources(this.fldNavZone, "fldNavZone");
            this.fldNavZone.BackColor = System.Drawing.SystemColors.Control;
            this.fldNavZone.ButtonAdd = true;
            this.fldNavZone.ButtonDelete = true;
            this.fldNavZone.ButtonRepeat = false;
            this.fldNavZone.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldNavZone.GridControl = this.fldGridZones;
            this.fldNavZone.GridID = "Zones";
            this.fldNavZone.GuideUIID = "ZoneLabel";
            this.fldNavZone.NumberRecords = 0;
            this.fldNavZone.Name = "fldNavZone";
            this.fldNavZone.NavigatorStream = 2;
            this.fldNavZone.Position = 0;
            this.fldNavZone.PositionStorageUIID = "CurrentZoneNr";
            this.fldNavZone.SubNavigator = "";
            //
            //_importButton
            //
            resources.ApplyResources(this._importButton, "_importButton");
            this._importButton.Name = "_importButton";
            this._importButton.UseVisualStyleBackColor = true;
            this._importButton.Click += new System.EventHandler(this.ImportButtonClick);

            //
            //usrctlZonesApco
            //
            this.Controls.Add(this._importButton);
            this.Controls.Add(this.fldGridZones);
            this.Controls.Add(this.fldNavZone);
            this.Name = "usrctlZonesApco";
            resources.ApplyResources(this, "$this");
            this.Load += new System.EventHandler(this.usrctlZonesApco_Load);
            this.Controls.SetChildIndex(this.fldNavZone, 0);
            this.Controls.SetChildIndex(this.fldGridZones, 0);
            this.Controls.SetChildIndex(this._importButton, 0);
            this.ResumeLayout(false);

        }
    }
}
