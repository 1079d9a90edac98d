/*
 * Builds a two-tab settings panel: the first tab holds one function-keys control, and the second
 * nests three frames holding combo and ID-tracker fields whose ID and caption repeat each
 * control's own name. InitializeComponent creates every control, suspends layout on each
 * container, applies sizes and text from the resource file, adds children to their parents, then
 * resumes layout.
 */
using Microsoft.VisualBasic;
using System.Windows.Forms;
using UI.GlobalUI;

namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlKeySettingsDMRPortable : XPAUserControlBase
	{
		private System.ComponentModel.IContainer components;
		
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlKeySettingsDMRPortable() {
			// The child controls exist only after this call, so the fields below stay null until
			// it returns.
			InitializeComponent();
		}
		
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing) {
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			}
			finally {
				base.Dispose(disposing);
			}
		}
		
		[System.Diagnostics.DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent() {
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlKeySettingsDMRPortable));
			TabPage1 = new System.Windows.Forms.TabPage();
			fldFrame4 = new fldFrame();
			fldFrame1 = new fldFrame();
			DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT = new fldComboField();
			DSDBM_3WAY_SELECTOR_OPERATION = new fldComboField();
			DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL = new fldComboField();
			fldFrame2 = new fldFrame();
			DSDBM_3WAY_SWITCH_VALUE_B = new fldIdTrackerFieldLegacy();
			DSDBM_3WAY_SWITCH_VALUE_C = new fldIdTrackerFieldLegacy();
			DSDBM_3WAY_SWITCH_VALUE_A = new fldIdTrackerFieldLegacy();
			DSDBM_16WAY_SELECTOR_OPERATION = new fldComboField();
			DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL = new fldComboField();
			TabPage0 = new System.Windows.Forms.TabPage();
			apcoAndConventionalFunctionKeys1 = new GlobalUI.FunctionKeys();
			TabControl = new System.Windows.Forms.TabControl();
			TabPage1.SuspendLayout();
			fldFrame4.SuspendLayout();
			fldFrame1.SuspendLayout();
			fldFrame2.SuspendLayout();
			TabPage0.SuspendLayout();
			TabControl.SuspendLayout();
			SuspendLayout();
			//
			//TabPage1
			//
			TabPage1.BackColor = System.Drawing.SystemColors.Control;
			TabPage1.Controls.Add(fldFrame4);
			resources.ApplyResources(TabPage1, "TabPage1");
			TabPage1.Name = "TabPage1";
			//
			//fldFrame4
			//
			fldFrame4.Controls.Add(fldFrame1);
			fldFrame4.Controls.Add(fldFrame2);
			fldFrame4.Controls.Add(DSDBM_16WAY_SELECTOR_OPERATION);
			fldFrame4.Controls.Add(DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL);
			resources.ApplyResources(fldFrame4, "fldFrame4");
			fldFrame4.Name = "fldFrame4";
			fldFrame4.TabStop = false;
			//
			//fldFrame1
			//
			fldFrame1.Controls.Add(DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT);
			fldFrame1.Controls.Add(DSDBM_3WAY_SELECTOR_OPERATION);
			fldFrame1.Controls.Add(DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL);
			resources.ApplyResources(fldFrame1, "fldFrame1");
			fldFrame1.Name = "fldFrame1";
			fldFrame1.TabStop = false;
			//
			//DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT
			//
			DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.AllowDrop = true;
			DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.BackColor = System.Drawing.SystemColors.Control;
			DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.Caption = "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT";
			resources.ApplyResources(DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT, "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT");
			DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.ID = "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT";
			DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.LabelWidthFactor = 0.45;
			DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.Name = "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT";
			DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.NavigatorStream = 0;
			//
			//DSDBM_3WAY_SELECTOR_OPERATION
			//
			DSDBM_3WAY_SELECTOR_OPERATION.AllowDrop = true;
			DSDBM_3WAY_SELECTOR_OPERATION.BackColor = System.Drawing.SystemColors.Control;
			DSDBM_3WAY_SELECTOR_OPERATION.Caption = "DSDBM_3WAY_SELECTOR_OPERATION";
			resources.ApplyResources(DSDBM_3WAY_SELECTOR_OPERATION, "DSDBM_3WAY_SELECTOR_OPERATION");
			DSDBM_3WAY_SELECTOR_OPERATION.ID = "DSDBM_3WAY_SELECTOR_OPERATION";
			DSDBM_3WAY_SELECTOR_OPERATION.LabelWidthFactor = 0.45;
			DSDBM_3WAY_SELECTOR_OPERATION.Name = "DSDBM_3WAY_SELECTOR_OPERATION";
			DSDBM_3WAY_SELECTOR_OPERATION.NavigatorStream = 0;
			//
			//DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL
			//
			DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.AllowDrop = true;
			DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.BackColor = System.Drawing.SystemColors.Control;
			DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Caption = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
			resources.ApplyResources(DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL, "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL");
			DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.ID = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
			DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.LabelWidthFactor = 0.45;
			DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Name = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
			DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.NavigatorStream = 0;
			//
			//fldFrame2
			//
			fldFrame2.Controls.Add(DSDBM_3WAY_SWITCH_VALUE_B);
			fldFrame2.Controls.Add(DSDBM_3WAY_SWITCH_VALUE_C);
			fldFrame2.Controls.Add(DSDBM_3WAY_SWITCH_VALUE_A);
			resources.ApplyResources(fldFrame2, "fldFrame2");
			fldFrame2.Name = "fldFrame2";
			fldFrame2.TabStop = false;
			//
			//DSDBM_3WAY_SWITCH_VALUE_B
			//
			DSDBM_3WAY_SWITCH_VALUE_B.AllowDrop = true;
			DSDBM_3WAY_SWITCH_VALUE_B.BackColor = System.Drawing.SystemColors.Control;
			DSDBM_3WAY_SWITCH_VALUE_B.Caption = "DSDBM_3WAY_SWITCH_VALUE_B";
			resources.ApplyResources(DSDBM_3WAY_SWITCH_VALUE_B, "DSDBM_3WAY_SWITCH_VALUE_B");
			DSDBM_3WAY_SWITCH_VALUE_B.ID = "DSDBM_3WAY_SWITCH_VALUE_B";
			DSDBM_3WAY_SWITCH_VALUE_B.LabelWidthFactor = 0.6;
			DSDBM_3WAY_SWITCH_VALUE_B.Name = "DSDBM_3WAY_SWITCH_VALUE_B";
			DSDBM_3WAY_SWITCH_VALUE_B.NavigatorStream = 0;
			//
			//DSDBM_3WAY_SWITCH_VALUE_C
			//
			DSDBM_3WAY_SWITCH_VALUE_C.AllowDrop = true;
			DSDBM_3WAY_SWITCH_VALUE_C.BackColor = System.Drawing.SystemColors.Control;
			DSDBM_3WAY_SWITCH_VALUE_C.Caption = "DSDBM_3WAY_SWITCH_VALUE_C";
			resources.ApplyResources(DSDBM_3WAY_SWITCH_VALUE_C, "DSDBM_3WAY_SWITCH_VALUE_C");
			DSDBM_3WAY_SWITCH_VALUE_C.ID = "DSDBM_3WAY_SWITCH_VALUE_C";
			DSDBM_3WAY_SWITCH_VALUE_C.LabelWidthFactor = 0.6;
			DSDBM_3WAY_SWITCH_VALUE_C.Name = "DSDBM_3WAY_SWITCH_VALUE_C";
			DSDBM_3WAY_SWITCH_VALUE_C.NavigatorStream = 0;
			//
			//DSDBM_3WAY_SWITCH_VALUE_A
			//
			DSDBM_3WAY_SWITCH_VALUE_A.AllowDrop = true;
			DSDBM_3WAY_SWITCH_VALUE_A.BackColor = System.Drawing.SystemColors.Control;
			DSDBM_3WAY_SWITCH_VALUE_A.Caption = "DSDBM_3WAY_SWITCH_VALUE_A";
			resources.ApplyResources(DSDBM_3WAY_SWITCH_VALUE_A, "DSDBM_3WAY_SWITCH_VALUE_A");
			DSDBM_3WAY_SWITCH_VALUE_A.ID = "DSDBM_3WAY_SWITCH_VALUE_A";
			DSDBM_3WAY_SWITCH_VALUE_A.LabelWidthFactor = 0.6;
			DSDBM_3WAY_SWITCH_VALUE_A.Name = "DSDBM_3WAY_SWITCH_VALUE_A";
			DSDBM_3WAY_SWITCH_VALUE_A.NavigatorStream = 0;
			//
			//DSDBM_16WAY_SELECTOR_OPERATION
			//
			DSDBM_16WAY_SELECTOR_OPERATION.AllowDrop = true;
			DSDBM_16WAY_SELECTOR_OPERATION.BackColor = System.Drawing.SystemColors.Control;
			DSDBM_16WAY_SELECTOR_OPERATION.Caption = "DSDBM_16WAY_SELECTOR_OPERATION";
			resources.ApplyResources(DSDBM_16WAY_SELECTOR_OPERATION, "DSDBM_16WAY_SELECTOR_OPERATION");
			DSDBM_16WAY_SELECTOR_OPERATION.ID = "DSDBM_16WAY_SELECTOR_OPERATION";
			DSDBM_16WAY_SELECTOR_OPERATION.LabelWidthFactor = 0.5;
			DSDBM_16WAY_SELECTOR_OPERATION.Name = "DSDBM_16WAY_SELECTOR_OPERATION";
			DSDBM_16WAY_SELECTOR_OPERATION.NavigatorStream = 0;
			//
			//DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL
			//
			DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.AllowDrop = true;
			DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.BackColor = System.Drawing.SystemColors.Control;
			DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Caption = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
			resources.ApplyResources(DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL, "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL");
			DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.ID = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
			DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.LabelWidthFactor = 0.45;
			DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Name = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
			DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.NavigatorStream = 0;
			//
			//TabPage0
			//
			TabPage0.BackColor = System.Drawing.SystemColors.Control;
			TabPage0.Controls.Add(apcoAndConventionalFunctionKeys1);
			resources.ApplyResources(TabPage0, "TabPage0");
			TabPage0.Name = "TabPage0";
			//
			//apcoAndConventionalFunctionKeys1
			//
			resources.ApplyResources(apcoAndConventionalFunctionKeys1, "apcoAndConventionalFunctionKeys1");
			apcoAndConventionalFunctionKeys1.Name = "apcoAndConventionalFunctionKeys1";
			//
			//TabControl
			//
			resources.ApplyResources(TabControl, "TabControl");
			TabControl.Controls.Add(TabPage0);
			TabControl.Controls.Add(TabPage1);
			TabControl.Multiline = true;
			TabControl.Name = "TabControl";
			TabControl.SelectedIndex = 0;
			TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
			//
			//usrctlKeySettingsDMRPortable
			//
			Controls.Add(TabControl);
			Name = "usrctlKeySettingsDMRPortable";
			resources.ApplyResources(this, "$this");
			Controls.SetChildIndex(TabControl, 0);
			TabPage1.ResumeLayout(false);
			fldFrame4.ResumeLayout(false);
			fldFrame1.ResumeLayout(false);
			fldFrame2.ResumeLayout(false);
			TabPage0.ResumeLayout(false);
			TabPage0.PerformLayout();
			TabControl.ResumeLayout(false);
			ResumeLayout(false);
		}

		private System.Windows.Forms.TabPage TabPage1;
		private fldFrame fldFrame4;
		private fldFrame fldFrame1;
		private fldComboField DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT;
		private fldComboField DSDBM_3WAY_SELECTOR_OPERATION;
		private fldComboField DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL;
		private fldFrame fldFrame2;
		/// <summary>
		/// The three ID-tracker fields sit in fldFrame2, while the combo fields sit in fldFrame1 or
		/// directly in fldFrame4.
		/// </summary>
		private fldIdTrackerFieldLegacy DSDBM_3WAY_SWITCH_VALUE_B;
		private fldIdTrackerFieldLegacy DSDBM_3WAY_SWITCH_VALUE_C;
		private fldIdTrackerFieldLegacy DSDBM_3WAY_SWITCH_VALUE_A;
		private fldComboField DSDBM_16WAY_SELECTOR_OPERATION;
		private fldComboField DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL;
		private System.Windows.Forms.TabPage TabPage0;
		private System.Windows.Forms.TabControl TabControl;
		private GlobalUI.FunctionKeys apcoAndConventionalFunctionKeys1;
	}
}
