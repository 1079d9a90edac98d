using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.ComponentModel;
using System.Diagnostics;


namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlAudioServicesTriModeMobile : XPAUserControlBase
	{
		private System.ComponentModel.IContainer components;
		[DebuggerNonUserCode()]
		public usrctlAudioServicesTriModeMobile() : base()
		{
			this.InitializeComponent();
		}
		//UserControl overrides dispose to clean up the component list.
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
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlAudioServicesTriModeMobile));
            this.fraIndicators = new fldFrame();
            this.grdAudibleIndicators = new fldGridField();
            this.fldFrame1 = new fldFrame();
			this.ScramblerFrequency = new fldTextField();
			this.FldFrame2 = new fldFrame();
			this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE = new fldTextField();
			this.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA = new fldCheckboxField();
			this._controlHeadFrame = new fldFrame();
			this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL = new fldCheckboxField();
			this.fraIndicators.SuspendLayout();
			this.fldFrame1.SuspendLayout();
			this.FldFrame2.SuspendLayout();
			this._controlHeadFrame.SuspendLayout();
			this.SuspendLayout();
			//fraIndicators
            this.fraIndicators.Controls.Add(this.grdAudibleIndicators);
            resources.ApplyResources(this.fraIndicators, "fraIndicators");
            this.fraIndicators.Name = "fraIndicators";
            this.fraIndicators.TabStop = false;
            //grdAudibleIndicators
            this.grdAudibleIndicators.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.grdAudibleIndicators, "grdAudibleIndicators");
            this.grdAudibleIndicators.BackColor = System.Drawing.SystemColors.Control;
            this.grdAudibleIndicators.ButtonAdd = false;
            this.grdAudibleIndicators.ButtonDelete = false;
            this.grdAudibleIndicators.ButtonRepeat = false;
            this.grdAudibleIndicators.Fields = "|AudibleIndicators_t9k|4000  |Text|-1|\r\n|EnabledFlag|950   |Combo|0|\r\n|DSDBM_AU" + "DIBLE_INDICATORS_OPTION|2000  |ID Tracker|0|-1";
            this.grdAudibleIndicators.ID = "grdAudibleIndicators";
            this.grdAudibleIndicators.Name = "grdAudibleIndicators";
            this.grdAudibleIndicators.Sortable = false;
			//fldFrame1
            this.fldFrame1.Controls.Add(this.ScramblerFrequency);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
			//ScramblerFrequency
			this.ScramblerFrequency.BackColor = System.Drawing.SystemColors.Control;
			this.ScramblerFrequency.Caption = "ScramblerFrequency";
            resources.ApplyResources(this.ScramblerFrequency, "ScramblerFrequency");
			this.ScramblerFrequency.ID = "ScramblerFrequency";
			this.ScramblerFrequency.LabelWidthFactor = 0.75;
			this.ScramblerFrequency.Name = "ScramblerFrequency";
			this.ScramblerFrequency.NavigatorStream = ((short) (0) );
            this.ScramblerFrequency.ReadOnly = false;
			//FldFrame2
            this.FldFrame2.Controls.Add(this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE);
            this.FldFrame2.Controls.Add(this.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA);
            resources.ApplyResources(this.FldFrame2, "FldFrame2");
            this.FldFrame2.Name = "FldFrame2";
            this.FldFrame2.TabStop = false;
			//DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA
			this.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.Caption = "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA";
			this.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.ID = "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA";
			this.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.LabelWidthFactor = 0.8;
            resources.ApplyResources(this.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA, "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA");
			this.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.Name = "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA";
			this.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.NavigatorStream = ((short) (0) );
			this.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.Value = 0;
            //DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE
            this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.Caption = "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE";
            resources.ApplyResources(this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE, "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE");
            this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.ID = "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE";
            this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.LabelWidthFactor = 0.8;
            this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.Name = "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE";
            this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.NavigatorStream = ((short)(0));
            this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.ReadOnly = false;
            //DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL
            this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.Caption = "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL";
            this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.ID = "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL";
            this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.LabelWidthFactor = 0.75;
            resources.ApplyResources(this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL, "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL");
            this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.Name = "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL";
            this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.NavigatorStream = ((short)(0));
            this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.Value = 0;
            //_controlHeadFrame
            this._controlHeadFrame.Controls.Add(this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL);
            resources.ApplyResources(this._controlHeadFrame, "_controlHeadFrame");
            this._controlHeadFrame.Name = "_controlHeadFrame";
            this._controlHeadFrame.TabStop = false;
            //usrctlAudioServicesTriModeMobile
            this.Controls.Add(this._controlHeadFrame);
            this.Controls.Add(this.FldFrame2);
            this.Controls.Add(this.fraIndicators);
            this.Controls.Add(this.fldFrame1);
            this.Name = "usrctlAudioServicesTriModeMobile";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldFrame1, 0);
            this.Controls.SetChildIndex(this.fraIndicators, 0);
            this.Controls.SetChildIndex(this.FldFrame2, 0);
            this.Controls.SetChildIndex(this._controlHeadFrame, 0);
            this.fraIndicators.ResumeLayout(false);
            this.fldFrame1.ResumeLayout(false);
            this.FldFrame2.ResumeLayout(false);
            this._controlHeadFrame.ResumeLayout(false);
            this.ResumeLayout(false);
		}
		private fldFrame fraIndicators;
		private fldGridField grdAudibleIndicators;
		private fldFrame fldFrame1;
		private fldTextField ScramblerFrequency;
		private fldFrame _controlHeadFrame;
		private fldFrame FldFrame2;
		internal fldCheckboxField DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA;
		private fldTextField DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE;
		private fldCheckboxField DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL;
	}
}
