namespace UI
{
    using global::System.Windows.Forms;
    using Microsoft.VisualBasic.CompilerServices;

    [DesignerGenerated()]
    internal class usrctlAudioServicesApco : XPAUserControlBase
    {
        public usrctlAudioServicesApco()
        {
            InitializeComponent();
            // At this point the radio can be a APCO P25 Site, Apco P25 Mobile, or DTR.
            if (XpaCore.CommonGlobals.IsPortableTier(modProjectGlobals.TransformerInterface.TierName))
            {
                this._layoutPanel.Controls.Remove(this._controlHeadFrame);
                this._layoutPanel.RowCount -= 1;
            }

        }

        //UserControl overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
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
        private global::System.ComponentModel.IContainer components;

        private fldFrame _indicatorsFrame;
        private fldGridField grdAudibleIndicators;
        private fldFrame _scramblerFrame;
        private fldTextField ScramblerFrequency;
        private fldFrame _controlHeadFrame;
        private fldCheckboxField DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL;
        private TableLayoutPanel _layoutPanel;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            global::System.ComponentModel.ComponentResourceManager resources = new global::System.ComponentModel.ComponentResourceManager(typeof(usrctlAudioServicesApco));
            _indicatorsFrame = new fldFrame();
            grdAudibleIndicators = new fldGridField();
            _scramblerFrame = new fldFrame();
            ScramblerFrequency = new fldTextField();
            _controlHeadFrame = new fldFrame();
            DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL = new fldCheckboxField();
            _layoutPanel = new TableLayoutPanel();
            _indicatorsFrame.SuspendLayout();
            _scramblerFrame.SuspendLayout();
            _controlHeadFrame.SuspendLayout();
            _layoutPanel.SuspendLayout();
            SuspendLayout();
            //
            //_indicatorsFrame
            //
            resources.ApplyResources(_indicatorsFrame, "_indicatorsFrame");
            _indicatorsFrame.Controls.Add(grdAudibleIndicators);
            _indicatorsFrame.Name = "_indicatorsFrame";
            _indicatorsFrame.TabStop = false;
            //
            //grdAudibleIndicators
            //
            grdAudibleIndicators.AllowUserToDeleteRows = false;
            resources.ApplyResources(grdAudibleIndicators, "grdAudibleIndicators");
            grdAudibleIndicators.BackColor = global::System.Drawing.SystemColors.Control;
            grdAudibleIndicators.ButtonAdd = false;
            grdAudibleIndicators.ButtonDelete = false;
            grdAudibleIndicators.ButtonRepeat = false;
            grdAudibleIndicators.Fields = "|AudibleIndicators_t9k|4000  |Text|-1|\r\n|EnabledFlag|950   |Combo|0|\r\n|DSDBM_AUDIBLE_" + "INDICATORS_OPTION|2000  |ID Tracker|0|-1";
            grdAudibleIndicators.ID = "grdAudibleIndicators";
            grdAudibleIndicators.Name = "grdAudibleIndicators";
            grdAudibleIndicators.Sortable = false;
            //
            //_scramblerFrame
            //
            resources.ApplyResources(_scramblerFrame, "_scramblerFrame");
            _scramblerFrame.Controls.Add(ScramblerFrequency);
            _scramblerFrame.Name = "_scramblerFrame";
            _scramblerFrame.TabStop = false;
            //
            //ScramblerFrequency
            //
            ScramblerFrequency.BackColor = global::System.Drawing.SystemColors.Control;
            ScramblerFrequency.Caption = "ScramblerFrequency";
            resources.ApplyResources(ScramblerFrequency, "ScramblerFrequency");
            ScramblerFrequency.ID = "ScramblerFrequency";
            ScramblerFrequency.LabelWidthFactor = 0.7d;
            ScramblerFrequency.Name = "ScramblerFrequency";
            ScramblerFrequency.NavigatorStream = 0;
            ScramblerFrequency.ReadOnly = false;
            //
            //_controlHeadFrame
            //
            resources.ApplyResources(_controlHeadFrame, "_controlHeadFrame");
            _controlHeadFrame.Controls.Add(DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL);
            _controlHeadFrame.Name = "_controlHeadFrame";
            _controlHeadFrame.TabStop = false;
            //
            //DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL
            //
            DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.Caption = "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL";
            DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.ID = "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL";
            DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.LabelWidthFactor = 0.7d;
            resources.ApplyResources(DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL, "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL");
            DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.Name = "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL";
            DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.NavigatorStream = 0;
            DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.Value = 0;
            //
            //_layoutPanel
            //
            resources.ApplyResources(_layoutPanel, "_layoutPanel");
            _layoutPanel.Controls.Add(_indicatorsFrame, 0, 0);
            _layoutPanel.Controls.Add(_controlHeadFrame, 0, 2);
            _layoutPanel.Controls.Add(_scramblerFrame, 0, 1);
            _layoutPanel.Name = "_layoutPanel";
            //
            //usrctlAudioServicesApco
            //
            Controls.Add(_layoutPanel);
            Name = "usrctlAudioServicesApco";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(_layoutPanel, 0);
            _indicatorsFrame.ResumeLayout(false);
            _scramblerFrame.ResumeLayout(false);
            _controlHeadFrame.ResumeLayout(false);
            _layoutPanel.ResumeLayout(false);
            ResumeLayout(false);
        }
    }
}
