/*
 * Builds a designer-laid-out settings panel of four frames holding text fields, checkboxes and a
 * key-label grid, where each field is tied to a data item by its ID string. The constructor runs
 * the layout first, then asks the grid to hide its sort-order column unless the current tier
 * passes the tri-mode check.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Garteno.DataSchema;
using XpaCore;
using Microsoft.VisualBasic;
using System.Diagnostics.CodeAnalysis;

namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlEncryptionKeys : XPAUserControlBase
	{
		private System.ComponentModel.IContainer components;
		private fldFrame fldFrame3;
		private fldTextField fldTextField1;
		private fldTextField DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX;
		private fldFrame Frame2;
		private fldCheckboxField fldCheckboxField5;
		private fldTextField fldTextField3;
		private fldFrame fldFrame1;
		private fldCheckboxField fldCheckboxField6;
		private fldCheckboxField fldCheckboxField3;
		private fldCheckboxField fldCheckboxField2;
		private fldCheckboxField fldCheckboxField1;
		private fldCheckboxField fldCheckboxField4;
		private fldFrame fldFrame2;
		private fldGridField grdKeyLabels;

		public usrctlEncryptionKeys()
		{
			// Must run before the column check, because grdKeyLabels stays null until the layout
			// creates it.
			InitializeComponent();
			if (!CommonGlobals.IsTriModeProgTier(modProjectGlobals.TransformerInterface.TierName)) {
				grdKeyLabels.HideColumns(new string[] { "DSDBM_APCO_ENCRYPT_SORT_ORDER" });
			}
		}
		// Component overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			}
			finally {
				// Placed in finally so the base control is still disposed if disposing the
				// components throws.
				base.Dispose(disposing);
			}
		}

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlEncryptionKeys));
            this.fldFrame3 = new fldFrame();
            this.fldTextField1 = new fldTextField();
            this.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX = new fldTextField();
            this.Frame2 = new fldFrame();
            this.fldCheckboxField5 = new fldCheckboxField();
            this.fldTextField3 = new fldTextField();
            this.fldFrame1 = new fldFrame();
            this.fldCheckboxField6 = new fldCheckboxField();
            this.fldCheckboxField3 = new fldCheckboxField();
            this.fldCheckboxField2 = new fldCheckboxField();
            this.fldCheckboxField1 = new fldCheckboxField();
            this.fldCheckboxField4 = new fldCheckboxField();
            this.fldFrame2 = new fldFrame();
            this.grdKeyLabels = new fldGridField();
            this.fldFrame3.SuspendLayout();
            this.Frame2.SuspendLayout();
            this.fldFrame1.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.SuspendLayout();
            //
            //fldFrame3
            //
            this.fldFrame3.Controls.Add(this.fldTextField1);
            this.fldFrame3.Controls.Add(this.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX);
            resources.ApplyResources(this.fldFrame3, "fldFrame3");
            this.fldFrame3.Name = "fldFrame3";
            this.fldFrame3.TabStop = false;
            //
            //fldTextField1
            //
            this.fldTextField1.BackColor = SystemColors.Control;
            this.fldTextField1.Caption = "Demo Key";
            resources.ApplyResources(this.fldTextField1, "fldTextField1");
            this.fldTextField1.ID = "DSDBM_APCO_ENCRYPT_DEMO_KEY_MATERIAL";
            this.fldTextField1.LabelWidthFactor = 0.5;
            this.fldTextField1.Name = "fldTextField1";
            this.fldTextField1.NavigatorStream = 0;
            this.fldTextField1.ReadOnly = false;
            //
            //DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX
            //
            this.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX.BackColor = SystemColors.Control;
            this.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX.Caption = "Demo Key ID (Hex)";
            resources.ApplyResources(this.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX, "DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX");
            this.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX.ID = "DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX";
            this.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX.LabelWidthFactor = 0.5;
            this.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX.Name = "DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX";
            this.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX.NavigatorStream = 0;
            this.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX.ReadOnly = false;
            //
            //Frame2
            //
            this.Frame2.BackColor = SystemColors.Control;
            this.Frame2.Controls.Add(this.fldCheckboxField5);
            this.Frame2.Controls.Add(this.fldTextField3);
            resources.ApplyResources(this.Frame2, "Frame2");
            this.Frame2.Name = "Frame2";
            this.Frame2.TabStop = false;
            //
            //fldCheckboxField5
            //
            this.fldCheckboxField5.AllowDrop = true;
            this.fldCheckboxField5.BackColor = SystemColors.Control;
            this.fldCheckboxField5.Caption = "Delete Keys on Keyset Change";
            resources.ApplyResources(this.fldCheckboxField5, "fldCheckboxField5");
            this.fldCheckboxField5.ID = "DSDBM_APCO_OTAR_DELETE_KEY_ON_KEYSET_CHANGE";
            this.fldCheckboxField5.LabelWidthFactor = 0.7;
            this.fldCheckboxField5.Name = "fldCheckboxField5";
            this.fldCheckboxField5.NavigatorStream = 0;
            this.fldCheckboxField5.Value = Convert.ToInt16(0);
            //
            //fldTextField3
            //
            this.fldTextField3.BackColor = SystemColors.Control;
            this.fldTextField3.Caption = "Individual RSI";
            resources.ApplyResources(this.fldTextField3, "fldTextField3");
            this.fldTextField3.ID = "DSDBM_APCO_OTAR_INDIVIDUAL_RSI";
            this.fldTextField3.LabelWidthFactor = 0.7;
            this.fldTextField3.Name = "fldTextField3";
            this.fldTextField3.NavigatorStream = 0;
            this.fldTextField3.ReadOnly = false;
            //
            //fldFrame1
            //
            this.fldFrame1.Controls.Add(this.fldCheckboxField6);
            this.fldFrame1.Controls.Add(this.fldCheckboxField3);
            this.fldFrame1.Controls.Add(this.fldCheckboxField2);
            this.fldFrame1.Controls.Add(this.fldCheckboxField1);
            this.fldFrame1.Controls.Add(this.fldCheckboxField4);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            //
            //fldCheckboxField6
            //
            this.fldCheckboxField6.AllowDrop = true;
            this.fldCheckboxField6.BackColor = SystemColors.Control;
            this.fldCheckboxField6.Caption = "Key Erase on extended battery disconnect";
            resources.ApplyResources(this.fldCheckboxField6, "fldCheckboxField6");
            this.fldCheckboxField6.ID = "DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT";
            this.fldCheckboxField6.LabelWidthFactor = 0.9;
            this.fldCheckboxField6.Name = "fldCheckboxField6";
            this.fldCheckboxField6.NavigatorStream = 0;
            this.fldCheckboxField6.Value = Convert.ToInt16(0);
            //
            //fldCheckboxField3
            //
            this.fldCheckboxField3.AllowDrop = true;
            this.fldCheckboxField3.BackColor = SystemColors.Control;
            this.fldCheckboxField3.Caption = "Display Name";
            resources.ApplyResources(this.fldCheckboxField3, "fldCheckboxField3");
            this.fldCheckboxField3.ID = "DSDBM_APCO_ENCRYPT_DISPLAY_NAME";
            this.fldCheckboxField3.LabelWidthFactor = 0.9;
            this.fldCheckboxField3.Name = "fldCheckboxField3";
            this.fldCheckboxField3.NavigatorStream = 0;
            this.fldCheckboxField3.Value = Convert.ToInt16(0);
            //
            //fldCheckboxField2
            //
            this.fldCheckboxField2.AllowDrop = true;
            this.fldCheckboxField2.BackColor = SystemColors.Control;
            this.fldCheckboxField2.Caption = "Delete On Stun";
            resources.ApplyResources(this.fldCheckboxField2, "fldCheckboxField2");
            this.fldCheckboxField2.ID = "DSDBM_APCO_ENCRYPT_DELETE_ON_STUN";
            this.fldCheckboxField2.LabelWidthFactor = 0.9;
            this.fldCheckboxField2.Name = "fldCheckboxField2";
            this.fldCheckboxField2.NavigatorStream = 0;
            this.fldCheckboxField2.Value = Convert.ToInt16(0);
            //
            //fldCheckboxField1
            //
            this.fldCheckboxField1.AllowDrop = true;
            this.fldCheckboxField1.BackColor = SystemColors.Control;
            this.fldCheckboxField1.Caption = "Delete On Programming";
            resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
            this.fldCheckboxField1.ID = "DSDBM_APCO_ENCRYPT_DELETE_ON_PROG";
            this.fldCheckboxField1.LabelWidthFactor = 0.9;
            this.fldCheckboxField1.Name = "fldCheckboxField1";
            this.fldCheckboxField1.NavigatorStream = 0;
            this.fldCheckboxField1.Value = Convert.ToInt16(0);
            //
            //fldCheckboxField4
            //
            this.fldCheckboxField4.AllowDrop = true;
            this.fldCheckboxField4.BackColor = SystemColors.Control;
            this.fldCheckboxField4.Caption = "Delete On Emergency";
            resources.ApplyResources(this.fldCheckboxField4, "fldCheckboxField4");
            this.fldCheckboxField4.ID = "DSDBM_APCO_ENCRYPT_DELETE_ON_EMERGENCY";
            this.fldCheckboxField4.LabelWidthFactor = 0.9;
            this.fldCheckboxField4.Name = "fldCheckboxField4";
            this.fldCheckboxField4.NavigatorStream = 0;
            this.fldCheckboxField4.Value = Convert.ToInt16(0);
            //
            //fldFrame2
            //
            this.fldFrame2.Controls.Add(this.grdKeyLabels);
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            //
            //grdKeyLabels
            //
            this.grdKeyLabels.AllowUserToDeleteRows = true;
            this.grdKeyLabels.BackColor = SystemColors.Control;
            this.grdKeyLabels.ButtonAdd = true;
            this.grdKeyLabels.ButtonDelete = true;
            this.grdKeyLabels.ButtonRepeat = false;
            this.grdKeyLabels.Fields = "|DSDBM_APCO_ENCRYPT_VFIELD_LABEL|1500  |Text|0||DSDBM_APCO_ENCRYPT_KEY_REFERENCE|700  |Text|0||DSDBM_APCO_ENCRYPT_SORT_ORDER|900  |Text|0|";
            resources.ApplyResources(this.grdKeyLabels, "grdKeyLabels");
            this.grdKeyLabels.ID = "KeyLabels";
            this.grdKeyLabels.Name = "grdKeyLabels";
            this.grdKeyLabels.Sortable = false;
            //
            //usrctlEncryptionKeys
            //
            this.Controls.Add(this.fldFrame3);
            this.Controls.Add(this.Frame2);
            this.Controls.Add(this.fldFrame1);
            this.Controls.Add(this.fldFrame2);
            this.Name = "usrctlEncryptionKeys";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldFrame2, 0);
            this.Controls.SetChildIndex(this.fldFrame1, 0);
            this.Controls.SetChildIndex(this.Frame2, 0);
            this.Controls.SetChildIndex(this.fldFrame3, 0);
            this.fldFrame3.ResumeLayout(false);
            this.Frame2.ResumeLayout(false);
            this.fldFrame1.ResumeLayout(false);
            this.fldFrame2.ResumeLayout(false);
            this.ResumeLayout(false);

        }

    }

}
