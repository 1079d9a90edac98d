using System;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using System.ComponentModel;
using System.Drawing;
using Garteno.Utilities;
namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	[System.ComponentModel.ToolboxItem(true)]
	internal class fldTrigger : fldBaseField
	{
		private int _navigatorStream = 0;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components;

		[System.Diagnostics.DebuggerNonUserCode()]
		public fldTrigger()
		{
			InitializeComponent();
		}

		//Form overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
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
		private Button Button1;

		public event System.EventHandler<System.EventArgs> ButtonClick;

		private void Button1_Click(object sender, System.EventArgs e)
		{
			EventFiringProxy.Fire(this.ButtonClick, this, EventArgs.Empty);
			RaiseClicked();
		}

		[System.ComponentModel.Localizable(true)]
		public override string Caption {
			get { return Button1.Text; }
			set { Button1.Text = value; }
		}

		public override int GetNavigatorStream()
		{
			return _navigatorStream;
		}

		public int NavigatorStream {
			get { 
				
				return _navigatorStream;
				
			}
			set { 
				
				_navigatorStream = value;
				if (DesignMode && (_navigatorStream != 0)) {
					Button1.ForeColor = Color.Blue;
				}
				
			}
		}

		public bool Enabled {
			get {
				
				return Button1.Enabled;
				
			}
			set {
				
				Button1.Enabled = value;
				
			}
		}
		private bool _isVisible = true;
		public override void SetDisabled()
		{
			Button1.Visible = true;
			Button1.Enabled = false;
			TabStop = false;
		}

		public override void SetEnabled()
		{
			_isVisible = true;
			TabStop = true;
			Button1.Enabled = true;
			GetUIIDNotFound = false;
		}

		public override bool GetEnabled()
		{
			return Button1.Enabled;
		}

		public override bool GetVisible()
		{
			return _isVisible;
		}

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[global::System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			this.Button1 = new Button();
			this.SuspendLayout();
			//
			//Button1
			//
			this.Button1.BackColor = SystemColors.Control;
			this.Button1.Dock = DockStyle.Fill;
			this.Button1.Font = new Font("Microsoft Sans Serif", 8.0F, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(0));
			this.Button1.Location = new Point(0, 0);
			this.Button1.Name = "Button1";
			this.Button1.Size = new Size(97, 28);
			this.Button1.TabIndex = 0;
			this.Button1.UseVisualStyleBackColor = true;
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			//
			//fldTrigger
			//
			this.Controls.Add(this.Button1);
			this.Name = "fldTrigger";
			this.Size = new Size(97, 28);
			this.ResumeLayout(false);
		}

	}
}
