using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Windows.Forms;
using TerminalSupportSoftwareResources.Properties;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class ConfirmationTodoList : Form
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
            var resources = new ComponentResourceManager(typeof(ConfirmationTodoList));
            TableLayoutPanel1 = new TableLayoutPanel();
            _messageIcon = new PictureBox();
            _buttonYes = new Button();
            _buttonDismiss = new Button();
            _buttonDismiss.Click += new EventHandler(ButtonDismissClick);
            _messageLabel = new Label();
            _list = new CustomList();
            TableLayoutPanel1.SuspendLayout();
            ((ISupportInitialize)(_messageIcon)).BeginInit();
            SuspendLayout();
            // 
            // TableLayoutPanel1
            // 
            resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1");
            TableLayoutPanel1.Controls.Add(_messageIcon, 0, 0);
            TableLayoutPanel1.Controls.Add(_buttonYes, 3, 2);
            TableLayoutPanel1.Controls.Add(_buttonDismiss, 4, 2);
            TableLayoutPanel1.Controls.Add(_messageLabel, 1, 0);
            TableLayoutPanel1.Controls.Add(_list, 0, 1);
            TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // _messageIcon
            // 
            resources.ApplyResources(_messageIcon, "_messageIcon");
            _messageIcon.Name = "_messageIcon";
            _messageIcon.TabStop = false;
            // 
            // _buttonYes
            // 
            _buttonYes.DialogResult = DialogResult.Yes;
            resources.ApplyResources(_buttonYes, "_buttonYes");
            _buttonYes.Name = "_buttonYes";
            _buttonYes.UseVisualStyleBackColor = true;
            // 
            // _buttonDismiss
            // 
            _buttonDismiss.DialogResult = DialogResult.No;
            resources.ApplyResources(_buttonDismiss, "_buttonDismiss");
            _buttonDismiss.Name = "_buttonDismiss";
            _buttonDismiss.UseVisualStyleBackColor = true;
            // 
            // _messageLabel
            // 
            resources.ApplyResources(_messageLabel, "_messageLabel");
            TableLayoutPanel1.SetColumnSpan(_messageLabel, 4);
            _messageLabel.Name = "_messageLabel";
            // 
            // _list
            // 
            _list.BorderStyle = BorderStyle.Fixed3D;
            TableLayoutPanel1.SetColumnSpan(_list, 5);
            resources.ApplyResources(_list, "_list");
            _list.Name = "_list";
            // 
            // ConfirmationTodoList
            // 
            AcceptButton = _buttonYes;
            CancelButton = _buttonDismiss;
            resources.ApplyResources(this, "$this");
            Controls.Add(TableLayoutPanel1);
            Name = "ConfirmationTodoList";
            TableLayoutPanel1.ResumeLayout(false);
            TableLayoutPanel1.PerformLayout();
            ((ISupportInitialize)(_messageIcon)).EndInit();
            ResumeLayout(false);
        }
        internal TableLayoutPanel TableLayoutPanel1;
        internal Button _buttonYes;
        internal Button _buttonDismiss;
        private PictureBox _messageIcon;
        internal Label _messageLabel;
        internal CustomList _list;
        #endregion
    }
}
