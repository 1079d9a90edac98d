/*
 * Lets the user load, activate, deactivate and save software feature keys for a radio read through
 * the transformer. Form_Load and cmdReadRadio_Click fill the master list _sfes from the
 * transformer, and the read also overlays the radio's own data. RefreshFilteredSFEList then
 * derives _filteredSfes and binds it to the grid, so a grid row index always means an index into
 * _filteredSfes, never into _sfes. Keys reach the six text boxes by hand, through the file dialogs
 * or by drag and drop, all via OpenKey, and ActivateFeature sends them on. After each change to
 * _sfes the filtered list must be rebuilt before the grid or its row indexes are used again.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Garteno.Utilities;
using Garteno.XpaPublicInterface;
using Transformer;
using Types;
using UI.Properties;
using XpaCore;
using Settings = UI.Properties.Settings;
using System.Windows.Forms;
using TerminalSupportSoftwareResources.Properties;
namespace UI;

public partial class frmSFE
{
    /// <summary>
    /// Chains to the parameterless constructor first, so the controls and the txtKey array exist
    /// before the transformer that every handler uses is stored.
    /// </summary>
    public frmSFE(Itransformer transformer)
        : this()
    {

        _transformer = transformer;

        FormExtensions.CommonInitialiseForm(this);
    }


    /// <summary>
    /// Disables/Enables form
    /// </summary>
    /// <param name="blnAccess"></param>
    /// <remarks>often used to prevent the form being used while a frontend operation is taking place</remarks>
    private void DisableForm(bool blnAccess)
    {

        // Sets the activation button, save button, grid, key frame and all six key boxes to
        // blnAccess, while the deactivate button is set to true in either case; ListItemSelected
        // later resets these per selected row.
        this.cmdActivateFeature.Enabled = blnAccess;
        cmdDeactivateFeature.Enabled = true;
        cmdSaveKey.Enabled = blnAccess;
        _sfeGrid.Enabled = blnAccess;
        fraSFE.Enabled = blnAccess;

        txtKey[0].Enabled = blnAccess;
        txtKey[1].Enabled = blnAccess;
        txtKey[2].Enabled = blnAccess;
        txtKey[3].Enabled = blnAccess;
        txtKey[4].Enabled = blnAccess;
        txtKey[5].Enabled = blnAccess;
    }

    /// <summary>
    /// Becomes true only after a radio read that returned a non-empty serial number, and it is
    /// never reset here; FindOpenFeatureKey uses it to decide whether to build radio-specific file
    /// names and filters.
    /// </summary>
    private bool _haveReadRadio = false;

    /// <summary>
    /// Master feature list from the transformer; activation and deactivation update its entries in
    /// place, and PopulateSFEList adds radio data to them.
    /// </summary>
    private List<SoftwareFeatureEnabler> _sfes;
    /// <summary>
    /// Visible subset of _sfes, in the same order, bound as the grid's data source, so every
    /// SelectedRows[0].Index lookup reads this list.
    /// </summary>
    private List<SoftwareFeatureEnabler> _filteredSfes;

    private Itransformer _transformer;

    /// <summary>
    /// Activate Feature button clicked.
    /// Action: Activate
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    /// <remarks></remarks>
    private void cmdEnableFeature_Click(System.Object sender, System.EventArgs e)
    {
        this.ActivateFeature();
    }
    /// <summary>
    /// Activate Feature
    /// </summary>
    /// <remarks></remarks>
    private void ActivateFeature()
    {

        string errorMessage = string.Empty;
        // Starts at int.MinValue and is passed by ref to EnableFeature; whatever value it holds
        // afterwards is stored as the matched feature's DeviceId.
        int DeviceIdlocal = int.MinValue;
        int serialNo = 0;

        // Disables the whole form until the MouseBusy(false) below; there is no early return, so
        // that call is always reached unless something throws.
        MouseBusy(true);

        UserLog.LogInfo("Activating feature '{0}'...", this.lblFeature.Text);

        // The six boxes are trimmed before building the enabler, so stray spaces do not count
        // toward the length check.
        SoftwareFeatureEnabler featureToEnable = new SoftwareFeatureEnabler(Strings.Trim(this.txtKey[0].Text),
                                                                            Strings.Trim(this.txtKey[1].Text),
                                                                            Strings.Trim(this.txtKey[2].Text),
                                                                            Strings.Trim(this.txtKey[3].Text),
                                                                            Strings.Trim(this.txtKey[4].Text),
                                                                            Strings.Trim(this.txtKey[5].Text));

        // Only a licence code of exactly 22 characters is sent; any other length falls through
        // with errorMessage still empty, so nothing is shown to the user.
        if (featureToEnable.FeatureLicenceCode.Length == 22)
        {
            //get the serial number - from the unit itself or the file

            if (!string.IsNullOrEmpty(lblRecSerialNumber.Text))
                serialNo = System.Convert.ToInt32(lblRecSerialNumber.Text);
            else if (!string.IsNullOrEmpty(lblRadioSerialFromRadio.Text))
                serialNo = System.Convert.ToInt32(lblRadioSerialFromRadio.Text);
            else
                serialNo = 0;

            // The serial number comes from the loaded key file's label first, then from the
            // radio-read label, and is 0 if both are empty; Convert.ToInt32 throws on a
            // non-numeric label.
            var result = _transformer.EnableFeature(featureToEnable.FeatureLicenceCodeBinary, serialNo, ref DeviceIdlocal);
            if (result.Successful)
            {
                //Feature enabled, update the feature code lookup with the newly enabled feature code
                int index = -1;
                // The match is by FeatureCode in the master list; -1 means the radio accepted the
                // key but the feature is unknown here, which is reported as not supported.
                index = _sfes.FindIndex(sfe => sfe.FeatureCode == featureToEnable.FeatureCode);

                if (index >= 0)
                {
                    // These fields are written on the shared object held in _sfes, so the grid
                    // only reflects them after the refresh below.
                    _sfes[index].SequenceNumber = featureToEnable.SequenceNumber;
                    _sfes[index].FeatureLicenceCode = featureToEnable.FeatureLicenceCode;
                    _sfes[index].DeviceId = DeviceIdlocal;

                    //do this to refresh the data
                    RefreshFilteredSFEList();

                    // select the row of the updated item
                    int motoIndex = -1;
                    // The row is searched again in the filtered list because filtering can hide
                    // it: for example, feature code 100 whose new sequence number is even gives
                    // -1, and then no row is selected.
                    motoIndex = _filteredSfes.FindIndex(sfe => sfe.FeatureCode == featureToEnable.FeatureCode);
                    if (motoIndex >= 0)
                    {
                        // ListItemSelected is called explicitly so that the button states follow
                        // the newly selected row.
                        _sfeGrid.ClearSelection();
                        _sfeGrid.Rows[motoIndex].Selected = true;
                        ListItemSelected();
                    }

                    //Feature activated
                    GartenoMessageBox.ShowInfo(TerminalSupportSoftwareResources.Properties.Resources.SFE_ActivateSuccess);
                }
                else
                {
                    errorMessage = TerminalSupportSoftwareResources.Properties.Resources.SFE_FeatureNotSupported;
                }
            }
            else
            {
                //failed to enable the feature
                errorMessage = result.ErrorMessage;
            }
        }

        // The cursor and form are restored before any error box appears, so the message is not
        // shown over a disabled form.
        MouseBusy(false);

        if (!string.IsNullOrEmpty(errorMessage))
        {
            //display error
            GartenoMessageBox.ShowError(errorMessage);
        }
    }

    /// <summary>
    /// Disables the selected feature
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    /// <remarks>
    /// Action: Deactivate
    /// </remarks>
    private void cmdDisableFeature_Click(System.Object sender, System.EventArgs e)
    {

        // Deactivates the selected feature through the transformer and then rewrites that
        // feature's key and sequence number from the licence code the transformer returns.
        int rowSelected = 0;
        string binFlc = string.Empty;
        string hexFeatureCode = string.Empty;
        string errorMessage = string.Empty;

        SoftwareFeatureEnabler sfeToDeactivate = null;

        errorMessage = string.Empty;

        MouseBusy(true);

        //Read the selected item's row index from SFE grid
        rowSelected = _sfeGrid.SelectedRows[0].Index;
        // This assumes at least one selected row; the grid index is mapped through _filteredSfes.
        sfeToDeactivate = _filteredSfes[rowSelected];

        UserLog.LogInfo("Deactivating feature '{0}'...", FormatSfe(sfeToDeactivate));

        //get the FC of the SFE to be deactivated
        hexFeatureCode = System.Convert.ToInt32(sfeToDeactivate.FeatureCode).ToString("00");
        // The feature code is first written as at least two decimal digits (5 becomes "05") and
        // then handed to CommonGlobals.ConvertNumericToHex.
        hexFeatureCode = CommonGlobals.ConvertNumericToHex(hexFeatureCode, true);

        // DisableFeature returns the replacement binary licence code through binFlc and targets
        // the stored DeviceId of the entry.
        var result = _transformer.DisableFeature(hexFeatureCode, ref binFlc, sfeToDeactivate.DeviceId);
        if (result.Successful)
        {
            // pick up the updated data and update the newly disabled item
            int featureCode = System.Convert.ToInt32(hexFeatureCode, 16);
            // The code is found again by parsing the hex string back as base 16; Find returns null
            // if no master entry has that code.
            SoftwareFeatureEnabler tobeUpdated = _sfes.Find(sfe => sfe.FeatureCode == featureCode);

            // The last two characters of binFlc are dropped before the key and sequence number are
            // derived, so binFlc must hold at least two characters.
            binFlc = Strings.Left(binFlc, binFlc.Length - 2);
            tobeUpdated.FeatureLicenceCode = SoftwareFeatureEnabler.ConvertToKey(binFlc);
            tobeUpdated.SequenceNumber = SoftwareFeatureEnabler.SFESequenceNumberOf(binFlc);
            ListItemSelected();

            //do this to refresh the data
            RefreshFilteredSFEList();

            GartenoMessageBox.ShowInfo(TerminalSupportSoftwareResources.Properties.Resources.SFE_FeatureDeactivated);
        }
        else
        {
            //failed to disable the feature
            errorMessage = result.ErrorMessage;
        }

        MouseBusy(false);

        if (!string.IsNullOrEmpty(errorMessage))
        {
            //display error
            GartenoMessageBox.ShowError(errorMessage);
        }
    }


    /// <summary>
    /// Check that we have an SFE file or Bin File being dragged onto us.
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    /// <remarks></remarks>
    private void frmSFE_DragEnter(object sender, DragEventArgs e)
    {
        //only accept link events
        if ((e.AllowedEffect & System.Windows.Forms.DragDropEffects.Link) == System.Windows.Forms.DragDropEffects.Link)
        {
            // Drops are accepted only when the source allows a link and offers a file list.
            if (e.Data.GetDataPresent(System.Windows.Forms.DataFormats.FileDrop))
            {
                string[] droppedFileNames = (string[])e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop);
                DragDropEffects dropEffect = System.Windows.Forms.DragDropEffects.Link;
                foreach (var fileName in droppedFileNames)
                {
                    // A single missing file, or one whose lower-cased extension is not found
                    // inside the SFE_FileFilter resource text, rejects the whole drop.
                    if (!(File.Exists(fileName) && TerminalSupportSoftwareResources.Properties.Resources.SFE_FileFilter.Contains(Path.GetExtension(fileName).ToLower())))
                        dropEffect = System.Windows.Forms.DragDropEffects.None;
                }
                e.Effect = dropEffect;
            }
        }
    }

    private void frmSFE_DragDrop(object sender, DragEventArgs e)
    {
        // Only the first dropped file is used, and activation is attempted only when OpenKey
        // matched its feature code.
        string[] files = ((string[])(e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop)));

        if (files.Count() > 0)
            if (OpenKey(files[0]))
                ActivateFeature();
    }

    /// <summary>
    /// Used to find the license key file or open a new feature file
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    /// <remarks>
    /// User clicked the option to open the license key file associated with this radio.
    /// </remarks>
    private void cmdFindLicenseFile_Click(object sender, EventArgs e)
    {
        // true means find the key file for the selected grid feature.
        this.FindOpenFeatureKey(true);
    }

    private void cmdBrowseRadioKeys_Click(object sender, System.EventArgs e)
    {
        // false means browse every key file for the radio that was read.
        FindOpenFeatureKey(false);
    }

    /// <summary>
    /// Browse to get the Key / FLC
    /// </summary>
    /// <param name="blnFindKey"></param>
    /// <remarks>Provide open option for FLC</remarks>
    private void FindOpenFeatureKey(bool blnFindKey)
    {
        // Chooses a key file and loads it with OpenKey; unlike a drag and drop, this does not
        // activate the key afterwards.
        string strFilePath = string.Empty;
        string strFileEnd = string.Empty;

        string strFeatureName = string.Empty;
        string strSequence = string.Empty;
        int intFeatureCode = 0;

        string strDefaultFileName = string.Empty;
        bool blnDefaultFileExists = false;
        string strFilter = string.Empty;
        string strkeyname = string.Empty;

        SoftwareFeatureEnabler sfe;
        // With a radio read and a selected feature, the default name is
        // serial_featurecode_nextsequence.key; for example, serial 1234, code 7 and sequence 2
        // give "1234_7_3.key".
        if (_haveReadRadio & blnFindKey)
        {
            // A row must be selected here, because SelectedRows[0] is read without a count check.
            sfe = _filteredSfes[_sfeGrid.SelectedRows[0].Index];

            strFeatureName = sfe.Description;

            strSequence = Convert.ToString(sfe.SequenceNumber + 1);
            intFeatureCode = sfe.FeatureCode;
            //Construct default file name
            strDefaultFileName = lblRadioSerialFromRadio.Text + "_" + Convert.ToString(intFeatureCode) + "_" + strSequence + ".key";
            // When that default file already exists in the saved directory, it is opened directly
            // and the dialog is skipped.
            blnDefaultFileExists = System.IO.File.Exists(Path.Combine(Settings.Default.SfeDirectory, strDefaultFileName));

            strFilter = string.Format(TerminalSupportSoftwareResources.Properties.Resources.SFE_FileFilterFor, strFeatureName) + "|" + strDefaultFileName + "|";

            strkeyname = strDefaultFileName;

        }
        else if (_haveReadRadio & !blnFindKey)
        {
            // Wildcards match every feature and sequence for this radio serial.
            strDefaultFileName = lblRadioSerialFromRadio.Text + "_*_*.key";
            strFilter = TerminalSupportSoftwareResources.Properties.Resources.SFE_FileFilterRadioSpecific + " (" + strDefaultFileName + ")|" + strDefaultFileName + "|";
        }


        if (blnDefaultFileExists)
        {
            strFilePath = Path.Combine(Settings.Default.SfeDirectory, strDefaultFileName);
        }
        else
        {
            using (OpenFileDialog dialog = new OpenFileDialog())
            {

                //add no files option and override flag
                strFilter += TerminalSupportSoftwareResources.Properties.Resources.SFE_FileFilter;

                dialog.Filter = strFilter;
                dialog.FileName = strkeyname;

                if (!string.IsNullOrEmpty(Settings.Default.SfeDirectory))
                {
                    dialog.InitialDirectory = Settings.Default.SfeDirectory;
                }

                //show dialog box
                if (dialog.ShowDialog() != DialogResult.OK)
                {
                    return;
                }

                // The chosen folder is written to the settings so that later dialogs and
                // default-file checks use it.
                Settings.Default.SfeDirectory = Path.GetDirectoryName(dialog.FileName);

                strFilePath = dialog.FileName;

            }
        }

        OpenKey(strFilePath);

    }

    private bool OpenKey(string strFilePath)
    {
        SoftwareFeatureFileName sfeFile = null;

        try
        {
            // The file name is parsed first; an invalid name shows a message and returns false
            // before any label or box changes.
            sfeFile = _transformer.SfeProcessor.Parse(strFilePath);
        }
        catch (SoftwareFeatureEnablerException)
        {
            modMsgbox.MsgBoxEx(TerminalSupportSoftwareResources.Properties.Resources.CannotOpenFileInvaildFilename, MsgBoxStyle.Exclamation);
            return false;
        }

        //file parsed ok
        lblRecSerialNumber.Text = sfeFile.TerminalSerialNumber;

        string[] arFileContents;

        // The content must yield at least six parts, one for each key box.
        arFileContents = _transformer.SfeProcessor.ExtractAndValidateSoftwareFeatureEnablerFileContent(strFilePath);

        //sets the textboxes with the features enabler value
        for (int i = 0; i <= 5; i++)
        {
            txtKey[i].Text = arFileContents[i];
        }

        // true is returned only when the file's feature code exists in _sfes; otherwise the boxes
        // and serial label stay filled, but the feature label is cleared.
        for (int lngFCCounter = 0; lngFCCounter <= _sfes.Count() - 1; lngFCCounter++)
        {
            if (_sfes[lngFCCounter].FeatureCode == sfeFile.FeatureCode)
            {
                lblFeature.Text = FormatSfe(_sfes[lngFCCounter]);
                return true;
            }
        }
        lblFeature.Text = string.Empty;

        return false;
    }
    private string FormatSfe(SoftwareFeatureEnabler sfe)
    {
        // Displays a feature as "ID: Description".
        return sfe.ID + ": " + sfe.Description;
    }

    /// <summary>
    /// Setups up the list of features
    /// </summary>
    /// <remarks></remarks>
    private void SetupSFEList()
    {
        // Reloads the master list from the transformer, replacing any radio data or edits made
        // earlier.
        _sfes = _transformer.GetSoftwareFeatures(true).ToList();
        RefreshFilteredSFEList();
    }

    private void RefreshFilteredSFEList()
    {
        // Each call builds a new list and rebinds the grid to it, so any earlier reference to
        // _filteredSfes becomes stale.
        _filteredSfes = _sfes.Where(sfe => GetSfeVisibilityState(sfe)).ToList();
        _sfeGrid.DataSource = _filteredSfes;
    }

    private bool GetSfeVisibilityState(SoftwareFeatureEnabler sfe)
    {
        //Dynamically filter output list of features:
        //  hide these SFEs when their sequence number is even
        int[] dynamicSfesFilters = { 100, 101 };

        // Feature codes 100 and 101 are hidden when their sequence number is even; sequence 4 is
        // hidden and sequence 3 is shown.
        if (dynamicSfesFilters.Contains(sfe.FeatureCode) && (sfe.SequenceNumber % 2 == 0))
            return false;
        return true;
    }

    internal void PopulateSFEList(IEnumerable<SoftwareFeatureEnabler> availableSFEs, string radioReadSFEInfo)
    {
        SoftwareFeatureEnabler sfe;

        // The radio data is a comma-separated list of triples starting with a feature code, read
        // at positions 0, 3, 6 and so on; each triple is passed to the matching entry of
        // availableSFEs.
        string[] strRecords = radioReadSFEInfo.Split(',');
        int lngFCCounter = 0;

        lngFCCounter = 0;

        while (lngFCCounter <= strRecords.Length - 1)
        {
            // First throws if the radio reports a feature code absent from availableSFEs; a
            // trailing triple that is short passes fewer than three items.
            sfe = availableSFEs.First(f => f.FeatureCode == Convert.ToInt32(strRecords[lngFCCounter]));
            sfe.AddRadioData(strRecords.Skip(lngFCCounter).Take(3).ToArray());
            lngFCCounter = lngFCCounter + 3;
        }
    }

    /// <summary>
    /// Forwards user to the online help for this form
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    private void cmdHelp_Click(object sender, System.EventArgs e)
    {
        var f1 = new System.Windows.Forms.Form();
        // The help file opens at a fixed topic id, using a new unshown form as its parent.
        System.Windows.Forms.Help.ShowHelp(f1, UI.Properties.Settings.Default.Helpfile, HelpNavigator.TopicId, "1075");
    }
    /// <summary>
    /// Begin to read the terminal for its current feature codes
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    private void cmdReadRadio_Click(object sender, System.EventArgs e)
    {
        int mCurrMode = 0;
        string radioModel = string.Empty;
        string radioSerialNumber = string.Empty;
        string fc_flc_List = string.Empty;

        MouseBusy(true);

        UserLog.LogInfo("Reading SFEs...");

        // The progress dialog performs the interrogation; the model, serial number and feature
        // list are read back from it only after ShowDialog returns.
        using (frmProgressInfo frmProgInfo = new frmProgressInfo())
        {
            frmProgInfo.Transformer = (Transformer.clsTransformer)_transformer;
            frmProgInfo.InterrogationType = eInterrogationType.eSFEReadFLC;
            frmProgInfo.RadioModel = radioModel;
            frmProgInfo.RadioSerialNumber = radioSerialNumber;
            frmProgInfo.FC_FLC_List = fc_flc_List;
            frmProgInfo.ShowDialog(this);
            radioModel = frmProgInfo.RadioModel;
            radioSerialNumber = frmProgInfo.RadioSerialNumber;
            fc_flc_List = frmProgInfo.FC_FLC_List;
            mCurrMode = frmProgInfo.Result;
            frmProgInfo.Close();
        }
        // The list is reloaded even when the read fails, so earlier radio data is always
        // discarded.
        SetupSFEList();

        // A result of -1 skips all label and radio-data updates.
        if (mCurrMode != -1)
        {
            if (!string.IsNullOrWhiteSpace(fc_flc_List))
            {
                PopulateSFEList(_sfes, fc_flc_List.Trim());
                RefreshFilteredSFEList();
            }

            lblRadioSerialFromRadio.Text = radioSerialNumber;
            lblRadioModel.Text = radioModel;

            ListItemSelected();

            // Browsing radio keys is enabled only once a non-empty serial number has been read.
            if ((radioSerialNumber.Length > 0))
            {
                _haveReadRadio = true;
                cmdBrowseRadioKeys.Enabled = true;
            }
        }

        MouseBusy(false);
    }

    private void cmdSaveKey_Click(object sender, System.EventArgs e)
    {
        //Get key and save to text file
        var selectedSfe = _filteredSfes[_sfeGrid.SelectedRows[0].Index];
        // The file name serial_code_sequence.key uses the current sequence number, while
        // FindOpenFeatureKey looks for the next one.
        string serialNo = lblRadioSerialFromRadio.Text;
        int featureCode = selectedSfe.FeatureCode;
        string seqNo = Convert.ToString(selectedSfe.SequenceNumber);
        string key = selectedSfe.FormatedKey;

        string strFileName = serialNo + "_" + featureCode + "_" + seqNo + ".key";
        string strFilePath = string.Empty;

        using (var dialog = new SaveFileDialog() )
        {
            dialog.FileName = strFileName;
            dialog.Filter = $"{TerminalSupportSoftwareResources.Properties.Resources.SFE_LicenseKeyFile} ({strFileName})|{strFileName}";

            if (dialog.ShowDialog() != System.Windows.Forms.DialogResult.OK)
            {
                return;
            }
            strFilePath = dialog.FileName;
        }

        // Any existing file is deleted first, then the key is written followed by a newline.
        if (System.IO.File.Exists(strFilePath))
        {
            System.IO.File.Delete(strFilePath);
        }

        System.IO.File.WriteAllText(strFilePath, string.Format("{0}{1}", key, Environment.NewLine));
    }

    private void Form_Load(System.Object sender, System.EventArgs e)
    {
        // Enables the form's controls before the list is loaded and the button states are set from
        // the selection.
        DisableForm(true);

        // Populate SFE list
        SetupSFEList();
        ListItemSelected();

    }

    private void EnableKeyTextBoxes(bool blnEnable)
    {
        txtKey[0].Enabled = blnEnable;
        txtKey[1].Enabled = blnEnable;
        txtKey[2].Enabled = blnEnable;
        txtKey[3].Enabled = blnEnable;
        txtKey[4].Enabled = blnEnable;
        txtKey[5].Enabled = blnEnable;
    }

    private void ListItemSelected()
    {
        // When no row is selected, this returns and leaves every button as it was.
        DataGridViewSelectedRowCollection selectedRows = null;
        selectedRows = _sfeGrid.SelectedRows;

        if (selectedRows.Count == 0)
        {
            return;
        }

        int rIndex = _sfeGrid.SelectedRows[0].Index;
        SoftwareFeatureEnabler selectedSFE = _filteredSfes[rIndex];

        // An enabled feature locks the key boxes and allows only deactivation; a disabled feature
        // unlocks the boxes and lets their lengths decide activation.
        if (selectedSFE.Enabled)
        {
            this.cmdActivateFeature.Enabled = false;
            EnableKeyTextBoxes(false);

            cmdDeactivateFeature.Enabled = true;

            cmdFindLicenseFile.Enabled = false;
        }
        else
        {

            EnableKeyTextBoxes(true);

            CheckifEnabled();

            cmdDeactivateFeature.Enabled = false;
            cmdFindLicenseFile.Enabled = true;
        }

        // Saving is possible only when the selected feature has a formatted key.
        if (string.IsNullOrEmpty(selectedSFE.FormatedKey))
            cmdSaveKey.Enabled = false;
        else
            cmdSaveKey.Enabled = true;
    }

    private void CheckifEnabled()
    {
        // Minimum lengths 4, 4, 4, 4, 4 and 2 add up to 22, the count ActivateFeature requires,
        // but longer text still passes this check.
        if (txtKey[0].Text.Length < 4 || txtKey[1].Text.Length < 4 || txtKey[2].Text.Length < 4 || txtKey[3].Text.Length < 4 || txtKey[4].Text.Length < 4 || txtKey[5].Text.Length < 2)
        {
            cmdActivateFeature.Enabled = false;
        }
        else
        {
            cmdActivateFeature.Enabled = true;
        }
    }

    private void txtKey_Change(short index)
    {
        // Boxes 0 to 4 move focus to the next box when they hold exactly four characters; box 5
        // never moves focus, and a five-character paste does not advance.
        switch (index)
        {
            case 0:
            case 1:
            case 2:
            case 3:
            case 4:
                //change focus when len=4
                if (this.txtKey[(int)index].Text.Length == 4)
                {
                    this.txtKey[index + 1].Focus();
                }
                break;
        }

        CheckifEnabled();

        return;
    }

    /// <summary>
    /// Disables the whole form and shows the wait cursor; false reverses both.
    /// </summary>
    private void MouseBusy(bool blnSetBusy)
    {
        if ((blnSetBusy))
        {
            this.Enabled = false;
            Cursor.Current = Cursors.WaitCursor;
        }
        else
        {
            Cursor.Current = Cursors.Default;
            this.Enabled = true;
        }
    }

    private void SfeGrid_SelectionChanged(object sender, EventArgs e)
    {
        this.ListItemSelected();
    }

    /// <summary>
    /// Each box handler forwards its position so that txtKey_Change can index the txtKey array.
    /// </summary>
    private void txtKey_000_TextChanged(object sender, EventArgs e)
    {
        txtKey_Change(0);
    }

    private void txtKey_001_TextChanged(object sender, EventArgs e)
    {
        txtKey_Change(1);
    }

    private void txtKey_002_TextChanged(object sender, EventArgs e)
    {
        txtKey_Change(2);
    }

    private void txtKey_003_TextChanged(object sender, EventArgs e)
    {
        txtKey_Change(3);
    }

    private void txtKey_004_TextChanged(object sender, EventArgs e)
    {
        txtKey_Change(4);
    }

    private void txtKey_005_TextChanged(object sender, EventArgs e)
    {
        txtKey_Change(5);
    }
}
