/*
 * A dialog for choosing a workbook file, one of its worksheets and a serial number column, with
 * each choice written straight into _transformer.FleetPro. Setting the path loads the sheet names
 * into _sheetsCombo. Selecting a sheet calls SetSpreadsheet, records whether it succeeded and
 * rebuilds the column list from it. Every handler ends with RefreshEnabledStates, which recomputes
 * which controls and the OK button are usable. OK commits the column and flags changes; Cancel
 * resets FleetPro to defaults.
 */
using Transformer;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Types;

// ReSharper disable once CheckNamespace
namespace UI
{
    [DesignerGenerated()]
	internal class frmSelectWorkbook : Form
	{
		/// <summary>
		/// Source of FleetPro, which every handler reads and writes; the checkbox handler treats
		/// null as the designer case and does nothing.
		/// </summary>
		private Itransformer _transformer;
		/// <summary>
		/// True only when the latest SetSpreadsheet call succeeded; it gates the checkbox, the
		/// column combo and OK.
		/// </summary>
		private bool _worksheetValid;
		private IContainer components;
		public Button btnBrowse;
		public TextBox txtWorkbookPath;
		public Button btnCancel;
		public Button btnOk;
		public Label Label2;
		public Label Label1;
		internal HelpProvider _helpProvider;
		internal ComboBox _sheetsCombo;
		public Label Label3;
		internal SpreadSheetColumnComboBox _serialNumberColumnComboBox;
		internal CheckBox _useEnableFleetOptionsCheckBox;

		public frmSelectWorkbook(Itransformer objTransformer)
		{
			InitializeComponent();
			// Assigned before the checkbox is touched so that its CheckedChanged handler does not
			// return early.
			_transformer = objTransformer;
			// The designer leaves the box checked, so a non-alpha build flips it to false here,
			// which fires CheckedChanged and sets the fleet type to NonFuFw.
			_useEnableFleetOptionsCheckBox.Visible = Branding.IsAlphaBuild;
			_useEnableFleetOptionsCheckBox.Checked = Branding.IsAlphaBuild;
            _helpProvider.HelpNamespace = UI.Properties.Settings.Default.Helpfile;
            this.CommonInitialiseForm();
		}
		
		
		private void btnBrowse_Click(System.Object sender, System.EventArgs e)
		{
            using(var dialog = new OpenFileDialog())
            {
                dialog.FileName = string.Empty;
                dialog.InitialDirectory = Properties.Settings.Default.DataDirectory;
                dialog.DefaultExt = "xml";
                dialog.Filter = TerminalSupportSoftwareResources.Properties.Resources.SelectWorkbookLoadFilter;
                dialog.RestoreDirectory = true;

                if (dialog.ShowDialog() != DialogResult.OK)
                    return;

                // Setting the text fires TextChanged, which loads the sheet list for the chosen
                // file.
                txtWorkbookPath.Text = dialog.FileName;
            }

            // Remembers the chosen file's folder as the next starting directory; a cancelled
            // dialog returns above and leaves it unchanged.
            Properties.Settings.Default.DataDirectory = Path.GetDirectoryName(txtWorkbookPath.Text);
		}
		
		
		private void btnCancel_Click(System.Object sender, System.EventArgs e)
		{
			// Discards anything SetSpreadsheet or the checkbox already wrote into FleetPro.
			_transformer.FleetPro.ResetToDefaults();
			DialogResult = DialogResult.Cancel;
		}
		
		
		private void btnOk_Click(System.Object sender, System.EventArgs e)
		{
			_transformer.FleetPro.SerialNumberColumn = _serialNumberColumnComboBox.SelectedValue;
			_transformer.TierHasChanges = true;
			DialogResult = DialogResult.OK;
		}
		
		private void _sheetsCombo_SelectedIndexChanged(System.Object sender, System.EventArgs e)
		{
			// Cleared first so that a failed load leaves the dependent controls disabled.
			_worksheetValid = false;
			Garteno.Utilities.ValidationResult result = _transformer.FleetPro.SetSpreadsheet(txtWorkbookPath.Text, _sheetsCombo.SelectedValue.ToString());
			
			if (result.Successful)
            {
                _worksheetValid = true;
			}
			else
			{
				modProjectGlobals.TransformerInterface.OnMsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_SpreadsheetContainsInvalidData + " " + result.ErrorMessage, MsgBoxStyle.Exclamation);
			}
			// AllowNone follows the checkbox, so with fleet options on an empty serial number
			// column is accepted.
			_serialNumberColumnComboBox.AllowNone = _useEnableFleetOptionsCheckBox.Checked;
			_serialNumberColumnComboBox.Initialise(_transformer.FleetPro);
			RefreshEnabledStates();
		}
		
