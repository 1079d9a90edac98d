using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class ConfigureFleet : Form
    {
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

        private System.ComponentModel.IContainer components;

        #region " Windows Form Designer generated code "

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(ConfigureFleet));
            _changeFleetTypeButton = new Button();
            _serialNumberColumnLabel = new Label();
            TableLayoutPanel1 = new TableLayoutPanel();
            _groupGroupBox = new GroupBox();
            TableLayoutPanel2 = new TableLayoutPanel();
            _groupColumnPanel = new Panel();
            Label1 = new Label();
            _groupNameColumnCombo = new SpreadSheetColumnComboBox();
            _groupNamePanel = new Panel();
            _groupNameText = new TextBox();
            Label2 = new Label();
            _multiGroupSpreadsheetCheckBox = new CheckBox();
            _mappingsGroupBox = new GroupBox();
            _columnsConfiguration = new ColumnsConfiguration();
            _generateButton = new Button();
            _closeButton = new Button();

            _serialNumberColumnLayoutPanel = new FlowLayoutPanel();
         
            _serialNumberColumnNameLabel = new Label();
            _changeSerialNumberColumn = new Button();
            TableLayoutPanel1.SuspendLayout();
            _groupGroupBox.SuspendLayout();
            TableLayoutPanel2.SuspendLayout();
            _groupColumnPanel.SuspendLayout();
            _groupNamePanel.SuspendLayout();
            _mappingsGroupBox.SuspendLayout();
            _serialNumberColumnLayoutPanel.SuspendLayout();
            SuspendLayout();
            // 
            // _changeFleetTypeButton
            // 
            resources.ApplyResources(_changeFleetTypeButton, "_changeFleetTypeButton");
            _changeFleetTypeButton.Name = "_changeFleetTypeButton";
            _changeFleetTypeButton.UseVisualStyleBackColor = true;
            _changeFleetTypeButton.Click += new EventHandler(_changeFleetTypeButton_Click);


            //_serialNumberColumnLayoutPanel
            resources.ApplyResources(_serialNumberColumnLayoutPanel, "_serialNumberColumnLayoutPanel");
            _serialNumberColumnLayoutPanel.Controls.Add(_serialNumberColumnLabel);
            _serialNumberColumnLayoutPanel.Controls.Add(_serialNumberColumnNameLabel);
            _serialNumberColumnLayoutPanel.Controls.Add(_changeSerialNumberColumn);

            _serialNumberColumnLayoutPanel.Name = "_serialNumberColumnLayoutPanel";

            //_serialNumberColumnNameLabel
            resources.ApplyResources(_serialNumberColumnNameLabel, "_serialNumberColumnNameLabel");
            _serialNumberColumnNameLabel.Name = "_serialNumberColumnNameLabel";

            //_changeSerialNumberColumn
            resources.ApplyResources(_changeSerialNumberColumn, "_changeSerialNumberColumn");
            _changeSerialNumberColumn.Name = "_changeSerialNumberColumn";
            _changeSerialNumberColumn.UseVisualStyleBackColor = true;
            _changeSerialNumberColumn.Click += new EventHandler(_changeSerialNumberColumn_Click);

            // 
            // _serialNumberColumnLabel
            // 
            resources.ApplyResources(_serialNumberColumnLabel, "_serialNumberColumnLabel");
            _serialNumberColumnLabel.Name = "_serialNumberColumnLabel";
            // 
            // TableLayoutPanel1
            // 
            resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1");
            TableLayoutPanel1.Controls.Add(_groupGroupBox, 0, 0);
            TableLayoutPanel1.Controls.Add(_mappingsGroupBox, 0, 2);
            TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // _groupGroupBox
            // 
            resources.ApplyResources(_groupGroupBox, "_groupGroupBox");
            _groupGroupBox.Controls.Add(TableLayoutPanel2);
            _groupGroupBox.Controls.Add(_multiGroupSpreadsheetCheckBox);
            _groupGroupBox.Name = "_groupGroupBox";
            _groupGroupBox.TabStop = false;
            // 
            // TableLayoutPanel2
            // 
            resources.ApplyResources(TableLayoutPanel2, "TableLayoutPanel2");
            TableLayoutPanel2.Controls.Add(_groupColumnPanel, 0, 0);
            TableLayoutPanel2.Controls.Add(_groupNamePanel, 0, 1);
            TableLayoutPanel2.Name = "TableLayoutPanel2";
            // 
            // _groupColumnPanel
            // 
            resources.ApplyResources(_groupColumnPanel, "_groupColumnPanel");
            _groupColumnPanel.Controls.Add(Label1);
            _groupColumnPanel.Controls.Add(_groupNameColumnCombo);
            _groupColumnPanel.Name = "_groupColumnPanel";
            // 
            // Label1
            // 
            resources.ApplyResources(Label1, "Label1");
            Label1.Name = "Label1";
            // 
            // _groupNameColumnCombo
            // 
            _groupNameColumnCombo.AllowNone = false;
            resources.ApplyResources(_groupNameColumnCombo, "_groupNameColumnCombo");
            _groupNameColumnCombo.Name = "_groupNameColumnCombo";
            _groupNameColumnCombo.SelectedValue = "";
            // 
            // _groupNamePanel
            // 
            resources.ApplyResources(_groupNamePanel, "_groupNamePanel");
            _groupNamePanel.Controls.Add(_groupNameText);
            _groupNamePanel.Controls.Add(Label2);
            _groupNamePanel.Name = "_groupNamePanel";
            // 
            // _groupNameText
            // 
            resources.ApplyResources(_groupNameText, "_groupNameText");
            _groupNameText.Name = "_groupNameText";
            _groupNameText.TextChanged += new EventHandler(_groupNameText_TextChanged);
            // 
            // Label2
            // 
            resources.ApplyResources(Label2, "Label2");
            Label2.Name = "Label2";
            // 
            // _multiGroupSpreadsheetCheckBox
            // 
            resources.ApplyResources(_multiGroupSpreadsheetCheckBox, "_multiGroupSpreadsheetCheckBox");
            _multiGroupSpreadsheetCheckBox.Name = "_multiGroupSpreadsheetCheckBox";
            _multiGroupSpreadsheetCheckBox.UseVisualStyleBackColor = true;
            _multiGroupSpreadsheetCheckBox.CheckedChanged += new EventHandler(_multiGroupSpreadsheetCheckBox_CheckedChanged);
            // 
            // _mappingsGroupBox
            // 
            resources.ApplyResources(_mappingsGroupBox, "_mappingsGroupBox");
            _mappingsGroupBox.Controls.Add(_columnsConfiguration);
            _mappingsGroupBox.Name = "_mappingsGroupBox";
            _mappingsGroupBox.TabStop = false;
            // 
            // _columnsConfiguration
            // 
            resources.ApplyResources(_columnsConfiguration, "_columnsConfiguration");
            _columnsConfiguration.Name = "_columnsConfiguration";
            _columnsConfiguration.ShowEnableFleetColumns = false;
            // 
            // _generateButton
            // 
            resources.ApplyResources(_generateButton, "_generateButton");
            _generateButton.Name = "_generateButton";
            _generateButton.UseVisualStyleBackColor = true;
            _generateButton.Click += new EventHandler(_generateButton_Clicked);
            // 
            // _closeButton
            // 
            resources.ApplyResources(_closeButton, "_closeButton");
            _closeButton.Name = "_closeButton";
            _closeButton.UseVisualStyleBackColor = true;
            _closeButton.Click += new EventHandler(_closeButton_Clicked);
            // 
            // ConfigureFleet
            // 
            resources.ApplyResources(this, "$this");
            Controls.Add(_serialNumberColumnLayoutPanel);
            Controls.Add(_changeFleetTypeButton);
            Controls.Add(_generateButton);
            Controls.Add(TableLayoutPanel1);
            Controls.Add(_closeButton);
            Name = "ConfigureFleet";
            Shown += new EventHandler(ConfigureFleet_Shown);
            TableLayoutPanel1.ResumeLayout(false);
            TableLayoutPanel1.PerformLayout();
            _groupGroupBox.ResumeLayout(false);
            _groupGroupBox.PerformLayout();
            TableLayoutPanel2.ResumeLayout(false);
            _groupColumnPanel.ResumeLayout(false);
            _groupColumnPanel.PerformLayout();
            _groupNamePanel.ResumeLayout(false);
            _groupNamePanel.PerformLayout();
            _mappingsGroupBox.ResumeLayout(false);
            _serialNumberColumnLayoutPanel.ResumeLayout(false);
            _serialNumberColumnLayoutPanel.PerformLayout();
            ResumeLayout(false);
            PerformLayout();
        }

        internal Label _serialNumberColumnLabel;
        internal TableLayoutPanel TableLayoutPanel1;
        internal GroupBox _mappingsGroupBox;
        internal GroupBox _groupGroupBox;
        internal Panel _groupNamePanel;
        internal TextBox _groupNameText;
        internal Label Label2;
        internal Panel _groupColumnPanel;
        internal Label Label1;
        internal SpreadSheetColumnComboBox _groupNameColumnCombo;
        internal CheckBox _multiGroupSpreadsheetCheckBox;
        internal TableLayoutPanel TableLayoutPanel2;
        internal ColumnsConfiguration _columnsConfiguration;
        internal Button _generateButton;
        protected Button _closeButton;
        internal Button _changeFleetTypeButton;
        internal FlowLayoutPanel _serialNumberColumnLayoutPanel;
        internal Label _serialNumberColumnNameLabel;
        internal Button _changeSerialNumberColumn;
        #endregion
    }
}
