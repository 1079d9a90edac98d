using Microsoft.VisualBasic.CompilerServices;
namespace UI;

[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
public partial class frmSFE : System.Windows.Forms.Form
{
    [System.Diagnostics.DebuggerNonUserCode()]
    public frmSFE()
    {
        InitializeComponents();
    }

    [System.Diagnostics.DebuggerNonUserCode()]
    protected void InitializeComponents()
    {
        InitializeComponent();
        this.txtKey = new System.Windows.Forms.TextBox[] { txtKey_000, txtKey_001, txtKey_002, txtKey_003, txtKey_004, txtKey_005 };
    }

    //Form overrides dispose to clean up the component list.
    [System.Diagnostics.DebuggerNonUserCode()]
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

    //Required by the Windows Form Designer
    private System.ComponentModel.IContainer components;
    //NOTE: The following procedure is required by the Windows Form Designer
    //It can be modified using the Windows Form Designer.  
    //Do not modify it using the code editor.
    [System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSFE));
        this.cmdHelp = new System.Windows.Forms.Button();
        this.fraFile = new System.Windows.Forms.GroupBox();
        this.cmdBrowseRadioKeys = new System.Windows.Forms.Button();
        this.cmdFindLicenseFile = new System.Windows.Forms.Button();
        this.cmdActivateFeature = new System.Windows.Forms.Button();
        this.fraSFE = new System.Windows.Forms.GroupBox();
        this.txtKey_005 = new System.Windows.Forms.TextBox();
        this.txtKey_001 = new System.Windows.Forms.TextBox();
        this.txtKey_002 = new System.Windows.Forms.TextBox();
        this.txtKey_003 = new System.Windows.Forms.TextBox();
        this.txtKey_004 = new System.Windows.Forms.TextBox();
        this.txtKey_000 = new System.Windows.Forms.TextBox();
        this.lblSerialNumberLabel = new System.Windows.Forms.Label();
        this.lblRecSerialNumber = new System.Windows.Forms.Label();
        this.lblFeatureLabel = new System.Windows.Forms.Label();
        this.lblFeature = new System.Windows.Forms.Label();
        this.fraRadio = new System.Windows.Forms.GroupBox();
        this.fraFeatures = new System.Windows.Forms.GroupBox();
        this._sfeGrid = new System.Windows.Forms.DataGridView();
        this.EnabledImage = new System.Windows.Forms.DataGridViewImageColumn();
        this.ID = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.Description = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.EnabledText = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.SequenceNumberDataGridViewTextBoxColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.FormatedKeyDataGridViewTextBoxColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.SoftwareFeatureEnablerBindingSource = new System.Windows.Forms.BindingSource(this.components);
        this.cmdSaveKey = new System.Windows.Forms.Button();
        this.cmdDeactivateFeature = new System.Windows.Forms.Button();
        this.cmdReadRadio = new System.Windows.Forms.Button();
        this.lblRadioSerialFromRadioLabel = new System.Windows.Forms.Label();
        this.lblRadioSerialFromRadio = new System.Windows.Forms.Label();
        this.lblBSNameLbl = new System.Windows.Forms.Label();
        this.lblRadioModel = new System.Windows.Forms.Label();
        this.DataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.DataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.DataGridViewTextBoxColumn3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.DataGridViewTextBoxColumn4 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.DataGridViewTextBoxColumn5 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.fraFile.SuspendLayout();
        this.fraSFE.SuspendLayout();
        this.fraRadio.SuspendLayout();
        this.fraFeatures.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)this._sfeGrid).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.SoftwareFeatureEnablerBindingSource).BeginInit();
        this.SuspendLayout();
        //
        //cmdHelp
        //
        resources.ApplyResources(this.cmdHelp, "cmdHelp");
        this.cmdHelp.BackColor = System.Drawing.SystemColors.Control;
        this.cmdHelp.Name = "cmdHelp";
        this.cmdHelp.UseVisualStyleBackColor = true;
        this.cmdHelp.Click += new System.EventHandler(this.cmdHelp_Click);
        //
        //fraFile
        //
        resources.ApplyResources(this.fraFile, "fraFile");
        this.fraFile.BackColor = System.Drawing.SystemColors.Control;
        this.fraFile.Controls.Add(this.cmdBrowseRadioKeys);
        this.fraFile.Controls.Add(this.cmdFindLicenseFile);
        this.fraFile.Controls.Add(this.cmdActivateFeature);
        this.fraFile.Controls.Add(this.fraSFE);
        this.fraFile.Controls.Add(this.lblSerialNumberLabel);
        this.fraFile.Controls.Add(this.lblRecSerialNumber);
        this.fraFile.Controls.Add(this.lblFeatureLabel);
        this.fraFile.Controls.Add(this.lblFeature);
        this.fraFile.Name = "fraFile";
        this.fraFile.TabStop = false;
        //
        //cmdBrowseRadioKeys
        //
        this.cmdBrowseRadioKeys.BackColor = System.Drawing.SystemColors.Control;
        resources.ApplyResources(this.cmdBrowseRadioKeys, "cmdBrowseRadioKeys");
        this.cmdBrowseRadioKeys.Name = "cmdBrowseRadioKeys";
        this.cmdBrowseRadioKeys.UseVisualStyleBackColor = true;
        this.cmdBrowseRadioKeys.Click += new System.EventHandler(this.cmdBrowseRadioKeys_Click);
        //
        //cmdFindLicenseFile
        //
        this.cmdFindLicenseFile.BackColor = System.Drawing.SystemColors.Control;
        resources.ApplyResources(this.cmdFindLicenseFile, "cmdFindLicenseFile");
        this.cmdFindLicenseFile.Name = "cmdFindLicenseFile";
        this.cmdFindLicenseFile.UseVisualStyleBackColor = true;
        this.cmdFindLicenseFile.Click += new System.EventHandler(this.cmdFindLicenseFile_Click);
        //
        //cmdActivateFeature
        //
        resources.ApplyResources(this.cmdActivateFeature, "cmdActivateFeature");
        this.cmdActivateFeature.BackColor = System.Drawing.SystemColors.Control;
        this.cmdActivateFeature.Name = "cmdActivateFeature";
        this.cmdActivateFeature.UseVisualStyleBackColor = true;
        this.cmdActivateFeature.Click += new System.EventHandler(this.cmdEnableFeature_Click);
        //
        //fraSFE
        //
        this.fraSFE.BackColor = System.Drawing.SystemColors.Control;
        this.fraSFE.Controls.Add(this.txtKey_005);
        this.fraSFE.Controls.Add(this.txtKey_001);
        this.fraSFE.Controls.Add(this.txtKey_002);
        this.fraSFE.Controls.Add(this.txtKey_003);
        this.fraSFE.Controls.Add(this.txtKey_004);
        this.fraSFE.Controls.Add(this.txtKey_000);
        resources.ApplyResources(this.fraSFE, "fraSFE");
        this.fraSFE.Name = "fraSFE";
        this.fraSFE.TabStop = false;
        //
        //txtKey_005
        //
        resources.ApplyResources(this.txtKey_005, "txtKey_005");
        this.txtKey_005.Name = "txtKey_005";
        this.txtKey_005.TabStop = false;
        this.txtKey_005.TextChanged += new System.EventHandler(this.txtKey_005_TextChanged);
        //
        //txtKey_001
        //
        resources.ApplyResources(this.txtKey_001, "txtKey_001");
        this.txtKey_001.Name = "txtKey_001";
        this.txtKey_001.TabStop = false;
        this.txtKey_001.TextChanged += new System.EventHandler(this.txtKey_001_TextChanged);
        //
        //txtKey_002
        //
        resources.ApplyResources(this.txtKey_002, "txtKey_002");
        this.txtKey_002.Name = "txtKey_002";
        this.txtKey_002.TabStop = false;
        this.txtKey_002.TextChanged += new System.EventHandler(this.txtKey_002_TextChanged);
        //
        //txtKey_003
        //
        resources.ApplyResources(this.txtKey_003, "txtKey_003");
        this.txtKey_003.Name = "txtKey_003";
        this.txtKey_003.TabStop = false;
        this.txtKey_003.TextChanged += new System.EventHandler(this.txtKey_003_TextChanged);
        //
        //txtKey_004
        //
        resources.ApplyResources(this.txtKey_004, "txtKey_004");
        this.txtKey_004.Name = "txtKey_004";
        this.txtKey_004.TabStop = false;
        this.txtKey_004.TextChanged += new System.EventHandler(this.txtKey_004_TextChanged);
        //
        //txtKey_000
        //
        resources.ApplyResources(this.txtKey_000, "txtKey_000");
        this.txtKey_000.Name = "txtKey_000";
        this.txtKey_000.TabStop = false;
        this.txtKey_000.TextChanged += new System.EventHandler(this.txtKey_000_TextChanged);
        //
        //lblSerialNumberLabel
        //
        resources.ApplyResources(this.lblSerialNumberLabel, "lblSerialNumberLabel");
        this.lblSerialNumberLabel.BackColor = System.Drawing.SystemColors.Control;
        this.lblSerialNumberLabel.Name = "lblSerialNumberLabel";
        //
        //lblRecSerialNumber
        //
        resources.ApplyResources(this.lblRecSerialNumber, "lblRecSerialNumber");
        this.lblRecSerialNumber.BackColor = System.Drawing.SystemColors.Control;
        this.lblRecSerialNumber.Name = "lblRecSerialNumber";
        //
        //lblFeatureLabel
        //
        resources.ApplyResources(this.lblFeatureLabel, "lblFeatureLabel");
        this.lblFeatureLabel.BackColor = System.Drawing.SystemColors.Control;
        this.lblFeatureLabel.Name = "lblFeatureLabel";
        //
        //lblFeature
        //
        resources.ApplyResources(this.lblFeature, "lblFeature");
        this.lblFeature.BackColor = System.Drawing.SystemColors.Control;
        this.lblFeature.Name = "lblFeature";
        //
        //fraRadio
        //
        resources.ApplyResources(this.fraRadio, "fraRadio");
        this.fraRadio.BackColor = System.Drawing.SystemColors.Control;
        this.fraRadio.Controls.Add(this.fraFeatures);
        this.fraRadio.Controls.Add(this.cmdReadRadio);
        this.fraRadio.Controls.Add(this.lblRadioSerialFromRadioLabel);
        this.fraRadio.Controls.Add(this.lblRadioSerialFromRadio);
        this.fraRadio.Controls.Add(this.lblBSNameLbl);
        this.fraRadio.Controls.Add(this.lblRadioModel);
        this.fraRadio.Name = "fraRadio";
        this.fraRadio.TabStop = false;
        //
        //fraFeatures
        //
        resources.ApplyResources(this.fraFeatures, "fraFeatures");
        this.fraFeatures.BackColor = System.Drawing.SystemColors.Control;
        this.fraFeatures.Controls.Add(this._sfeGrid);
        this.fraFeatures.Controls.Add(this.cmdSaveKey);
        this.fraFeatures.Controls.Add(this.cmdDeactivateFeature);
        this.fraFeatures.Name = "fraFeatures";
        this.fraFeatures.TabStop = false;
        //
        //_sfeGrid
        //
        resources.ApplyResources(this._sfeGrid, "_sfeGrid");
        this._sfeGrid.AutoGenerateColumns = false;
        this._sfeGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this._sfeGrid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { this.EnabledImage, this.ID, this.Description, this.EnabledText, this.SequenceNumberDataGridViewTextBoxColumn, this.FormatedKeyDataGridViewTextBoxColumn });
        this._sfeGrid.DataSource = this.SoftwareFeatureEnablerBindingSource;
        this._sfeGrid.Name = "_sfeGrid";
        this._sfeGrid.ReadOnly = true;
        this._sfeGrid.RowHeadersVisible = false;
        this._sfeGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
        this._sfeGrid.SelectionChanged += new System.EventHandler(this.SfeGrid_SelectionChanged);
        //
        //EnabledImage
        //
        this.EnabledImage.DataPropertyName = "EnabledImage";
        resources.ApplyResources(this.EnabledImage, "EnabledImage");
        this.EnabledImage.Name = "EnabledImage";
        this.EnabledImage.ReadOnly = true;
        //
        //ID
        //
        this.ID.DataPropertyName = "ID";
        resources.ApplyResources(this.ID, "ID");
        this.ID.Name = "ID";
        this.ID.ReadOnly = true;
        //
        //Description
        //
        this.Description.DataPropertyName = "Description";
        resources.ApplyResources(this.Description, "Description");
        this.Description.Name = "Description";
        this.Description.ReadOnly = true;
        //
        //EnabledText
        //
        this.EnabledText.DataPropertyName = "EnabledText";
        resources.ApplyResources(this.EnabledText, "EnabledText");
        this.EnabledText.Name = "EnabledText";
        this.EnabledText.ReadOnly = true;
        //
        //SequenceNumberDataGridViewTextBoxColumn
        //
        this.SequenceNumberDataGridViewTextBoxColumn.DataPropertyName = "SequenceNumber";
        resources.ApplyResources(this.SequenceNumberDataGridViewTextBoxColumn, "SequenceNumberDataGridViewTextBoxColumn");
        this.SequenceNumberDataGridViewTextBoxColumn.Name = "SequenceNumberDataGridViewTextBoxColumn";
        this.SequenceNumberDataGridViewTextBoxColumn.ReadOnly = true;
        //
        //FormatedKeyDataGridViewTextBoxColumn
        //
        this.FormatedKeyDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
        this.FormatedKeyDataGridViewTextBoxColumn.DataPropertyName = "FormatedKey";
        resources.ApplyResources(this.FormatedKeyDataGridViewTextBoxColumn, "FormatedKeyDataGridViewTextBoxColumn");
        this.FormatedKeyDataGridViewTextBoxColumn.Name = "FormatedKeyDataGridViewTextBoxColumn";
        this.FormatedKeyDataGridViewTextBoxColumn.ReadOnly = true;
        //
        //SoftwareFeatureEnablerBindingSource
        //
        this.SoftwareFeatureEnablerBindingSource.DataSource = typeof(Types.SoftwareFeatureEnabler);
        //
        //cmdSaveKey
        //
        resources.ApplyResources(this.cmdSaveKey, "cmdSaveKey");
        this.cmdSaveKey.BackColor = System.Drawing.SystemColors.Control;
        this.cmdSaveKey.Name = "cmdSaveKey";
        this.cmdSaveKey.UseVisualStyleBackColor = true;
        this.cmdSaveKey.Click += new System.EventHandler(this.cmdSaveKey_Click);
        //
        //cmdDeactivateFeature
        //
        resources.ApplyResources(this.cmdDeactivateFeature, "cmdDeactivateFeature");
        this.cmdDeactivateFeature.BackColor = System.Drawing.SystemColors.Control;
        this.cmdDeactivateFeature.Name = "cmdDeactivateFeature";
        this.cmdDeactivateFeature.UseVisualStyleBackColor = true;
        this.cmdDeactivateFeature.Click += new System.EventHandler(this.cmdDisableFeature_Click);
        //
        //cmdReadRadio
        //
        resources.ApplyResources(this.cmdReadRadio, "cmdReadRadio");
        this.cmdReadRadio.BackColor = System.Drawing.SystemColors.Control;
        this.cmdReadRadio.Name = "cmdReadRadio";
        this.cmdReadRadio.UseVisualStyleBackColor = true;
        this.cmdReadRadio.Click += new System.EventHandler(this.cmdReadRadio_Click);
        //
        //lblRadioSerialFromRadioLabel
        //
        this.lblRadioSerialFromRadioLabel.BackColor = System.Drawing.SystemColors.Control;
        resources.ApplyResources(this.lblRadioSerialFromRadioLabel, "lblRadioSerialFromRadioLabel");
        this.lblRadioSerialFromRadioLabel.Name = "lblRadioSerialFromRadioLabel";
        //
        //lblRadioSerialFromRadio
        //
        this.lblRadioSerialFromRadio.BackColor = System.Drawing.SystemColors.Control;
        resources.ApplyResources(this.lblRadioSerialFromRadio, "lblRadioSerialFromRadio");
        this.lblRadioSerialFromRadio.Name = "lblRadioSerialFromRadio";
        //
        //lblBSNameLbl
        //
        this.lblBSNameLbl.BackColor = System.Drawing.SystemColors.Control;
        resources.ApplyResources(this.lblBSNameLbl, "lblBSNameLbl");
        this.lblBSNameLbl.Name = "lblBSNameLbl";
        //
        //lblRadioModel
        //
        this.lblRadioModel.BackColor = System.Drawing.SystemColors.Control;
        resources.ApplyResources(this.lblRadioModel, "lblRadioModel");
        this.lblRadioModel.Name = "lblRadioModel";
        //
        //DataGridViewTextBoxColumn1
        //
        this.DataGridViewTextBoxColumn1.DataPropertyName = "ID";
        resources.ApplyResources(this.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1");
        this.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1";
        //
        //DataGridViewTextBoxColumn2
        //
        this.DataGridViewTextBoxColumn2.DataPropertyName = "Description";
        resources.ApplyResources(this.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2");
        this.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2";
        //
        //DataGridViewTextBoxColumn3
        //
        this.DataGridViewTextBoxColumn3.DataPropertyName = "EnabledText";
        resources.ApplyResources(this.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3");
        this.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3";
        //
        //DataGridViewTextBoxColumn4
        //
        this.DataGridViewTextBoxColumn4.DataPropertyName = "SequenceNumber";
        resources.ApplyResources(this.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4");
        this.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4";
        //
        //DataGridViewTextBoxColumn5
        //
        this.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
        this.DataGridViewTextBoxColumn5.DataPropertyName = "FormatedKey";
        resources.ApplyResources(this.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5");
        this.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5";
        //
        //frmSFE
        //
        this.AllowDrop = true;
        resources.ApplyResources(this, "$this");
        this.Controls.Add(this.cmdHelp);
        this.Controls.Add(this.fraFile);
        this.Controls.Add(this.fraRadio);
        this.MinimizeBox = false;
        this.Name = "frmSFE";
        this.ShowInTaskbar = false;
        this.Load += new System.EventHandler(this.Form_Load);
        this.DragDrop += new System.Windows.Forms.DragEventHandler(this.frmSFE_DragDrop);
        this.DragEnter += new System.Windows.Forms.DragEventHandler(this.frmSFE_DragEnter);
        this.fraFile.ResumeLayout(false);
        this.fraSFE.ResumeLayout(false);
        this.fraSFE.PerformLayout();
        this.fraRadio.ResumeLayout(false);
        this.fraFeatures.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)this._sfeGrid).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.SoftwareFeatureEnablerBindingSource).EndInit();
        this.ResumeLayout(false);
    }
    public System.Windows.Forms.TextBox[] txtKey;
    public System.Windows.Forms.Button cmdHelp;
    public System.Windows.Forms.GroupBox fraFile;
    public System.Windows.Forms.Button cmdBrowseRadioKeys;
    public System.Windows.Forms.Button cmdFindLicenseFile;
    public System.Windows.Forms.Button cmdActivateFeature;
    public System.Windows.Forms.GroupBox fraSFE;
    public System.Windows.Forms.TextBox txtKey_005;
    public System.Windows.Forms.TextBox txtKey_001;
    public System.Windows.Forms.TextBox txtKey_002;
    public System.Windows.Forms.TextBox txtKey_003;
    public System.Windows.Forms.TextBox txtKey_004;
    public System.Windows.Forms.TextBox txtKey_000;
    public System.Windows.Forms.Label lblSerialNumberLabel;
    public System.Windows.Forms.Label lblRecSerialNumber;
    public System.Windows.Forms.Label lblFeatureLabel;
    public System.Windows.Forms.Label lblFeature;
    public System.Windows.Forms.GroupBox fraRadio;
    public System.Windows.Forms.GroupBox fraFeatures;
    internal System.Windows.Forms.DataGridView _sfeGrid;
    internal System.Windows.Forms.DataGridViewImageColumn EnabledDataGridViewCheckBoxColumn;
    internal System.Windows.Forms.DataGridViewTextBoxColumn ID;
    internal System.Windows.Forms.DataGridViewTextBoxColumn Description;
    internal System.Windows.Forms.DataGridViewImageColumn EnabledImage;
    internal System.Windows.Forms.DataGridViewTextBoxColumn EnabledText;
    internal System.Windows.Forms.DataGridViewTextBoxColumn SequenceNumberDataGridViewTextBoxColumn;
    internal System.Windows.Forms.DataGridViewTextBoxColumn FormatedKeyDataGridViewTextBoxColumn;
    internal System.Windows.Forms.BindingSource SoftwareFeatureEnablerBindingSource;
    public System.Windows.Forms.Button cmdSaveKey;
    public System.Windows.Forms.Button cmdDeactivateFeature;
    public System.Windows.Forms.ListView lstSFE;
    public System.Windows.Forms.Button cmdReadRadio;
    public System.Windows.Forms.Label lblRadioSerialFromRadioLabel;
    public System.Windows.Forms.Label lblRadioSerialFromRadio;
    public System.Windows.Forms.Label lblBSNameLbl;
    public System.Windows.Forms.Label lblRadioModel;
    internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn1;
    internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn2;
    internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn3;
    internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn4;
    internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn5;
}
