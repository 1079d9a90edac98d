using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using TerminalSupportSoftwareResources;
using Types;

namespace UI
{
	/// <summary>
	/// 	This class handles the detail button on the grid. On clicking the
	///     associated button it will call up the nominated subform, with the grid
	///     record highlighted.
	/// 	</summary>
	[ToolboxItem(true)]
	internal class fldSubFormCallUp : UserControl
	{
		private string _subFormControlName = string.Empty;
		private string _subFormDescription = string.Empty;
		private int _lngSubFormRecordNr;
		private fldGridField _associatedGrid;
		private string _associatedGridControlName = string.Empty;

		private IContainer components;
		private Button cmdCallUp;

		public fldSubFormCallUp()
		{
			InitializeComponent();
		}

		private void CmdCallUp_Click(object sender, EventArgs e)
		{
			// The sub form is disposed when OpenSubForm returns.
			using (frmSubForm subForm = new frmSubForm())
			{
				subForm.Text = _subFormDescription;
				// The tag carries the control name the sub form opens on.
				subForm.Tag = _subFormControlName;
				if (_associatedGrid != null)
				{
					// The record number is read at click time so it follows the grid's current
					// selection; without a grid the last assigned SubFormRecordNr is used.
					_lngSubFormRecordNr = ((Ifield)_associatedGrid).GetRecordNr();
				}
				// Pending edits are committed before the sub form opens so it works on saved data.
				modProjectGlobals.TransformerInterface.Commit("", null);
				subForm.OpenSubForm(_lngSubFormRecordNr);
			}
		}

		/// <summary>
		/// 	Assigns and retrieves the sub form control index.
		/// 	</summary>
		/// <value>The sub form control index.</value>

		public string SubFormControlName
		{
			get { return _subFormControlName; }
			set { _subFormControlName = value; }
		}

		/// <summary>
		/// 	Assigns and retrieves the sub form title.
		/// 	</summary>
		/// <value>The sub form title.</value>

		public string SubFormDescription
		{
			get { return _subFormDescription; }
			set { _subFormDescription = value; }
		}

		public int SubFormRecordNr
		{
			get { return _lngSubFormRecordNr; }
			set { _lngSubFormRecordNr = value; }
		}

		/// <summary>
		/// 	Assigns and retrieves the associatedGrid value.
		/// 	</summary>
		/// <value>The associatedGrid value.</value>

		public string AssociatedGrid
		{
			get { return _associatedGridControlName; }
			set { _associatedGridControlName = value; }
		}


		private void UserControl_Show(object sender, EventArgs e)
		{
			if (!DesignMode)
			{
				// The caption is replaced from the resources at load, overriding any value set
				// through Caption beforehand.
				cmdCallUp.Text = TerminalSupportSoftwareResources.Properties.Resources.Details;

			//Find reference to grid (if needed)
				_associatedGrid = null;
				// The literal "Undefined" marks a button with no grid; any other name is looked up
				// among the parent form's direct controls only.
				if (_associatedGridControlName != "Undefined")
				{
					//This is a form class that implements Iusrfrm.
					Iusrfrm frm = (Iusrfrm)Parent;
					_associatedGrid = (fldGridField) frm.Controls.Cast<Control>().Where(f => f.Name == AssociatedGrid).FirstOrDefault();
				}
			}
		}

		/// <summary>
		/// 	Assigns and retrieves the caption of the call-up button.
		/// 	</summary>
		/// <value>The button caption.</value>

		public string Caption
		{
			get { return cmdCallUp.Text; }
			set { cmdCallUp.Text = value; }
		}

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

		private void InitializeComponent()
		{
			cmdCallUp = new Button();
			SuspendLayout();
			//
			// cmdCallUp
			//
			cmdCallUp.BackColor = SystemColors.Control;
			cmdCallUp.Dock = DockStyle.Fill;
			cmdCallUp.Font = new Font("Microsoft Sans Serif", 8F, FontStyle.Regular, GraphicsUnit.Point, 0);
			cmdCallUp.Location = new Point(0, 0);
			cmdCallUp.Name = "cmdCallUp";
			cmdCallUp.Size = new Size(74, 37);
			cmdCallUp.TabIndex = 0;
			cmdCallUp.Text = "Details";
			cmdCallUp.UseVisualStyleBackColor = true;
			cmdCallUp.Click += CmdCallUp_Click;
			//
			// fldSubFormCallUp
			//
			Controls.Add(cmdCallUp);
			Name = "fldSubFormCallUp";
			Size = new Size(74, 37);
			Load += UserControl_Show;
			ResumeLayout(false);
		}

	}
}
