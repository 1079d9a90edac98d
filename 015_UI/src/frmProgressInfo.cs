/*
 * Runs one radio operation on a worker thread behind a progress dialog and mirrors the
 * transformer's progress events on screen. The Transformer setter hooks four transformer events,
 * and each handler hands its data to a method that marshals onto the UI thread with
 * InvokeIfRequired before it touches the progress bar, caption, buttons, status strip or the radio
 * info list. Form_Load starts DoInterrogate, which picks the operation from InterrogationType.
 * While _active is true, Cancel and user close attempts become an asynchronous cancel request.
 * When the worker ends, the dialog closes with OK unless a radio interrogation returned data, in
 * which case the user must press OK.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.Utilities;
using Transformer;
using Types;
using XpaCore;
using dsdbm_items_main = XpaCore.dsdbm_items_main;

namespace UI {
    public partial class frmProgressInfo {
        private bool _active;
        private eInterrogationType _interrogationType;
        private bool _displayReadWriteProtection;
        private frmMain _parentForm;
        private clsTransformer _transformerEvents;
        private Itransformer _transformer;
        /// <summary>
        /// Stays 0 unless a licence read assigns it.
        /// </summary>
        private int _result;
        /// <summary>
        /// Runs DoInterrogate, so Transformer and InterrogationType must be set before the form
        /// loads.
        /// </summary>
        Thread _workerThread;

        private string _radioModel = string.Empty;
        private string _radioSerialNumber = string.Empty;
        private string _featureCodeResults = string.Empty;

        public frmProgressInfo() {
            InitializeComponent();
            FormExtensions.CommonInitialiseForm(this);
        }

        public int Result {
            get { return _result; }
        }

        /// <summary>
        /// Handlers are detached from the previous transformer before the new one is hooked, so
        /// assigning null (as Form_Closed does) also unhooks everything. The same object is both
        /// the event source and the target of the commands in _transformer.
        /// </summary>
        public clsTransformer Transformer {
            set {
                if (_transformerEvents != null) {
                    _transformerEvents.ProgressBarStart -= mobjTransformerEvents_ProgressBarStart;
                    _transformerEvents.ReportRadioInfo -= mobjTransformerEvents_ReportRadioInfo;
                    _transformerEvents.ProgressBarEnd -= mobjTransformerEvents_ProgressBarEnd;
                    _transformerEvents.ProgressPing -= mobjTransformerEvents_ProgressPing;
                }

                _transformerEvents = value;

                if (_transformerEvents != null) {
                    _transformerEvents.ProgressBarStart += mobjTransformerEvents_ProgressBarStart;
                    _transformerEvents.ReportRadioInfo += mobjTransformerEvents_ReportRadioInfo;
                    _transformerEvents.ProgressBarEnd += mobjTransformerEvents_ProgressBarEnd;
                    _transformerEvents.ProgressPing += mobjTransformerEvents_ProgressPing;
                }

                _transformer = value;
            }
        }

        public eInterrogationType InterrogationType {
            set { _interrogationType = value; }
        }

        public bool DisplayReadWriteProtection {
            set { _displayReadWriteProtection = value; }
        }

        private void cmdCancel_Click(Object sender, EventArgs e) {
            // While the worker runs, the button is disabled so the cancel request is sent only
            // once, and CancelAsyncCmd runs on a task so the UI thread does not wait on it. The
            // dialog stays open until the worker finishes.
            if (_active) {
                cmdCancel.Enabled = false;
                if (_transformer != null) {
                    Task.Factory.StartNew(() => _transformer.CancelAsyncCmd());
                }
            }
            else {
                // With no operation running, setting DialogResult closes the modal dialog.
                DialogResult = DialogResult.Cancel;
            }
        }

        private void ReportRadioInfo(IRadioInfo radioInfo) {
            this.InvokeIfRequired(() => DoReportRadioInfo(radioInfo));
        }

        /// <summary>
        /// Adds one list row per entry in the pipe-separated product codes. The version and
        /// hardware strings are indexed with the same position, so they need at least as many
        /// entries; schema names may be shorter and pad with an empty column. Rows are only
        /// appended.
        /// </summary>
        private void DoReportRadioInfo(IRadioInfo radioInfo) {
            ListViewItem lstVw = null;

            this.ReadWriteProtectionEnabled = radioInfo.ReadWriteProtectionEnabled;

            lblRadioTier.Text = radioInfo.RadioModel;
            string[] swVersions = CommonGlobals.SplitString(radioInfo.SoftwareVersion, "|", -1, CompareMethod.Binary),
                       dbVersions = CommonGlobals.SplitString(radioInfo.DatabaseVersion, "|", -1, CompareMethod.Binary),
                       hwVersions = CommonGlobals.SplitString(radioInfo.HardwareRevisionFull, "|", -1, CompareMethod.Binary),
                       codes = CommonGlobals.SplitString(radioInfo.ProductCodeFull, "|", -1, CompareMethod.Binary);
            var schemaNames = CommonGlobals.SplitString(radioInfo.IdealSchemaName, "|", -1, CompareMethod.Binary);

            for (int i = 0; i <= codes.Length - 1; i++) {
                lstVw = lvwInfo.Items.Add(codes[i]);
                lstVw.SubItems.Add(swVersions[i]);
                // A database version such as "A,B" fills two columns with "A" and "B"; with no
                // comma the whole value goes in the first and the second is empty.
                var delimiter = dbVersions[i].IndexOf(",");
                if (delimiter == -1) {
                    lstVw.SubItems.Add(dbVersions[i]);
                    lstVw.SubItems.Add(string.Empty);
                }
                else {
                    lstVw.SubItems.Add(dbVersions[i].Substring(0, delimiter));
                    lstVw.SubItems.Add(dbVersions[i].Substring(delimiter + 1));
                }
                lstVw.SubItems.Add(hwVersions[i]);
                lstVw.SubItems.Add(schemaNames.Length > i ? schemaNames[i] : string.Empty);
            }
        }

        private void ProgressBarStart(int Max, string strProgressTitle) {
            this.InvokeIfRequired(() => DoProgressBarStart(Max, strProgressTitle));
        }

        /// <summary>
        /// A Max of 0, which DoInterrogate passes for every operation, hides the bar until the
        /// transformer raises a start event with a real maximum.
        /// </summary>
        private void DoProgressBarStart(int Max, string strProgressTitle) {
            ProgressBar PB = ProgressBar1;
            if (Max > 0) {
                PB.Maximum = Max;
                PB.Value = 0;
                PB.Visible = true;
            }
            else {
                PB.Visible = false;
            }

            // The trimmed title is both the caption and the key for the button states below, so
            // those comparisons need exact matches with the resource strings.
            strProgressTitle = Strings.Trim(strProgressTitle);
            if (!string.IsNullOrEmpty(strProgressTitle)) {
                this.Text = strProgressTitle;
            }
            else {
                this.Text = TerminalSupportSoftwareResources.Properties.Resources.Progress;
            }

            if (strProgressTitle == TerminalSupportSoftwareResources.Properties.Resources.Info_RadioInterrogationCaption)
            {
                cmdCancel.Visible = true;
                cmdCancel.Enabled = true;
                ControlBox = true;
                cmdOK.Visible = false;
                cmdOK.Enabled = false;
            }
            else if (strProgressTitle == TerminalSupportSoftwareResources.Properties.Resources.Info_ProgrammingRadioCaption ||
                strProgressTitle == TerminalSupportSoftwareResources.Properties.Resources.VoiceAnnunciation_Writing)
            {
                cmdCancel.Visible = true;
                cmdCancel.Enabled = false;
                ControlBox = false;
                cmdOK.Visible = false;
                cmdOK.Enabled = false;
            }
            else
            {
                cmdCancel.Visible = true;
                cmdCancel.Enabled = true;
                ControlBox = true;
                cmdOK.Visible = false;
                cmdOK.Enabled = false;
            }

            Refresh();
            // The form can be made visible here from a progress event as well as by its caller.
            if (!Visible) {
                Show(_parentForm);
            }


        }

        private void ProgressPing(int lngIncrement, string strItemName, string strItemPercentage) {
            this.InvokeIfRequired(() => DoProgressPing(lngIncrement, strItemName, strItemPercentage));
        }

        private void DoProgressPing(int lngIncrement, string strItemName, string strItemPercentage) {
            int CurrentValue;

            CurrentValue = ProgressBar1.Value;
            // Adds the increment but clamps to Maximum: with Maximum 100, value 95 and increment
            // 10, the bar ends at 100. No change when the bar is already full or the increment is
            // 0.
            if ((CurrentValue < ProgressBar1.Maximum) & (lngIncrement != 0)) {
                if ((lngIncrement + CurrentValue) <= ProgressBar1.Maximum) {
                    ProgressBar1.Value = CurrentValue + lngIncrement;
                }
                else {
                    ProgressBar1.Value = ProgressBar1.Maximum;
                }
            }

            // Blank texts keep the previous status strip text rather than clearing it.
            if (!string.IsNullOrEmpty(Strings.Trim(strItemName))) {
                ItemNameMessage = strItemName;
            }
            if (!string.IsNullOrEmpty(Strings.Trim(strItemPercentage))) {
                PercentageMessage = strItemPercentage;
            }
        }

        private void ProgressBarEnd(bool blnForceClose) {
            this.InvokeIfRequired(() => DoProgressBarEnd(blnForceClose));
        }

        private void DoProgressBarEnd(bool blnForceClose) {
            // Only an interrogation gets an end state; other captions are left as they are. The
            // caption is compared instead of _interrogationType because eProgramRadio and
            // eWriteFLC also start with the interrogation caption. Without a forced close, OK is
            // offered so the user can read the results.
            if (this.Text == TerminalSupportSoftwareResources.Properties.Resources.Info_RadioInterrogationCaption)
            {
                cmdCancel.Visible = true;
                cmdCancel.Enabled = false;

                if (!blnForceClose) {
                    cmdOK.Visible = true;
                    cmdOK.Enabled = true;
                }
                ItemNameMessage = string.Empty;
                PercentageMessage = string.Empty;
            }
        }

        private void Form_Load(Object eventSender, EventArgs eventArgs) {
            _active = false;

            // The worker copies the UI thread's cultures so resource strings it reads match the UI
            // language.
            _workerThread = new Thread(DoInterrogate)
            {
                Name = "Radio Comms",
                CurrentCulture = Thread.CurrentThread.CurrentCulture,
                CurrentUICulture = Thread.CurrentThread.CurrentUICulture
            };
            _workerThread.Start();
        }

        private void DoInterrogate() {
            // Only a radio interrogation returning a non-null result keeps the dialog open; every
            // other path closes it with OK.
            var close = true;
            _active = true;
            switch (_interrogationType) {
                case eInterrogationType.eInterrogateRadio:
                    ProgressBarStart(0, TerminalSupportSoftwareResources.Properties.Resources.Info_RadioInterrogationCaption);
                    if (_transformer.InterrogateRadio(RadioChecked: true) != null) {
                        close = false;
                    }
                    break;
                case eInterrogationType.eReadRadio:
                    ProgressBarStart(0, TerminalSupportSoftwareResources.Properties.Resources.Info_ReadingRadioCaption);
                    // Reads without updating the radio info.
                    _transformer.RequestReadRadio(UpdateRadioInfo: false);
                    break;
                case eInterrogationType.eProgramRadio:
                    ProgressBarStart(0, TerminalSupportSoftwareResources.Properties.Resources.Info_RadioInterrogationCaption);
                    _transformer.RequestProgramRadio(new ProgrammingParameters(true));
                    break;
                case eInterrogationType.eSFEReadFLC:
                case eInterrogationType.eReadFLC:
                    ProgressBarStart(0, TerminalSupportSoftwareResources.Properties.Resources.Info_ReadingRadioCaption);
                    // Result is set only by the licence reads.
                    _result = _transformer.ReadFLC(ref _radioModel, ref _radioSerialNumber, ref _featureCodeResults);
                    break;
                case eInterrogationType.eWriteFLC:
                    //Since we are programming the FLC table this area only:
                    IEnumerable<dsdbm_items_main> flcFeatures = new dsdbm_items_main[] { dsdbm_items_main.MTO_ODM_FC_STATUS_LIST, dsdbm_items_main.MTO_ODM_FC_LIST, dsdbm_items_main.MTO_ODM_FC_ACTION_LIST };
                    ProgressBarStart(0, TerminalSupportSoftwareResources.Properties.Resources.Info_RadioInterrogationCaption);
                    _transformer.RequestProgramRadio(new ProgrammingParameters(true, flcFeatures));
                    break;
            }

            // Cleared before closing so FormClosing does not cancel the close this method
            // requests.
            _active = false;

            if (close) {
                this.InvokeIfRequired(() => DialogResult = DialogResult.OK);
            }
        }

        private void cmdOK_Click(Object eventSender, EventArgs eventArgs) {
            DialogResult = DialogResult.OK;
        }

        private void frmProgressInfo_FormClosing(Object eventSender, FormClosingEventArgs eventArgs) {
            // User close attempts during an operation are cancelled and turned into a cancel
            // request; when cancel is disabled they are simply ignored.
            if (_active && eventArgs.CloseReason == CloseReason.UserClosing) {
                eventArgs.Cancel = true;
                if (cmdCancel.Enabled) {
                    cmdCancel_Click(null, null);
                }
            }
        }

        private void Form_Closed(Object eventSender, FormClosedEventArgs eventArgs) {
            // Cancels any command still pending, then unhooks the transformer events through the
            // Transformer setter.
            if (_transformer != null) {
                _transformer.CancelAsyncCmd();
            }

            Transformer = null;
            _parentForm = null;
        }

        private void mobjTransformerEvents_ProgressBarStart(object sender, ProgressEventArgs e) {
            ProgressBarStart(e.Maximum, e.Message);
        }

        private void mobjTransformerEvents_ReportRadioInfo(object sender, EventArgs<IRadioInfo> e) {
            ReportRadioInfo(e.Data);
        }

        private void mobjTransformerEvents_ProgressBarEnd(object sender, EventArgs<bool> e) {
            ProgressBarEnd(e.Data);
        }

        void mobjTransformerEvents_ProgressPing(object sender, ProgressEventArgs e) {
            ProgressPing(e.Increment, e.Message, e.ExtraInformation);
        }

        public string RadioModel {
            get { return _radioModel; }
            set { _radioModel = value; }
        }

        public string RadioSerialNumber {
            get { return _radioSerialNumber; }
            set { _radioSerialNumber = value; }
        }

        /// <summary>
        /// Holds the feature code results from ReadFLC.
        /// </summary>
        public string FC_FLC_List {
            get { return _featureCodeResults; }
            set { _featureCodeResults = value; }
        }

        /// <summary>
        /// Write-only setters that go straight to the two status strip labels.
        /// </summary>
        string ItemNameMessage {
            set { ToolStripStatusItemName.Text = value; }
        }

        string PercentageMessage {
            set { ToolStripStatusItemPercentage.Text = value; }
        }

        bool ReadWriteProtectionEnabled {
            set {
                string strMessage = string.Empty;
                // With the display turned off, the label is cleared whatever the radio reports;
                // otherwise it shows black text when protection is enabled and red when it is not.
                if (_displayReadWriteProtection) {
                    if (value) {
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.ReadWriteProtectionEnabled;
                        lblReadWriteProtection.ForeColor = Color.Black;
                    }
                    else {
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.ReadWriteProtectionNotEnabled;
                        lblReadWriteProtection.ForeColor = Color.Red;
                    }
                }
                else {
                    strMessage = string.Empty;
                }
                lblReadWriteProtection.Text = strMessage;
            }
        }
    }
}
