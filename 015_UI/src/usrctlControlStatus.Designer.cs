using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Resources;
using System.Diagnostics;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.Versioning;
namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlControlStatus : XPAUserControlBase
    {

        [DebuggerNonUserCode()]
        public usrctlControlStatus()
        {
            InitializeComponent();
        }

        // UserControl overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        override protected void Dispose(bool disposing)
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

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        private UI.fldGridField ControlStatusGrid;
        private UI.fldPageNavigator fldPageNavigator1;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlControlStatus));
            this.ControlStatusGrid = new UI.fldGridField();
            this.fldPageNavigator1 = new UI.fldPageNavigator();
            this.SuspendLayout();
            // 
            // ControlStatusGrid
            // 
            this.ControlStatusGrid.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.ControlStatusGrid, "ControlStatusGrid");
            this.ControlStatusGrid.BackColor = System.Drawing.SystemColors.Control;
            this.ControlStatusGrid.ButtonAdd = true;
            this.ControlStatusGrid.ButtonDelete = true;
            this.ControlStatusGrid.ButtonRepeat = false;
            this.ControlStatusGrid.Fields = "|ControlStatusValue|1700  |ID Tracker|0||ControlStatusType|2300  |Combo|0||Contro" +
    "lStatusRx|2000  |Combo|0||ControlStatusTx|0     |Combo|0|";
            this.ControlStatusGrid.ID = "ControlStatus9000";
            this.ControlStatusGrid.Name = "ControlStatusGrid";
            // 
            // fldPageNavigator1
            // 
            resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
            this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            this.fldPageNavigator1.ButtonAdd = false;
            this.fldPageNavigator1.ButtonDelete = false;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = null;
            this.fldPageNavigator1.GuideUIID = "SignalSystemId_t9k";
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentSelcallNumber";
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlControlStatus
            // 
            this.Controls.Add(this.ControlStatusGrid);
            this.Controls.Add(this.fldPageNavigator1);
            this.Name = "usrctlControlStatus";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.Controls.SetChildIndex(this.ControlStatusGrid, 0);
            this.ResumeLayout(false);

        }
    }
}
