/*
 * A Windows Forms user control holding one "General" group box with four combo fields and four
 * checkbox fields, each using its own ID string as its caption.
 */
using System.Windows.Forms;

namespace UI.GlobalUI
{
    public class RadioLogging : UserControl
    {
        public RadioLogging()
        {
            InitializeComponent();
        }

        // UserControl overrides dispose to clean up the component list.
        protected override void Dispose(bool disposing)
        {
            // InitializeComponent never assigns components, so this null check keeps Dispose from
            // throwing.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer. 
        // Do not modify it using the code editor.
        private void InitializeComponent()
        {
            this._grpTerminalLoggingGeneral = new System.Windows.Forms.GroupBox();
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE = new fldComboField();
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES = new fldCheckboxField();
            this.DSDBM_RADIO_LOGGING_LOCATION = new fldCheckboxField();
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS = new fldCheckboxField();
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE = new fldCheckboxField();
            this.cboDSDBM_RADIO_LOGGING_DESTINATION = new fldComboField();
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE = new fldComboField();
            this.cboDSDBM_RADIO_LOGGING_PORT = new fldComboField();
            this._grpTerminalLoggingGeneral.SuspendLayout();
            this.SuspendLayout();
            // 
            // _grpTerminalLoggingGeneral
            // 
            this._grpTerminalLoggingGeneral.Controls.Add(this.DSDBM_RADIO_LOGGING_INITIAL_STATE);
            this._grpTerminalLoggingGeneral.Controls.Add(this.DSDBM_RADIO_LOGGING_KEY_PRESSES);
            this._grpTerminalLoggingGeneral.Controls.Add(this.DSDBM_RADIO_LOGGING_LOCATION);
            this._grpTerminalLoggingGeneral.Controls.Add(this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS);
            this._grpTerminalLoggingGeneral.Controls.Add(this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE);
            this._grpTerminalLoggingGeneral.Controls.Add(this.cboDSDBM_RADIO_LOGGING_DESTINATION);
            this._grpTerminalLoggingGeneral.Controls.Add(this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE);
            this._grpTerminalLoggingGeneral.Controls.Add(this.cboDSDBM_RADIO_LOGGING_PORT);
            this._grpTerminalLoggingGeneral.Location = new System.Drawing.Point(82, 58);
            this._grpTerminalLoggingGeneral.Name = "_grpTerminalLoggingGeneral";
            this._grpTerminalLoggingGeneral.Size = new System.Drawing.Size(402, 265);
            this._grpTerminalLoggingGeneral.TabIndex = 0;
            this._grpTerminalLoggingGeneral.TabStop = false;
            this._grpTerminalLoggingGeneral.Text = "General";
            // 
            // DSDBM_RADIO_LOGGING_INITIAL_STATE
            // 
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.AllowDrop = true;
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.Caption = "DSDBM_RADIO_LOGGING_INITIAL_STATE";
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.ID = "DSDBM_RADIO_LOGGING_INITIAL_STATE";
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.LabelWidthFactor = 0.5;
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.Location = new System.Drawing.Point(6, 121);
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.Name = "DSDBM_RADIO_LOGGING_INITIAL_STATE";
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.NavigatorStream = 0;
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.Size = new System.Drawing.Size(379, 28);
            this.DSDBM_RADIO_LOGGING_INITIAL_STATE.TabIndex = 3;
            // 
            // DSDBM_RADIO_LOGGING_KEY_PRESSES
            // 
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.AllowDrop = true;
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.Caption = "DSDBM_RADIO_LOGGING_KEY_PRESSES";
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.ID = "DSDBM_RADIO_LOGGING_KEY_PRESSES";
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.LabelWidthFactor = 0.5;
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.Location = new System.Drawing.Point(6, 236);
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.Margin = new System.Windows.Forms.Padding(0);
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.Name = "DSDBM_RADIO_LOGGING_KEY_PRESSES";
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.NavigatorStream = 0;
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.Size = new System.Drawing.Size(379, 28);
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.TabIndex = 7;
            this.DSDBM_RADIO_LOGGING_KEY_PRESSES.Value = 0;
            // 
            // DSDBM_RADIO_LOGGING_LOCATION
            // 
            this.DSDBM_RADIO_LOGGING_LOCATION.AllowDrop = true;
            this.DSDBM_RADIO_LOGGING_LOCATION.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_RADIO_LOGGING_LOCATION.Caption = "DSDBM_RADIO_LOGGING_LOCATION";
            this.DSDBM_RADIO_LOGGING_LOCATION.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.DSDBM_RADIO_LOGGING_LOCATION.ID = "DSDBM_RADIO_LOGGING_LOCATION";
            this.DSDBM_RADIO_LOGGING_LOCATION.LabelWidthFactor = 0.5;
            this.DSDBM_RADIO_LOGGING_LOCATION.Location = new System.Drawing.Point(6, 208);
            this.DSDBM_RADIO_LOGGING_LOCATION.Margin = new System.Windows.Forms.Padding(0);
            this.DSDBM_RADIO_LOGGING_LOCATION.Name = "DSDBM_RADIO_LOGGING_LOCATION";
            this.DSDBM_RADIO_LOGGING_LOCATION.NavigatorStream = 0;
            this.DSDBM_RADIO_LOGGING_LOCATION.Size = new System.Drawing.Size(379, 28);
            this.DSDBM_RADIO_LOGGING_LOCATION.TabIndex = 6;
            this.DSDBM_RADIO_LOGGING_LOCATION.Value = 0;
            // 
            // DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS
            // 
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.AllowDrop = true;
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.Caption = "DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS";
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.ID = "DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS";
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.LabelWidthFactor = 0.5;
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.Location = new System.Drawing.Point(6, 180);
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.Margin = new System.Windows.Forms.Padding(0);
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.Name = "DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS";
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.NavigatorStream = 0;
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.Size = new System.Drawing.Size(379, 28);
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.TabIndex = 5;
            this.DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS.Value = 0;
            // 
            // DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE
            // 
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.AllowDrop = true;
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.Caption = "DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE";
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.ID = "DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE";
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.LabelWidthFactor = 0.5;
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.Location = new System.Drawing.Point(6, 152);
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.Margin = new System.Windows.Forms.Padding(0);
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.Name = "DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE";
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.NavigatorStream = 0;
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.Size = new System.Drawing.Size(379, 28);
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.TabIndex = 4;
            this.DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE.Value = 0;
            // 
            // cboDSDBM_RADIO_LOGGING_DESTINATION
            // 
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.AllowDrop = true;
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.BackColor = System.Drawing.SystemColors.Control;
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.Caption = "DSDBM_RADIO_LOGGING_DESTINATION";
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.ID = "DSDBM_RADIO_LOGGING_DESTINATION";
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.LabelWidthFactor = 0.5;
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.Location = new System.Drawing.Point(6, 19);
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.Name = "cboDSDBM_RADIO_LOGGING_DESTINATION";
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.NavigatorStream = 0;
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.Size = new System.Drawing.Size(379, 28);
            this.cboDSDBM_RADIO_LOGGING_DESTINATION.TabIndex = 0;
            // 
            // cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE
            // 
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.AllowDrop = true;
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.BackColor = System.Drawing.SystemColors.Control;
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.Caption = "DSDBM_RADIO_LOGGING_PORT_BAUD_RATE";
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.ID = "DSDBM_RADIO_LOGGING_PORT_BAUD_RATE";
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.LabelWidthFactor = 0.5;
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.Location = new System.Drawing.Point(6, 87);
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.Name = "cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE";
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.NavigatorStream = 0;
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.Size = new System.Drawing.Size(379, 28);
            this.cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE.TabIndex = 2;
            // 
            // cboDSDBM_RADIO_LOGGING_PORT
            // 
            this.cboDSDBM_RADIO_LOGGING_PORT.AllowDrop = true;
            this.cboDSDBM_RADIO_LOGGING_PORT.BackColor = System.Drawing.SystemColors.Control;
            this.cboDSDBM_RADIO_LOGGING_PORT.Caption = "DSDBM_RADIO_LOGGING_PORT";
            this.cboDSDBM_RADIO_LOGGING_PORT.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.cboDSDBM_RADIO_LOGGING_PORT.ID = "DSDBM_RADIO_LOGGING_PORT";
            this.cboDSDBM_RADIO_LOGGING_PORT.LabelWidthFactor = 0.5;
            this.cboDSDBM_RADIO_LOGGING_PORT.Location = new System.Drawing.Point(6, 53);
            this.cboDSDBM_RADIO_LOGGING_PORT.Name = "cboDSDBM_RADIO_LOGGING_PORT";
            this.cboDSDBM_RADIO_LOGGING_PORT.NavigatorStream = 0;
            this.cboDSDBM_RADIO_LOGGING_PORT.Size = new System.Drawing.Size(379, 28);
            this.cboDSDBM_RADIO_LOGGING_PORT.TabIndex = 1;
            // 
            // RadioLogging
            // 
            this.Controls.Add(this._grpTerminalLoggingGeneral);
            this.Name = "RadioLogging";
            this.Size = new System.Drawing.Size(489, 327);
            this._grpTerminalLoggingGeneral.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.GroupBox _grpTerminalLoggingGeneral;
        /// <summary>
        /// Tab order runs destination 0, port 1, baud rate 2, initial state 3, then the checkboxes
        /// 4 to 7, stacked from y=152 to y=236 in 28-pixel steps.
        /// </summary>
        private fldComboField cboDSDBM_RADIO_LOGGING_DESTINATION;
        private fldComboField cboDSDBM_RADIO_LOGGING_PORT_BAUD_RATE;
        private fldComboField cboDSDBM_RADIO_LOGGING_PORT;
        private fldCheckboxField DSDBM_RADIO_LOGGING_QUALITY_OF_SERVICE;
        private fldCheckboxField DSDBM_RADIO_LOGGING_HARDWARE_DIAGNOSTICS;
        private fldCheckboxField DSDBM_RADIO_LOGGING_LOCATION;
        private fldCheckboxField DSDBM_RADIO_LOGGING_KEY_PRESSES;
        private fldComboField DSDBM_RADIO_LOGGING_INITIAL_STATE;
    }
}
