namespace UI.GlobalUI {
    partial class EmergencyAndDuressFunctionKeyOptions {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent() {
            this._emergencyOptionsGroupBox = new fldFrame();
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION = new fldTextField();
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION = new fldCheckboxField();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.DSDBM_DURESS_KEY_HOLD_TIME = new fldTextField();
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME = new fldTextField();
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME = new fldTextField();
            this._emergencyOptionsGroupBox.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // _emergencyOptionsGroupBox
            // 
            this._emergencyOptionsGroupBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this._emergencyOptionsGroupBox.Controls.Add(this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION);
            this._emergencyOptionsGroupBox.Controls.Add(this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION);
            this._emergencyOptionsGroupBox.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this._emergencyOptionsGroupBox.Location = new System.Drawing.Point(8, 4);
            this._emergencyOptionsGroupBox.Name = "_emergencyOptionsGroupBox";
            this._emergencyOptionsGroupBox.Size = new System.Drawing.Size(551, 45);
            this._emergencyOptionsGroupBox.TabIndex = 0;
            this._emergencyOptionsGroupBox.TabStop = false;
            this._emergencyOptionsGroupBox.Text = "Emergency Function Key Options";
            // 
            // DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION
            // 
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.Caption = "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION";
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.Enabled = false;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.ID = "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION";
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.LabelWidthFactor = 0.5;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.Location = new System.Drawing.Point(275, 13);
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.Name = "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION";
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.NavigatorStream = 0;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.ReadOnly = false;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.Size = new System.Drawing.Size(271, 27);
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.TabIndex = 1;
            // 
            // DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION
            // 
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.AllowDrop = true;
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.Caption = "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION";
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.ID = "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION";
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.LabelWidthFactor = 0.8;
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.Location = new System.Drawing.Point(8, 13);
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.Margin = new System.Windows.Forms.Padding(0);
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.Name = "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION";
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.NavigatorStream = 0;
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.Size = new System.Drawing.Size(280, 27);
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.TabIndex = 0;
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.Value = 0;
            // 
            // groupBox1
            // 
            this.groupBox1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox1.Controls.Add(this.DSDBM_DURESS_KEY_HOLD_TIME);
            this.groupBox1.Controls.Add(this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME);
            this.groupBox1.Controls.Add(this.DSDBM_EMERGENCY_KEY_HOLD_TIME);
            this.groupBox1.Location = new System.Drawing.Point(8, 54);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(551, 113);
            this.groupBox1.TabIndex = 1;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Emergency / Duress Function Key Options";
            // 
            // DSDBM_DURESS_KEY_HOLD_TIME
            // 
            this.DSDBM_DURESS_KEY_HOLD_TIME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DURESS_KEY_HOLD_TIME.Caption = "DSDBM_DURESS_KEY_HOLD_TIME";
            this.DSDBM_DURESS_KEY_HOLD_TIME.Enabled = false;
            this.DSDBM_DURESS_KEY_HOLD_TIME.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.DSDBM_DURESS_KEY_HOLD_TIME.ID = "DSDBM_DURESS_KEY_HOLD_TIME";
            this.DSDBM_DURESS_KEY_HOLD_TIME.LabelWidthFactor = 0.6;
            this.DSDBM_DURESS_KEY_HOLD_TIME.Location = new System.Drawing.Point(6, 52);
            this.DSDBM_DURESS_KEY_HOLD_TIME.Name = "DSDBM_DURESS_KEY_HOLD_TIME";
            this.DSDBM_DURESS_KEY_HOLD_TIME.NavigatorStream = 0;
            this.DSDBM_DURESS_KEY_HOLD_TIME.ReadOnly = false;
            this.DSDBM_DURESS_KEY_HOLD_TIME.Size = new System.Drawing.Size(361, 27);
            this.DSDBM_DURESS_KEY_HOLD_TIME.TabIndex = 1;
            // 
            // DSDBM_CANCEL_CALL_KEY_HOLD_TIME
            // 
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Caption = "DSDBM_CANCEL_CALL_KEY_HOLD_TIME";
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Enabled = false;
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.ID = "DSDBM_CANCEL_CALL_KEY_HOLD_TIME";
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.LabelWidthFactor = 0.6;
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Location = new System.Drawing.Point(6, 82);
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Name = "DSDBM_CANCEL_CALL_KEY_HOLD_TIME";
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.NavigatorStream = 0;
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.ReadOnly = false;
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Size = new System.Drawing.Size(361, 27);
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.TabIndex = 2;
            // 
            // DSDBM_EMERGENCY_KEY_HOLD_TIME
            // 
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.Caption = "DSDBM_EMERGENCY_KEY_HOLD_TIME";
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.Enabled = false;
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.ID = "DSDBM_EMERGENCY_KEY_HOLD_TIME";
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.LabelWidthFactor = 0.6;
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.Location = new System.Drawing.Point(6, 19);
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.Name = "DSDBM_EMERGENCY_KEY_HOLD_TIME";
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.NavigatorStream = 0;
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.ReadOnly = false;
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.Size = new System.Drawing.Size(361, 27);
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.TabIndex = 0;
            // 
            // EmergencyAndDuressFunctionKeyOptions
            // 
            this.Controls.Add(this._emergencyOptionsGroupBox);
            this.Controls.Add(this.groupBox1);
            this.Name = "EmergencyAndDuressFunctionKeyOptions";
            this.Size = new System.Drawing.Size(567, 173);
            this._emergencyOptionsGroupBox.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        private fldFrame _emergencyOptionsGroupBox;
        #endregion
        private fldTextField DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION;
        private fldCheckboxField DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION;
        private System.Windows.Forms.GroupBox groupBox1;
        private fldTextField DSDBM_DURESS_KEY_HOLD_TIME;
        private fldTextField DSDBM_CANCEL_CALL_KEY_HOLD_TIME;
        private fldTextField DSDBM_EMERGENCY_KEY_HOLD_TIME;
    }
}
