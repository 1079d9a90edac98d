namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class SpreadSheetColumnComboBox
    {
        //UserControl overrides dispose to clean up the component list.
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
            _comboBox = new System.Windows.Forms.ComboBox();
            _comboBox.SelectedValueChanged += new System.EventHandler(_comboBox_SelectedValueChanged);
            _btnAddNew = new System.Windows.Forms.Button();
            _btnAddNew.Click += new System.EventHandler(_btnAddNew_Click);
            SuspendLayout();
            // 
            // _comboBox
            // 
            _comboBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
                        | System.Windows.Forms.AnchorStyles.Right));
            _comboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            _comboBox.FormattingEnabled = true;
            _comboBox.Location = new System.Drawing.Point(0, 1);
            _comboBox.Name = "_comboBox";
            _comboBox.Size = new System.Drawing.Size(526, 21);
            _comboBox.TabIndex = 0;
            // 
            // _btnAddNew
            // 
            _btnAddNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            _btnAddNew.Location = new System.Drawing.Point(532, 0);
            _btnAddNew.Name = "_btnAddNew";
            _btnAddNew.Size = new System.Drawing.Size(95, 23);
            _btnAddNew.TabIndex = 1;
            _btnAddNew.Text = "Add New...";
            _btnAddNew.UseVisualStyleBackColor = true;
            // 
            // SpreadSheetColumnComboBox
            // 
            Controls.Add(_btnAddNew);
            Controls.Add(_comboBox);
            Name = "SpreadSheetColumnComboBox";
            Size = new System.Drawing.Size(627, 23);
            ResumeLayout(false);
        }

        internal System.Windows.Forms.ComboBox _comboBox;
        internal System.Windows.Forms.Button _btnAddNew;
    }
}
