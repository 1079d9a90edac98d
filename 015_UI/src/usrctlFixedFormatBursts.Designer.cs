#pragma warning disable 1591

namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlFixedFormatBursts : XPAUserControlBase
    {
        private System.ComponentModel.IContainer components;

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlFixedFormatBursts()
            : base()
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

        //Required by the Windows Form Designer

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlFixedFormatBursts));


            this.fldPageNavigator1 = new fldPageNavigator();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            grdLeadIn = new fldGridField();
            grdRepeater = new fldGridField();
            grdTxCall = new fldGridField();
            grdStatus = new fldGridField();
            grdCallerID = new fldGridField();
            grdRepeaterAccess = new fldGridField();
            this.TableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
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
            // TableLayoutPanel1
            // 
            resources.ApplyResources(this.TableLayoutPanel1, "TableLayoutPanel1");
            this.TableLayoutPanel1.Controls.Add(this.grdLeadIn, 0, 2);
            this.TableLayoutPanel1.Controls.Add(this.grdRepeater, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.grdTxCall, 1, 0);
            this.TableLayoutPanel1.Controls.Add(this.grdStatus, 2, 0);
            this.TableLayoutPanel1.Controls.Add(this.grdCallerID, 0, 1);
            this.TableLayoutPanel1.Controls.Add(this.grdRepeaterAccess, 1, 2);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // grdLeadIn
            // 
            grdLeadIn.AllowUserToDeleteRows = false;
            grdLeadIn.BackColor = System.Drawing.SystemColors.Control;
            grdLeadIn.ButtonAdd = false;
            grdLeadIn.ButtonDelete = false;
            grdLeadIn.ButtonRepeat = false;
            resources.ApplyResources(this.grdLeadIn, "grdLeadIn");
            grdLeadIn.Fields = "|BurstSequence5_t9k|0|Text|0|";
            grdLeadIn.ID = "Lead-In-ToneGrid";
            grdLeadIn.Name = "grdLeadIn";
            // 
            // grdRepeater
            // 
            grdRepeater.AllowUserToDeleteRows = false;
            grdRepeater.BackColor = System.Drawing.SystemColors.Control;
            grdRepeater.ButtonAdd = false;
            grdRepeater.ButtonDelete = false;
            grdRepeater.ButtonRepeat = false;
            resources.ApplyResources(grdRepeater, "grdRepeater");
            grdRepeater.Fields = "|BurstSequence0_t9k|0     |Text|0|";
            grdRepeater.ID = "RepeaterBurstGrid";
            grdRepeater.Name = "grdRepeater";
            // 
            // grdTxCall
            // 
            grdTxCall.AllowUserToDeleteRows = false;
            grdTxCall.BackColor = System.Drawing.SystemColors.Control;
            grdTxCall.ButtonAdd = false;
            grdTxCall.ButtonDelete = false;
            grdTxCall.ButtonRepeat = false;
            resources.ApplyResources(grdTxCall, "grdTxCall");
            grdTxCall.Fields = "|BurstSequence2_t9k|0|Text|0|";
            grdTxCall.ID = "TxCallGrid";
            grdTxCall.Name = "grdTxCall";
            this.TableLayoutPanel1.SetRowSpan(grdTxCall, 2);
            // 
            // grdStatus
            // 
            grdStatus.AllowUserToDeleteRows = false;
            grdStatus.BackColor = System.Drawing.SystemColors.Control;
            grdStatus.ButtonAdd = false;
            grdStatus.ButtonDelete = false;
            grdStatus.ButtonRepeat = false;
            resources.ApplyResources(grdStatus, "grdStatus");
            grdStatus.Fields = "|BurstSequence3_t9k|0|Text|0|";
            grdStatus.ID = "StatusBursGrid";
            grdStatus.Name = "grdStatus";
            this.TableLayoutPanel1.SetRowSpan(grdStatus, 3);
            // 
            // grdCallerID
            // 
            grdCallerID.AllowUserToDeleteRows = false;
            grdCallerID.BackColor = System.Drawing.SystemColors.Control;
            grdCallerID.ButtonAdd = false;
            grdCallerID.ButtonDelete = false;
            grdCallerID.ButtonRepeat = false;
            resources.ApplyResources(grdCallerID, "grdCallerID");
            grdCallerID.Fields = "|BurstSequence1_t9k|0|Text|0|";
            grdCallerID.ID = "CallerIDGrid";
            grdCallerID.Name = "grdCallerID";
            // 
            // grdRepeaterAccess
            // 
            grdRepeaterAccess.AllowUserToDeleteRows = false;
            grdRepeaterAccess.BackColor = System.Drawing.SystemColors.Control;
            grdRepeaterAccess.ButtonAdd = false;
            grdRepeaterAccess.ButtonDelete = false;
            grdRepeaterAccess.ButtonRepeat = false;
            resources.ApplyResources(grdRepeaterAccess, "grdRepeaterAccess");
            grdRepeaterAccess.Fields = "|BurstSequence4_t9k|0|Text|0|";
            grdRepeaterAccess.ID = "RepeaterAccessToneGrid";
            grdRepeaterAccess.Name = "grdRepeaterAccess";
            // 
            // usrctlFixedFormatBursts
            // 
            this.Controls.Add(this.TableLayoutPanel1);
            this.Controls.Add(this.fldPageNavigator1);
            this.Name = "usrctlFixedFormatBursts";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.Controls.SetChildIndex(this.TableLayoutPanel1, 0);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        private fldPageNavigator fldPageNavigator1;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        private fldGridField grdRepeater;
        private fldGridField grdTxCall;
        private fldGridField grdLeadIn;
        private fldGridField grdStatus;
        private fldGridField grdCallerID;
        private fldGridField grdRepeaterAccess;
    }
}