		private void txtWorkbookPath_TextChanged(System.Object sender, System.EventArgs e)
		{
			string txtPath = Strings.Trim(txtWorkbookPath.Text);

            // Emptied before loading so that a missing or unreadable file leaves no stale sheet
            // names.
            _sheetsCombo.DataSource = new string[0];
            if (!string.IsNullOrEmpty(txtPath) && File.Exists(txtPath))
            {
                try
                {
                    _sheetsCombo.DataSource = _transformer.FleetPro.GetWorkSheets(txtPath).ToArray();
                }
                catch (System.Exception)
                {
                    modProjectGlobals.TransformerInterface.OnMsgBox(TerminalSupportSoftwareResources.Properties.Resources.CouldNotLoadSpreadSheet, MsgBoxStyle.OkOnly);
                    // A sheet list that could not be read also drops any spreadsheet FleetPro
                    // held.
                    _transformer.FleetPro.ResetToDefaults();
                }
            }
			RefreshEnabledStates();
		}
		
		private void useEnableFleetOptionsCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
            if (_transformer == null)
            {
                // required for the designer
                return;
            }

            _serialNumberColumnComboBox.AllowNone = _useEnableFleetOptionsCheckBox.Checked;
			// The selection is cleared because the set of allowed choices changes with AllowNone.
			_serialNumberColumnComboBox.SelectedValue = string.Empty;
			_transformer.FleetPro.FleetConfigurationFleetType = _useEnableFleetOptionsCheckBox.Checked ? FleetType.FuFw : FleetType.NonFuFw;
			RefreshEnabledStates();
		}

		private void RefreshEnabledStates()
		{
			string txtPath = Strings.Trim(txtWorkbookPath.Text);
			bool pathOk = !string.IsNullOrEmpty(txtPath) && File.Exists(txtPath);

			// OK needs an existing file, a valid sheet and either the checkbox or a column; for
			// example, with the box unchecked and no column chosen, OK stays disabled.
			_sheetsCombo.Enabled = pathOk && _sheetsCombo.Items.Count > 0;
			_useEnableFleetOptionsCheckBox.Enabled = pathOk && _worksheetValid;
			_serialNumberColumnComboBox.Enabled = pathOk && _worksheetValid && !string.IsNullOrEmpty(_sheetsCombo.SelectedValue.ToString());
            btnOk.Enabled = pathOk 
                && _worksheetValid 
                && !string.IsNullOrEmpty(_sheetsCombo.SelectedValue.ToString()) 
                && (_useEnableFleetOptionsCheckBox.Checked || !string.IsNullOrEmpty(_serialNumberColumnComboBox.SelectedValue));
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

		/// <summary>
		/// Designer-generated layout that also subscribes the handlers above to their control
		/// events.
		/// </summary>
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			ComponentResourceManager resources = new ComponentResourceManager(typeof(frmSelectWorkbook));
			btnBrowse = new Button();
			txtWorkbookPath = new TextBox();
			btnCancel = new Button();
			btnOk = new Button();
			Label2 = new Label();
			Label1 = new Label();
			_helpProvider = new HelpProvider();
			Label3 = new Label();
			_sheetsCombo = new ComboBox();
			_serialNumberColumnComboBox = new SpreadSheetColumnComboBox();
			_useEnableFleetOptionsCheckBox = new CheckBox();
			this.SuspendLayout();
			//
			// btnBrowse
			//
			resources.ApplyResources(btnBrowse, "btnBrowse");
			btnBrowse.BackColor = SystemColors.Control;
			btnBrowse.Name = "btnBrowse";
			_helpProvider.SetShowHelp(btnBrowse, (bool)resources.GetObject("btnBrowse.ShowHelp"));
			btnBrowse.UseVisualStyleBackColor = true;
			btnBrowse.Click += new System.EventHandler(btnBrowse_Click);
			//
			// txtWorkbookPath
			//
			resources.ApplyResources(txtWorkbookPath, "txtWorkbookPath");
			txtWorkbookPath.Name = "txtWorkbookPath";
			_helpProvider.SetShowHelp(txtWorkbookPath, (bool)resources.GetObject("txtWorkbookPath.ShowHelp"));
			txtWorkbookPath.TextChanged += new System.EventHandler(txtWorkbookPath_TextChanged);
			//
			// btnCancel
			//
			resources.ApplyResources(btnCancel, "btnCancel");
			btnCancel.BackColor = SystemColors.Control;
			btnCancel.DialogResult = DialogResult.Cancel;
			btnCancel.Name = "btnCancel";
			_helpProvider.SetShowHelp(btnCancel, (bool)resources.GetObject("btnCancel.ShowHelp"));
			btnCancel.UseVisualStyleBackColor = true;
			btnCancel.Click += new System.EventHandler(btnCancel_Click);
			//
			// btnOk
			//
			resources.ApplyResources(btnOk, "btnOk");
			btnOk.BackColor = SystemColors.Control;
			btnOk.Name = "btnOk";
			_helpProvider.SetShowHelp(btnOk, (bool)resources.GetObject("btnOk.ShowHelp"));
			btnOk.UseVisualStyleBackColor = true;
			btnOk.Click += new System.EventHandler(btnOk_Click);
			//
			// Label2
			//
			Label2.BackColor = SystemColors.Control;
			resources.ApplyResources(Label2, "Label2");
			Label2.Name = "Label2";
			_helpProvider.SetShowHelp(Label2, (bool)resources.GetObject("Label2.ShowHelp"));
			//
			// Label1
			//
			Label1.BackColor = SystemColors.Control;
			resources.ApplyResources(Label1, "Label1");
			Label1.Name = "Label1";
			_helpProvider.SetShowHelp(Label1, (bool)resources.GetObject("Label1.ShowHelp"));
			//
			// Label3
			//
			Label3.BackColor = SystemColors.Control;
			resources.ApplyResources(Label3, "Label3");
			Label3.Name = "Label3";
			_helpProvider.SetShowHelp(Label3, (bool)resources.GetObject("Label3.ShowHelp"));
			//
			// _sheetsCombo
			//
			resources.ApplyResources(_sheetsCombo, "_sheetsCombo");
			_sheetsCombo.DropDownStyle = ComboBoxStyle.DropDownList;
			_sheetsCombo.FormattingEnabled = true;
			_sheetsCombo.Name = "_sheetsCombo";
			_helpProvider.SetShowHelp(_sheetsCombo, (bool)resources.GetObject("_sheetsCombo.ShowHelp"));
			_sheetsCombo.SelectedIndexChanged += new System.EventHandler(_sheetsCombo_SelectedIndexChanged);
			//
			// _serialNumberColumnComboBox
			//
			_serialNumberColumnComboBox.AllowNone = false;
			resources.ApplyResources(_serialNumberColumnComboBox, "_serialNumberColumnComboBox");
			_serialNumberColumnComboBox.Name = "_serialNumberColumnComboBox";
			_serialNumberColumnComboBox.SelectedValue = "";
			_helpProvider.SetShowHelp(_serialNumberColumnComboBox, (bool)resources.GetObject("_serialNumberColumnComboBox.ShowHelp"));
			//
			// _useEnableFleetOptionsCheckBox
			//
			resources.ApplyResources(_useEnableFleetOptionsCheckBox, "_useEnableFleetOptionsCheckBox");
			_useEnableFleetOptionsCheckBox.Checked = true;
			_useEnableFleetOptionsCheckBox.CheckState = CheckState.Checked;
			_useEnableFleetOptionsCheckBox.Name = "_useEnableFleetOptionsCheckBox";
			_useEnableFleetOptionsCheckBox.UseVisualStyleBackColor = true;
			_useEnableFleetOptionsCheckBox.CheckedChanged += new System.EventHandler(useEnableFleetOptionsCheckBox_CheckedChanged);
			//
			// frmSelectWorkbook
			//
			AcceptButton = btnOk;
			CancelButton = btnCancel;
			resources.ApplyResources(this, "$this");
			this.Controls.Add(_useEnableFleetOptionsCheckBox);
			this.Controls.Add(_serialNumberColumnComboBox);
			this.Controls.Add(Label3);
			this.Controls.Add(_sheetsCombo);
			this.Controls.Add(btnBrowse);
			this.Controls.Add(txtWorkbookPath);
			this.Controls.Add(btnCancel);
			this.Controls.Add(btnOk);
			this.Controls.Add(Label2);
			this.Controls.Add(Label1);
			_helpProvider.SetHelpKeyword(this, resources.GetString("$this.HelpKeyword"));
			_helpProvider.SetHelpNavigator(this, (HelpNavigator)resources.GetObject("$this.HelpNavigator"));
			MaximizeBox = false;
			MinimizeBox = false;
			this.Name = "frmSelectWorkbook";
			_helpProvider.SetShowHelp(this, (bool)resources.GetObject("$this.ShowHelp"));
			ShowInTaskbar = false;
			this.ResumeLayout(false);
			this.PerformLayout();
		}

	}
}
