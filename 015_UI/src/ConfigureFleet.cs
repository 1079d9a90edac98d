/*
 * Lets the user review and edit the fleet settings held by the transformer's fleet object, and
 * then either save an import profile or open the data-file generator. Initialise must run before
 * the form is shown, because every handler and the Shown event read _fleetPro. Each control writes
 * its change straight back to _fleetPro, and the Set helpers then redraw labels and visibilities
 * from that object. The fleet type (EnableFleet or Normal) decides which group controls appear,
 * what the generate button says and what Generate does.
 */
using System;
using System.Windows.Forms;
using System.Xml.Schema;
using System.Xml.XPath;
using Microsoft.VisualBasic;
using Transformer;

using Types;
using TerminalSupportSoftwareResources.Properties;
using System.Diagnostics.CodeAnalysis;

namespace UI
{
    public partial class ConfigureFleet : Form
    {
        #region "Private Class Members"
        /// <summary>
        /// Shared by every handler: the only place the settings live.
        /// </summary>
        private IFleetPro _fleetPro;
        private Itransformer _transformer;
        #endregion

        public ConfigureFleet()
        {            
            InitializeComponent();
            FormExtensions.CommonInitialiseForm(this);            
        }

        public void Initialise(Itransformer transformer)
        {
            this._transformer = transformer;
            // Must come before the checkbox and text assignments below, because those can raise
            // the CheckedChanged and TextChanged handlers, which write into _fleetPro.
            this._fleetPro = transformer.FleetPro;

            _multiGroupSpreadsheetCheckBox.Checked = _fleetPro.IsMultiGroupSpreadSheet;
            _groupNameText.Text = _fleetPro.GroupName;

            SetGenerateButtonText();
            SetFleetTypeText();
            SetSerialNumberColumnName();
            SetMultiGroupPanelVisibilities();
            SetGroupNamePanelVisibility();

            // EnableFleet-only columns are shown only for that fleet type. This is kept in step
            // again whenever the type is toggled.
            _columnsConfiguration.ShowEnableFleetColumns = _fleetPro.FleetConfigurationFleetType == FleetType.EnableFleet;
            _groupNameColumnCombo.Initialise(_fleetPro);
            // Attached after the combo is initialised. From then on, a selection is written to
            // GroupNameColumn.
            _groupNameColumnCombo.SelectedColumnChanged += _groupNameColumnCombo_SelectedColumnChanged;

            // If no column is stored, the combo keeps the empty selection set in the designer.
            if(!string.IsNullOrEmpty(_fleetPro.GroupNameColumn))
            {
                _groupNameColumnCombo.SelectedValue = _fleetPro.GroupNameColumn;
            }

            // The lambda reads _transformer when it is called, so field labels come from the
            // transformer currently assigned.
            _columnsConfiguration.GetLabelByUiid = s => _transformer.GetFieldLabel(s);
            // The fleet-type toggle is offered only when Branding.IsAlphaBuild is true.
            _changeFleetTypeButton.Visible = Branding.IsAlphaBuild;
        }

        private void _multiGroupSpreadsheetCheckBox_CheckedChanged(object sender, EventArgs e)
        {
            _fleetPro.IsMultiGroupSpreadSheet = _multiGroupSpreadsheetCheckBox.Checked;
            SetMultiGroupPanelVisibilities();
        }

        private void SetFleetTypeText()
        {
            _changeFleetTypeButton.Text = GetChangeFleetTypeDisplayString(_fleetPro.FleetConfigurationFleetType);
        }

        private void SetSerialNumberColumnName()
        {
            if (string.IsNullOrEmpty(_fleetPro.SerialNumberColumn))
            {
                _serialNumberColumnNameLabel.Text = Resources.None;
            }
            else
            {
                _serialNumberColumnNameLabel.Text = _fleetPro.SerialNumberColumn;
            }
        }

        private void SetGenerateButtonText()
        {
            if (_fleetPro.FleetConfigurationFleetType == FleetType.EnableFleet)
            {
                _generateButton.Text = Resources.GenerateProfile;
            }
            else
            {
                _generateButton.Text = Resources.GenerateConfiguration;
            }
        }

        private void SetMultiGroupPanelVisibilities()
        {
            // Example: EnableFleet with multi-group on shows the column picker and hides the name
            // box. Multi-group off shows the name box whatever the type. For Normal fleets, the
            // enclosing group box is hidden anyway by SetGroupNamePanelVisibility.
            _groupColumnPanel.Visible = _fleetPro.FleetConfigurationFleetType == FleetType.EnableFleet && _fleetPro.IsMultiGroupSpreadSheet;
            _groupNamePanel.Visible = !_fleetPro.IsMultiGroupSpreadSheet;
        }

        private void SetGroupNamePanelVisibility()
        {
            // This hides or shows the whole group box, not only the name panel.
            if (_fleetPro != null)
            {
                _groupGroupBox.Visible = _fleetPro.FleetConfigurationFleetType == FleetType.EnableFleet;
            }
        }

