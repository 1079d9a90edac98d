/*
 * A dialog asking for a workgroup count and a zone count, each held by a spinner limited to 1
 * through 1000. The constructor clamps the incoming counts into that range before showing them.
 * The values reach WorkgroupCount and ZoneCount only when OK is clicked.
 */
using System.ComponentModel;
using System.Diagnostics;
using System.Windows.Forms;
using System;
using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    [DesignerGenerated()]
	public class frmSetMatrixSize : Form
	{
		private IContainer components;
		internal NumericUpDown _numberWorkgroupsNumeric;
		internal Label Label1;
		internal Label Label2;
		internal NumericUpDown _numberZonesNumeric;
		internal Button _cancelButton;
		internal Button _okButton;

		public frmSetMatrixSize(decimal workgroupCount, decimal zoneCount)
		{
			InitializeComponent();

			// Clamping keeps the assignment inside the spinner's bounds, since NumericUpDown
			// rejects values outside them; for example, 0 becomes 1 and 1500 becomes 1000.
			if (workgroupCount < _numberWorkgroupsNumeric.Minimum)
				workgroupCount = _numberWorkgroupsNumeric.Minimum;
			else if (workgroupCount > _numberWorkgroupsNumeric.Maximum)
				workgroupCount = _numberWorkgroupsNumeric.Maximum;
			_numberWorkgroupsNumeric.Value = workgroupCount;

			if (zoneCount < _numberZonesNumeric.Minimum)
				zoneCount = _numberZonesNumeric.Minimum;
			else if (zoneCount > _numberZonesNumeric.Maximum)
				zoneCount = _numberZonesNumeric.Maximum;
			_numberZonesNumeric.Value = zoneCount;

			this.CommonInitialiseForm();
		}

        /// <summary>
        /// These stay 0 unless OK is clicked, so the properties read 0 after Cancel.
        /// </summary>
        private decimal _workgroupCount;
        private decimal _zoneCount;

        public int WorkgroupCount
        {
            get
            {
                return Convert.ToInt32(_workgroupCount);
            }
        }

        public int ZoneCount
        {
            get
            {
                return Convert.ToInt32(_zoneCount);
            }
        }

        /// <summary>
        /// Copies the spinner values at the moment OK is pressed.
        /// </summary>
        private void okButton_Click(object sender, EventArgs e)
        {
            _workgroupCount = _numberWorkgroupsNumeric.Value;
            _zoneCount = _numberZonesNumeric.Value;
        }

        [DebuggerNonUserCode()]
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

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(frmSetMatrixSize));
            _numberWorkgroupsNumeric = new NumericUpDown();
            Label1 = new Label();
            Label2 = new Label();
            _numberZonesNumeric = new NumericUpDown();
            _cancelButton = new Button();
            _okButton = new Button();
            ((ISupportInitialize)_numberWorkgroupsNumeric).BeginInit();
            ((ISupportInitialize)_numberZonesNumeric).BeginInit();
            this.SuspendLayout();
            //
            // _numberWorkgroupsNumeric
            //
            resources.ApplyResources(_numberWorkgroupsNumeric, "_numberWorkgroupsNumeric");
            _numberWorkgroupsNumeric.Maximum = new decimal(new int[] { 1000, 0, 0, 0 });
            _numberWorkgroupsNumeric.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            _numberWorkgroupsNumeric.Name = "_numberWorkgroupsNumeric";
            _numberWorkgroupsNumeric.Value = new decimal(new int[] { 1, 0, 0, 0 });
            //
            // Label1
            //
            resources.ApplyResources(Label1, "Label1");
            Label1.Name = "Label1";
            //
            // Label2
            //
            resources.ApplyResources(Label2, "Label2");
            Label2.Name = "Label2";
            //
            // _numberZonesNumeric
            //
            resources.ApplyResources(_numberZonesNumeric, "_numberZonesNumeric");
            _numberZonesNumeric.Maximum = new decimal(new int[] { 1000, 0, 0, 0 });
            _numberZonesNumeric.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            _numberZonesNumeric.Name = "_numberZonesNumeric";
            _numberZonesNumeric.Value = new decimal(new int[] { 1, 0, 0, 0 });
            //
            // _cancelButton
            //
            resources.ApplyResources(_cancelButton, "_cancelButton");
            _cancelButton.DialogResult = DialogResult.Cancel;
            _cancelButton.Name = "_cancelButton";
            _cancelButton.UseVisualStyleBackColor = true;
            //
            // _okButton
            //
            resources.ApplyResources(_okButton, "_okButton");
            _okButton.DialogResult = DialogResult.OK;
            _okButton.Name = "_okButton";
            _okButton.UseVisualStyleBackColor = true;
            _okButton.Click += new EventHandler(okButton_Click);
            //
            // frmSetMatrixSize
            //
            AcceptButton = _okButton;
            CancelButton = _cancelButton;
            resources.ApplyResources(this, "$this");
            this.Controls.Add(_okButton);
            this.Controls.Add(_cancelButton);
            this.Controls.Add(_numberZonesNumeric);
            this.Controls.Add(Label2);
            this.Controls.Add(Label1);
            this.Controls.Add(_numberWorkgroupsNumeric);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            this.Name = "frmSetMatrixSize";
            ((ISupportInitialize)_numberWorkgroupsNumeric).EndInit();
            ((ISupportInitialize)_numberZonesNumeric).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
