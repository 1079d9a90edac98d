using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    [DesignerGenerated()]
    public partial class Mpt1327AddressField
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
            _convertButton = new System.Windows.Forms.Button();
            _convertButton.Click += new System.EventHandler(ConvertButtonClick);
            _identField = new fldTextField();
            _prefixField = new fldTextField();
            SuspendLayout();
            // 
            // _convertButton
            // 
            _convertButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            _convertButton.Image = UI.Properties.Resources.Edit;
            _convertButton.Location = new System.Drawing.Point(169, 2);
            _convertButton.Name = "_convertButton";
            _convertButton.Size = new System.Drawing.Size(28, 55);
            _convertButton.TabIndex = 2;
            _convertButton.UseVisualStyleBackColor = true;
            // 
            // _identField
            // 
            _identField.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
                        | System.Windows.Forms.AnchorStyles.Right)));
            _identField.Caption = "Ident";
            _identField.LabelWidthFactor = 0.5;
            _identField.Location = new System.Drawing.Point(0, 33);
            _identField.Name = "_identField";
            _identField.NavigatorStream = 0;
            _identField.ReadOnly = false;
            _identField.Size = new System.Drawing.Size(166, 27);
            _identField.TabIndex = 1;
            // 
            // _prefixField
            // 
            _prefixField.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
                        | System.Windows.Forms.AnchorStyles.Right)));
            _prefixField.Caption = "Prefix";
            _prefixField.LabelWidthFactor = 0.5;
            _prefixField.Location = new System.Drawing.Point(0, 0);
            _prefixField.Name = "_prefixField";
            _prefixField.NavigatorStream = 0;
            _prefixField.ReadOnly = false;
            _prefixField.Size = new System.Drawing.Size(166, 27);
            _prefixField.TabIndex = 0;
            // 
            // Mpt1327AddressField
            // 
            AutoSize = true;
            Controls.Add(_convertButton);
            Controls.Add(_identField);
            Controls.Add(_prefixField);
            Name = "Mpt1327AddressField";
            Size = new System.Drawing.Size(200, 63);
            ResumeLayout(false);
        }

        internal fldTextField _prefixField;
        internal fldTextField _identField;
        internal System.Windows.Forms.Button _convertButton;
    }
}
