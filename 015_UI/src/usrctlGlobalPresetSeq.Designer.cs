#pragma warning disable 1591

namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlGlobalPresetSeq : XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlGlobalPresetSeq()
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
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlGlobalPresetSeq));

            this.fraPatch = new fldFrame();
            this.txtGPLineRelease = new fldTextField();
            this.txtPatchSequence = new fldTextField();
            this.txtGPLineCapture = new fldTextField();
            this.fraSelcallBursts = new fldFrame();
            this.idtGPStatusBurst = new fldIdTrackerFieldLegacy();
            this.idtGPTxCallBurst = new fldIdTrackerFieldLegacy();
            this.idtGPCallerIDBurst = new fldIdTrackerFieldLegacy();
            this.idtGPRepeaterBurst = new fldIdTrackerFieldLegacy();
            this.fraDTMF = new fldFrame();
            this.idtGPDTMFSequence = new fldIdTrackerFieldLegacy();
            this.fraPatch.SuspendLayout();
            this.fraSelcallBursts.SuspendLayout();
            this.fraDTMF.SuspendLayout();
            this.SuspendLayout();
            // 
            // fraPatch
            // 
            this.fraPatch.Controls.Add(this.txtGPLineRelease);
            this.fraPatch.Controls.Add(this.txtPatchSequence);
            this.fraPatch.Controls.Add(this.txtGPLineCapture);
            resources.ApplyResources(this.fraPatch, "fraPatch");
            this.fraPatch.Name = "fraPatch";
            this.fraPatch.TabStop = false;
            // 
            // txtGPLineRelease
            // 
            this.txtGPLineRelease.BackColor = System.Drawing.SystemColors.Control;
            this.txtGPLineRelease.Caption = "DSDBM_GLOBAL_PRESET_LINE_RELEASE";
            resources.ApplyResources(this.txtGPLineRelease, "txtGPLineRelease");
            this.txtGPLineRelease.ID = "DSDBM_GLOBAL_PRESET_LINE_RELEASE";
            this.txtGPLineRelease.LabelWidthFactor = 0.5;
            this.txtGPLineRelease.Name = "txtGPLineRelease";
            this.txtGPLineRelease.NavigatorStream = 0;
            this.txtGPLineRelease.ReadOnly = false;
            // 
            // txtPatchSequence
            // 
            this.txtPatchSequence.BackColor = System.Drawing.SystemColors.Control;
            this.txtPatchSequence.Caption = "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE";
            resources.ApplyResources(this.txtPatchSequence, "txtPatchSequence");
            this.txtPatchSequence.ID = "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE";
            this.txtPatchSequence.LabelWidthFactor = 0.25;
            this.txtPatchSequence.Name = "txtPatchSequence";
            this.txtPatchSequence.NavigatorStream = 0;
            this.txtPatchSequence.ReadOnly = false;
            // 
            // txtGPLineCapture
            // 
            this.txtGPLineCapture.BackColor = System.Drawing.SystemColors.Control;
            this.txtGPLineCapture.Caption = "DSDBM_GLOBAL_PRESET_LINE_CAPTURE";
            resources.ApplyResources(this.txtGPLineCapture, "txtGPLineCapture");
            this.txtGPLineCapture.ID = "DSDBM_GLOBAL_PRESET_LINE_CAPTURE";
            this.txtGPLineCapture.LabelWidthFactor = 0.5;
            this.txtGPLineCapture.Name = "txtGPLineCapture";
            this.txtGPLineCapture.NavigatorStream = 0;
            this.txtGPLineCapture.ReadOnly = false;
            // 
            // fraSelcallBursts
            // 
            this.fraSelcallBursts.Controls.Add(this.idtGPStatusBurst);
            this.fraSelcallBursts.Controls.Add(this.idtGPTxCallBurst);
            this.fraSelcallBursts.Controls.Add(this.idtGPCallerIDBurst);
            this.fraSelcallBursts.Controls.Add(this.idtGPRepeaterBurst);
            resources.ApplyResources(this.fraSelcallBursts, "fraSelcallBursts");
            this.fraSelcallBursts.Name = "fraSelcallBursts";
            this.fraSelcallBursts.TabStop = false;
            // 
            // idtGPStatusBurst
            // 
            this.idtGPStatusBurst.AllowDrop = true;
            this.idtGPStatusBurst.BackColor = System.Drawing.SystemColors.Control;
            this.idtGPStatusBurst.Caption = "DSDBM_GLOBAL_PRESET_STATUS_BURST";
            resources.ApplyResources(this.idtGPStatusBurst, "idtGPStatusBurst");
            this.idtGPStatusBurst.ID = "DSDBM_GLOBAL_PRESET_STATUS_BURST";
            this.idtGPStatusBurst.LabelWidthFactor = 0.5;
            this.idtGPStatusBurst.Name = "idtGPStatusBurst";
            this.idtGPStatusBurst.NavigatorStream = 0;
            // 
            // idtGPTxCallBurst
            // 
            this.idtGPTxCallBurst.AllowDrop = true;
            this.idtGPTxCallBurst.BackColor = System.Drawing.SystemColors.Control;
            this.idtGPTxCallBurst.Caption = "DSDBM_GLOBAL_PRESET_TX_CALL_BURST";
            resources.ApplyResources(this.idtGPTxCallBurst, "idtGPTxCallBurst");
            this.idtGPTxCallBurst.ID = "DSDBM_GLOBAL_PRESET_TX_CALL_BURST";
            this.idtGPTxCallBurst.LabelWidthFactor = 0.5;
            this.idtGPTxCallBurst.Name = "idtGPTxCallBurst";
            this.idtGPTxCallBurst.NavigatorStream = 0;
            // 
            // idtGPCallerIDBurst
            // 
            this.idtGPCallerIDBurst.AllowDrop = true;
            this.idtGPCallerIDBurst.BackColor = System.Drawing.SystemColors.Control;
            this.idtGPCallerIDBurst.Caption = "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST";
            resources.ApplyResources(this.idtGPCallerIDBurst, "idtGPCallerIDBurst");
            this.idtGPCallerIDBurst.ID = "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST";
            this.idtGPCallerIDBurst.LabelWidthFactor = 0.5;
            this.idtGPCallerIDBurst.Name = "idtGPCallerIDBurst";
            this.idtGPCallerIDBurst.NavigatorStream = 0;
            // 
            // idtGPRepeaterBurst
            // 
            this.idtGPRepeaterBurst.AllowDrop = true;
            this.idtGPRepeaterBurst.BackColor = System.Drawing.SystemColors.Control;
            this.idtGPRepeaterBurst.Caption = "DSDBM_GLOBAL_PRESET_REPEATER_BURST";
            resources.ApplyResources(this.idtGPRepeaterBurst, "idtGPRepeaterBurst");
            this.idtGPRepeaterBurst.ID = "DSDBM_GLOBAL_PRESET_REPEATER_BURST";
            this.idtGPRepeaterBurst.LabelWidthFactor = 0.5;
            this.idtGPRepeaterBurst.Name = "idtGPRepeaterBurst";
            this.idtGPRepeaterBurst.NavigatorStream = 0;
            // 
            // fraDTMF
            // 
            this.fraDTMF.Controls.Add(this.idtGPDTMFSequence);
            resources.ApplyResources(this.fraDTMF, "fraDTMF");
            this.fraDTMF.Name = "fraDTMF";
            this.fraDTMF.TabStop = false;
            // 
            // idtGPDTMFSequence
            // 
            this.idtGPDTMFSequence.AllowDrop = true;
            this.idtGPDTMFSequence.BackColor = System.Drawing.SystemColors.Control;
            this.idtGPDTMFSequence.Caption = "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE";
            resources.ApplyResources(this.idtGPDTMFSequence, "idtGPDTMFSequence");
            this.idtGPDTMFSequence.ID = "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE";
            this.idtGPDTMFSequence.LabelWidthFactor = 0.25;
            this.idtGPDTMFSequence.Name = "idtGPDTMFSequence";
            this.idtGPDTMFSequence.NavigatorStream = 0;
            // 
            // usrctlGlobalPresetSeq
            // 
            this.Controls.Add(this.fraPatch);
            this.Controls.Add(this.fraSelcallBursts);
            this.Controls.Add(this.fraDTMF);
            this.Name = "usrctlGlobalPresetSeq";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fraDTMF, 0);
            this.Controls.SetChildIndex(this.fraSelcallBursts, 0);
            this.Controls.SetChildIndex(this.fraPatch, 0);
            this.fraPatch.ResumeLayout(false);
            this.fraSelcallBursts.ResumeLayout(false);
            this.fraDTMF.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private fldFrame fraPatch;
        private fldTextField txtGPLineRelease;
        private fldTextField txtPatchSequence;
        private fldTextField txtGPLineCapture;
        private fldFrame fraSelcallBursts;
        private fldIdTrackerFieldLegacy idtGPStatusBurst;
        private fldIdTrackerFieldLegacy idtGPTxCallBurst;
        private fldIdTrackerFieldLegacy idtGPCallerIDBurst;
        private fldIdTrackerFieldLegacy idtGPRepeaterBurst;
        private fldFrame fraDTMF;
        private fldIdTrackerFieldLegacy idtGPDTMFSequence;
    }
}
