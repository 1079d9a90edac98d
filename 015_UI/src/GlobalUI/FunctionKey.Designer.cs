using System;

namespace UI.GlobalUI
{
    partial class FunctionKey
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            _keyLabel = new System.Windows.Forms.Label();
            DSDBM_PRIMARY_ACTION = new fldIdTrackerField();
            DSDBM_LONGPRESS_ACTION = new fldIdTrackerField();
            DSDBM_PRIMARY_ACTION_PARAMETER_2 = new fldIdTrackerField();
            DSDBM_LONGPRESS_ACTION_PARAMETER_1 = new fldIdTrackerField();
            DSDBM_LONGPRESS_ACTION_PARAMETER_2 = new fldIdTrackerField();
            DSDBM_PRIMARY_ACTION_PARAMETER_1 = new fldIdTrackerField();
            tableLayoutPanel1.SuspendLayout();
            SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            tableLayoutPanel1.AutoSize = true;
            tableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            tableLayoutPanel1.ColumnCount = 4;
            tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38F));
            tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 31F));
            tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 31F));
            tableLayoutPanel1.Controls.Add(DSDBM_PRIMARY_ACTION, 1, 0);
            tableLayoutPanel1.Controls.Add(DSDBM_LONGPRESS_ACTION, 1, 2);
            tableLayoutPanel1.Controls.Add(_keyLabel, 0, 0);
            tableLayoutPanel1.Controls.Add(DSDBM_PRIMARY_ACTION_PARAMETER_2, 3, 1);
            tableLayoutPanel1.Controls.Add(DSDBM_LONGPRESS_ACTION_PARAMETER_1, 2, 3);
            tableLayoutPanel1.Controls.Add(DSDBM_LONGPRESS_ACTION_PARAMETER_2, 3, 3);
            tableLayoutPanel1.Controls.Add(DSDBM_PRIMARY_ACTION_PARAMETER_1, 2, 1);
            tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(0);
            tableLayoutPanel1.Name = "tableLayoutPanel1";
            tableLayoutPanel1.RowCount = 4;
            tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            tableLayoutPanel1.Size = new System.Drawing.Size(392, 108);
            tableLayoutPanel1.TabIndex = 0;
            tableLayoutPanel1.Click += new EventHandler(TableLayoutPanel1_Click);
            // 
            // _keyLabel
            // 
            _keyLabel.AutoSize = true;
            _keyLabel.Dock = System.Windows.Forms.DockStyle.Fill;
            _keyLabel.Location = new System.Drawing.Point(3, 0);
            _keyLabel.Name = "_keyLabel";
            _keyLabel.Size = new System.Drawing.Size(36, 26);
            _keyLabel.TabIndex = 8;
            _keyLabel.Text = "Key N";
            _keyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // DSDBM_PRIMARY_ACTION
            // 
            DSDBM_PRIMARY_ACTION.AllowDrop = true;
            DSDBM_PRIMARY_ACTION.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            DSDBM_PRIMARY_ACTION.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_PRIMARY_ACTION.Caption = "DSDBM_PRIMARY_ACTION";
            tableLayoutPanel1.SetColumnSpan(DSDBM_PRIMARY_ACTION, 3);
            DSDBM_PRIMARY_ACTION.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            DSDBM_PRIMARY_ACTION.ID = "DSDBM_PRIMARY_ACTION";
            DSDBM_PRIMARY_ACTION.LabelWidthFactor = 0.25D;
            DSDBM_PRIMARY_ACTION.Location = new System.Drawing.Point(42, 0);
            DSDBM_PRIMARY_ACTION.Margin = new System.Windows.Forms.Padding(0);
            DSDBM_PRIMARY_ACTION.Name = "DSDBM_PRIMARY_ACTION";
            DSDBM_PRIMARY_ACTION.NavigatorStream = 0;
            DSDBM_PRIMARY_ACTION.Size = new System.Drawing.Size(350, 26);
            DSDBM_PRIMARY_ACTION.TabIndex = 0;
            // 
            // DSDBM_LONGPRESS_ACTION
            // 
            DSDBM_LONGPRESS_ACTION.AllowDrop = true;
            DSDBM_LONGPRESS_ACTION.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            DSDBM_LONGPRESS_ACTION.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_LONGPRESS_ACTION.Caption = "DSDBM_LONGPRESS_ACTION";
            tableLayoutPanel1.SetColumnSpan(DSDBM_LONGPRESS_ACTION, 3);
            DSDBM_LONGPRESS_ACTION.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            DSDBM_LONGPRESS_ACTION.ID = "DSDBM_LONGPRESS_ACTION";
            DSDBM_LONGPRESS_ACTION.LabelWidthFactor = 0.25D;
            DSDBM_LONGPRESS_ACTION.Location = new System.Drawing.Point(42, 52);
            DSDBM_LONGPRESS_ACTION.Margin = new System.Windows.Forms.Padding(0);
            DSDBM_LONGPRESS_ACTION.Name = "DSDBM_LONGPRESS_ACTION";
            DSDBM_LONGPRESS_ACTION.NavigatorStream = 0;
            DSDBM_LONGPRESS_ACTION.Size = new System.Drawing.Size(350, 26);
            DSDBM_LONGPRESS_ACTION.TabIndex = 3;
            // 
            // DSDBM_PRIMARY_ACTION_PARAMETER_2
            // 
            DSDBM_PRIMARY_ACTION_PARAMETER_2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            DSDBM_PRIMARY_ACTION_PARAMETER_2.Caption = "DSDBM_PRIMARY_ACTION_PARAMETER_2";
            DSDBM_PRIMARY_ACTION_PARAMETER_2.HideWhenDisabled = true;
            DSDBM_PRIMARY_ACTION_PARAMETER_2.ID = "DSDBM_PRIMARY_ACTION_PARAMETER_2";
            DSDBM_PRIMARY_ACTION_PARAMETER_2.LabelWidthFactor = 0.015D;
            DSDBM_PRIMARY_ACTION_PARAMETER_2.Location = new System.Drawing.Point(287, 26);
            DSDBM_PRIMARY_ACTION_PARAMETER_2.Margin = new System.Windows.Forms.Padding(0);
            DSDBM_PRIMARY_ACTION_PARAMETER_2.Name = "DSDBM_PRIMARY_ACTION_PARAMETER_2";
            DSDBM_PRIMARY_ACTION_PARAMETER_2.NavigatorStream = 0;
            DSDBM_PRIMARY_ACTION_PARAMETER_2.Size = new System.Drawing.Size(105, 26);
            DSDBM_PRIMARY_ACTION_PARAMETER_2.TabIndex = 2;
            // 
            // DSDBM_LONGPRESS_ACTION_PARAMETER_1
            // 
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.Caption = "DSDBM_LONGPRESS_ACTION_PARAMETER_1";
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.HideWhenDisabled = true;
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.ID = "DSDBM_LONGPRESS_ACTION_PARAMETER_1";
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.LabelWidthFactor = 0.015D;
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.Location = new System.Drawing.Point(178, 78);
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.Margin = new System.Windows.Forms.Padding(0);
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.Name = "DSDBM_LONGPRESS_ACTION_PARAMETER_1";
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.NavigatorStream = 0;
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.Size = new System.Drawing.Size(105, 26);
            DSDBM_LONGPRESS_ACTION_PARAMETER_1.TabIndex = 4;
            // 
            // DSDBM_LONGPRESS_ACTION_PARAMETER_2
            // 
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.Caption = "DSDBM_LONGPRESS_ACTION_PARAMETER_2";
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.HideWhenDisabled = true;
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.ID = "DSDBM_LONGPRESS_ACTION_PARAMETER_2";
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.LabelWidthFactor = 0.015D;
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.Location = new System.Drawing.Point(287, 78);
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.Margin = new System.Windows.Forms.Padding(0);
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.Name = "DSDBM_LONGPRESS_ACTION_PARAMETER_2";
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.NavigatorStream = 0;
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.Size = new System.Drawing.Size(105, 26);
            DSDBM_LONGPRESS_ACTION_PARAMETER_2.TabIndex = 5;
            // 
            // DSDBM_PRIMARY_ACTION_PARAMETER_1
            // 
            DSDBM_PRIMARY_ACTION_PARAMETER_1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            DSDBM_PRIMARY_ACTION_PARAMETER_1.Caption = "DSDBM_PRIMARY_ACTION_PARAMETER_1";
            DSDBM_PRIMARY_ACTION_PARAMETER_1.HideWhenDisabled = true;
            DSDBM_PRIMARY_ACTION_PARAMETER_1.ID = "DSDBM_PRIMARY_ACTION_PARAMETER_1";
            DSDBM_PRIMARY_ACTION_PARAMETER_1.LabelWidthFactor = 0.015D;
            DSDBM_PRIMARY_ACTION_PARAMETER_1.Location = new System.Drawing.Point(178, 26);
            DSDBM_PRIMARY_ACTION_PARAMETER_1.Margin = new System.Windows.Forms.Padding(0);
            DSDBM_PRIMARY_ACTION_PARAMETER_1.Name = "DSDBM_PRIMARY_ACTION_PARAMETER_1";
            DSDBM_PRIMARY_ACTION_PARAMETER_1.NavigatorStream = 0;
            DSDBM_PRIMARY_ACTION_PARAMETER_1.Size = new System.Drawing.Size(105, 26);
            DSDBM_PRIMARY_ACTION_PARAMETER_1.TabIndex = 1;
            // 
            // FunctionKey
            // 
            AutoSize = true;
            AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            Controls.Add(tableLayoutPanel1);
            MaximumSize = new System.Drawing.Size(392, 108);
            MinimumSize = new System.Drawing.Size(392, 108);
            Name = "FunctionKey";
            Size = new System.Drawing.Size(392, 108);
            tableLayoutPanel1.ResumeLayout(false);
            tableLayoutPanel1.PerformLayout();
            ResumeLayout(false);
            PerformLayout();

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private fldIdTrackerField DSDBM_LONGPRESS_ACTION;
        private System.Windows.Forms.Label _keyLabel;
        private fldIdTrackerField DSDBM_PRIMARY_ACTION;
        private fldIdTrackerField DSDBM_PRIMARY_ACTION_PARAMETER_1;
        private fldIdTrackerField DSDBM_PRIMARY_ACTION_PARAMETER_2;
        private fldIdTrackerField DSDBM_LONGPRESS_ACTION_PARAMETER_1;
        private fldIdTrackerField DSDBM_LONGPRESS_ACTION_PARAMETER_2;
    }
}
