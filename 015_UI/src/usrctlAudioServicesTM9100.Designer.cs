using System.ComponentModel;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Windows.Forms;
using Garteno.Utilities;

namespace UI
{
	[DesignerGenerated()]
	internal class usrctlAudioServicesTM9100 : XPAUserControlBase
	{
		[DebuggerNonUserCode()]
		public usrctlAudioServicesTM9100()
		{
			InitializeComponent();
		}

		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			} finally {
				base.Dispose(disposing);
			}
		}

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;

		private fldFrame fraIndicators;
		private fldGridField grdAudibleIndicators;
		private fldFrame fldFrame1;
		private fldTextField ScramblerFrequency;
		private fldFrame FldFrame2;
		internal fldCheckboxField DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL;

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.
		//Do not modify it using the code editor.
		[DebuggerStepThrough()]
		[SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlAudioServicesTM9100));
			this.fraIndicators = new fldFrame();
			this.grdAudibleIndicators = new fldGridField();
			this.fldFrame1 = new fldFrame();
			this.ScramblerFrequency = new fldTextField();
			this.FldFrame2 = new fldFrame();
            this.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL = new fldCheckboxField();
			this.fraIndicators.SuspendLayout();
			this.fldFrame1.SuspendLayout();
            this.FldFrame2.SuspendLayout();
			this.SuspendLayout();
			//
			//fraIndicators
			//
			resources.ApplyResources(this.fraIndicators, "fraIndicators");
			this.fraIndicators.Controls.Add(this.grdAudibleIndicators);
			this.fraIndicators.Name = "fraIndicators";
			this.fraIndicators.TabStop = false;
			//
			//grdAudibleIndicators
			//
			this.grdAudibleIndicators.AllowUserToDeleteRows = false;
			resources.ApplyResources(this.grdAudibleIndicators, "grdAudibleIndicators");
			this.grdAudibleIndicators.BackColor = SystemColors.Control;
			this.grdAudibleIndicators.ButtonAdd = false;
			this.grdAudibleIndicators.ButtonDelete = false;
			this.grdAudibleIndicators.ButtonRepeat = false;
			this.grdAudibleIndicators.Fields = "|AudibleIndicators_t9k|4000  |Text|-1|" + Strings.ChrW(13) + Strings.ChrW(10) + "|EnabledFlag|950   |Combo|0|" + Strings.ChrW(13) + Strings.ChrW(10) + "|DSDBM_AUDIBLE_INDICATORS_OPTION|2000  |ID Tracker|0|-1";
			this.grdAudibleIndicators.ID = "grdAudibleIndicators";
			this.grdAudibleIndicators.Name = "grdAudibleIndicators";
			this.grdAudibleIndicators.Sortable = false;
			//
			//fldFrame1
			//
			resources.ApplyResources(this.fldFrame1, "fldFrame1");
			this.fldFrame1.Controls.Add(this.ScramblerFrequency);
			this.fldFrame1.Name = "fldFrame1";
			this.fldFrame1.TabStop = false;
			//
			//ScramblerFrequency
			//
			this.ScramblerFrequency.BackColor = SystemColors.Control;
			this.ScramblerFrequency.Caption = "ScramblerFrequency";
			resources.ApplyResources(this.ScramblerFrequency, "ScramblerFrequency");
			this.ScramblerFrequency.ID = "ScramblerFrequency";
			this.ScramblerFrequency.LabelWidthFactor = 0.7;
			this.ScramblerFrequency.Name = "ScramblerFrequency";
			this.ScramblerFrequency.NavigatorStream = 0;
			this.ScramblerFrequency.ReadOnly = false;
			//
			//FldFrame2
			//
			resources.ApplyResources(this.FldFrame2, "FldFrame2");
			this.FldFrame2.Controls.Add(this.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL);
			this.FldFrame2.Name = "FldFrame2";
			this.FldFrame2.TabStop = false;
			//
            //DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL
            //
            this.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL.Caption = "DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL";
            this.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL.ID = "DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL";
            this.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL.LabelWidthFactor = 0.7;
			resources.ApplyResources(this.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL, "DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL");
            this.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL.Name = "DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL";
            this.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL.NavigatorStream = 0;
            this.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL.Value = 0;
			//
			//usrctlAudioServicesTM9100
			//
			this.Controls.Add(this.FldFrame2);
			this.Controls.Add(this.fraIndicators);
			this.Controls.Add(this.fldFrame1);
			this.Name = "usrctlAudioServicesTM9100";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fldFrame1, 0);
			this.Controls.SetChildIndex(this.fraIndicators, 0);
			this.Controls.SetChildIndex(this.FldFrame2, 0);
			this.fraIndicators.ResumeLayout(false);
			this.fldFrame1.ResumeLayout(false);
			this.FldFrame2.ResumeLayout(false);
			this.ResumeLayout(false);
		}
	}
}