        private void _groupNameText_TextChanged(object sender, EventArgs e)
        {
            _fleetPro.GroupName = _groupNameText.Text;
        }

        private void _groupNameColumnCombo_SelectedColumnChanged(object sender, EventArgs e)
        {
            _fleetPro.GroupNameColumn = _groupNameColumnCombo.SelectedValue;
        }

        private void _closeButton_Clicked(object sender, EventArgs e)
        {
            // Ends the dialog, keeping the instance and its settings for reuse (a modal form is
            // only hidden); Shown will not fire again on a later Show. Hide() would leave the
            // owner disabled under Mono.
            DialogResult = DialogResult.Cancel;
        }

        private void _generateButton_Clicked(object sender, EventArgs e)
        {
            // For EnableFleet, one group needs a non-blank name, and a multi-group sheet needs a
            // chosen name column. Failing either shows a warning and saves nothing.
            if (_fleetPro.FleetConfigurationFleetType == FleetType.EnableFleet)
            {
                if(!_multiGroupSpreadsheetCheckBox.Checked)
                {
                    if(string.IsNullOrWhiteSpace(_groupNameText.Text))
                    {
                        modMsgbox.MsgBoxEx(Resources.GroupNameMustBeSet, MsgBoxStyle.Exclamation);
                        return;
                    }
                }
                else if(string.IsNullOrEmpty(_fleetPro.GroupNameColumn))
                {
                    modMsgbox.MsgBoxEx(Resources.GroupNameColumnMustBeSelected, MsgBoxStyle.Exclamation);
                    return;
                }

                // The profile is written only when the user confirms a file name. Cancelling
                // leaves everything unchanged.
                var saveFileDialog = new SaveFileDialog();
                saveFileDialog.Title = Resources.SaveEnableFleetGroupImportProfile;
                saveFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
                saveFileDialog.Filter = "xml Files (*.xml)|*.xml";
                saveFileDialog.FilterIndex = 2;
                saveFileDialog.RestoreDirectory = true;

                if (saveFileDialog.ShowDialog() == DialogResult.OK)
                {
                    _fleetPro.SaveSerializationFormat(saveFileDialog.FileName);
                }
            }
            else if (_fleetPro.FleetConfigurationSpreadsheetExists()){

                var form = new frmGenerateDataFiles();

                form.Initialize(_transformer);
                form.ShowDialog();
            }
        }

        private void ConfigureFleet_Shown(object sender, EventArgs e)
        {
            // Fills the column grid from the fleet's column map when the form is first displayed.
            _columnsConfiguration.InitialiseColumns(_fleetPro.Columns.Values);
        }

        private void _changeFleetTypeButton_Click(object sender, EventArgs e)
        {
            // This method switches between the two types. It starts from Normal and moves to
            // EnableFleet only if the current type is not EnableFleet.
            var fleetConfigurationType = FleetType.Normal;

            if(_fleetPro.FleetConfigurationFleetType == FleetType.EnableFleet)
            {
                // Leaving EnableFleet asks for confirmation first. Answering No returns with
                // nothing changed.
                var confirmationResult = modMsgbox.MsgBoxEx(Resources.RemovingEnableFleetOptionsWillLooseColumnSettingsAreYouSure,
                    MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question);
                if(confirmationResult == MsgBoxResult.No)
                {
                    return;
                }
            }
            else
            {
                fleetConfigurationType = FleetType.EnableFleet;
            }

            // The new type is stored first, because each refresh below reads it from _fleetPro.
            _fleetPro.FleetConfigurationFleetType = fleetConfigurationType;
            SetGroupNamePanelVisibility();
            _columnsConfiguration.ShowEnableFleetColumns = _fleetPro.FleetConfigurationFleetType == FleetType.EnableFleet;
            SetGenerateButtonText();
            SetFleetTypeText();
        }

        private void _changeSerialNumberColumn_Click(object sender, EventArgs e)
        {
            var changeSerialNumberColumn = new ChangeSerialNumberColumn();
            changeSerialNumberColumn.Initialise(_fleetPro);
            // The serial column changes only on OK. Any other result keeps the old one.
            if(changeSerialNumberColumn.ShowDialog() == DialogResult.OK)
            {
                _fleetPro.SerialNumberColumn = changeSerialNumberColumn.SelectedColumn;
                SetSerialNumberColumnName();
            }

            // The grid is refreshed whatever the dialog returned.
            _columnsConfiguration.RefreshUI();
        }

        /// <summary>
        /// Returns the label for the action the button performs. Example: EnableFleet gives the
        /// "remove" text, and any other type gives the "add" text.
        /// </summary>
        private string GetChangeFleetTypeDisplayString(FleetType fleetConfigurationType)
        {
            if(fleetConfigurationType == FleetType.EnableFleet)
            {
                return Resources.RemoveEnableFleetOptions;
            }
            else
            {
                return Resources.AddEnableFleetOptions;
            }
        }
    }
}
