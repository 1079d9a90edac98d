/*
 * Holds the constructor and the generate-button handler for the key page laid out in
 * InitializeComponent. A click asks for a password; a non-empty answer is stored against the
 * button's record, and then the key-generation trigger runs for that record.
 */
namespace UI {
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Windows.Forms;
    using Microsoft.VisualBasic;

    internal partial class usrctlDmrEncryptionKeys : XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlDmrEncryptionKeys()
        {

            //This call is required by the Windows Form Designer.
            this.InitializeComponent();

        }

        private void _generateButton_Click(object sender, System.EventArgs e)
        {
            InputRequiredEventArgs inputargs = new InputRequiredEventArgs(TerminalSupportSoftwareResources.Properties.Resources.ChooseANewPasswordForKeyGeneration, true);
            InputForm.GetInput(inputargs);
            string password = inputargs.Response;

            // A null or empty response sets no value and runs no trigger.
            if (!string.IsNullOrEmpty(password))
            {
                // Written before the trigger runs, using the same record number, so the value is
                // in place when it fires.
                modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL", password, _generateButton.RecordNumber, true, false, true);

                modProjectGlobals.TransformerInterface.ExecuteTrigger("GENERATEDMRENCRYPTIONKEY", _generateButton.RecordNumber);
            }

        }
    }

}
