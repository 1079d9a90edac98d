using System;
using System.IO;
using System.Windows.Forms;

using TerminalSupportSoftwareResources;
using TerminalSupportSoftwareResources.Properties;

namespace UI
{
    partial class frmValidationLog
    {
        #region FIELDS
        /// <summary>
        /// Indicates that the user clicked cancel, which means we don't program
        /// the radio.
        /// </summary>
        private bool _cancel;

        /// <summary>
        /// Don't display this if a previous error had suppression selected.
        /// </summary>
        private Boolean _suppressForm;

        /// <summary>
        /// Hides the cancel button and shows the error label.
        /// </summary>
        private Boolean _fatalError;

        /// <summary>
        /// The message to be displayed in the dialog.
        /// </summary>
        private string _logMessage = String.Empty;
        #endregion

        #region CONSTRUCTOR
        public frmValidationLog()
        {
            //this call is required by the Windows Form Designer.
            InitializeComponent();

            // Add any initialization after the InitializeComponent() call
            FormExtensions.CommonInitialiseForm(this);
        }
        #endregion

        #region EVENT HANDLERS

        /// <summary>
        /// Wired to Load, not Activated, so it runs once before first display. LogMessage,
        /// FatalError and SuppressForm must be set before the form is shown.
        /// </summary>
        private void Form_Activate(object sender, System.EventArgs e)
        {
            txtErrorLog.Text = _logMessage;

            // This only ever checks the box. A false value leaves the box as designed.
            if (SuppressForm)
                chkSuppressWarnings.Checked = true;

            //If the error has been flagged as fatal, hide Cancel button.
            if (_fatalError)
            {
                // With Cancel hidden, nothing sets _cancel, so CancelProgramming reads false after
                // a fatal error.
                this.cmdCancel.Visible = false;
                this.lblError.Visible = true;
            }
            else
                this.cmdOK.Text = Resources.ProgramRadio;
        }

        private void chkSuppressWarnings_Click(object sender, System.EventArgs e)
        {
            // Click fires after the box has toggled, so Checked already holds the new state.
            _suppressForm = chkSuppressWarnings.Checked;
        }

        private void cmdCancel_Click(object sender, System.EventArgs e)
        {
            _cancel = true;
            this.Close();
        }

        private void cmdOK_Click(object sender, System.EventArgs e)
        {
            this.Close();
        }

        private void cmdSavetoFile_Click(object sender, System.EventArgs e)
        {
            // The file name is fixed and sits in the startup folder, so each save overwrites the
            // previous log.
            string filePath = System.IO.Path.Combine(Application.StartupPath, "TM8235Validation.log");
            string text = Resources.LogFileSavedTo;

            using (StreamWriter fs = new StreamWriter(filePath))
            {
                fs.WriteLine(_logMessage);
            }

            // The saved-to note is only shown on screen; the file holds just the log text.
            // Disabling the button limits it to one save per dialog.
            txtErrorLog.Text = _logMessage + "\r\n\r\n" + text + filePath;
            cmdSavetoFile.Enabled = false;
        }

        /// <summary>
        /// Flags the error as fatal, so that programming cannot go ahead.
        /// </summary>
        public Boolean FatalError
        {
            set
            {
                _fatalError = value;
            }
        }
        #endregion

        #region PROPERTIES
        /// <summary>
        /// Allows the caller to test whether the user pressed "Cancel".
        /// </summary>
        public Boolean CancelProgramming
        {
            get
            {
                return _cancel;
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether [suppress form].
        /// </summary>
        /// <value><c>true</c> if [suppress form]; otherwise, <c>false</c>.</value>
        public Boolean SuppressForm
        {
            get
            {
                return _suppressForm;
            }
            set
            {
                _suppressForm = value;
            }
        }
        /// <summary>
        /// Whatever string we wish to display in the dialog.
        /// </summary>
        public string LogMessage
        {
            set
            {
                _logMessage = value;
            }
        }
        #endregion
    }
}
