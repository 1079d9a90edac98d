/*
 * Shows a two-tab preferences dialog that reads settings from two stores into its controls and
 * writes them back when OK is pressed. One store is the transformer interface: text settings read
 * through ITransMessage.GetSetting and parsed as booleans, and written with SaveSetting. The other
 * is Settings.Default, saved with SaveWithRetry. Form_Load fills the controls. RebuildComPorts
 * refills the serial port list on load and whenever the port dropdown opens or closes. The
 * optStartupPosition array is built in Form_Load and read by cmdOK_Click, so Load must run before
 * OK.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Garteno.Utilities;
using Garteno.VoiceAnnunciation;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using System.Globalization;
using Settings = UI.Properties.Settings;

namespace UI
{
	/// <summary>
	/// The Load, Click and combo events are wired in InitializeComponent. Language changes go
	/// through SelectionChangeCommitted to cboLanguage_Click.
	/// </summary>
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class frmPreferences : System.Windows.Forms.Form
	{
        /// <summary>
        /// Holds the buttons in the order 000, 001, 002, so an index here equals
        /// Settings.Default.StartupPosition. It stays null until Form_Load runs.
        /// </summary>
        private System.Windows.Forms.RadioButton[] optStartupPosition; // This used to be a VB.NET-style index-based control array.
        private System.ComponentModel.IContainer components;
        public System.Windows.Forms.GroupBox fraConfigurationSecurity;
        public System.Windows.Forms.CheckBox chkOnlyProgramProtectedRadios;
        public System.Windows.Forms.CheckBox chkDisplayReadWriteProtection;
        public System.Windows.Forms.Button cmdHelp;
        public System.Windows.Forms.Button cmdCancel;
        public System.Windows.Forms.Button cmdOk;
        public System.Windows.Forms.GroupBox Frame1;
        public System.Windows.Forms.CheckBox chkSafeMode;
        public System.Windows.Forms.ComboBox cboComPort;
        public System.Windows.Forms.GroupBox Frame6;
        public System.Windows.Forms.ComboBox cboLanguage;
        public System.Windows.Forms.GroupBox Frame5;
        public System.Windows.Forms.RadioButton optStartupPosition_002;
        public System.Windows.Forms.RadioButton optStartupPosition_001;
        public System.Windows.Forms.RadioButton optStartupPosition_000;
        public System.Windows.Forms.GroupBox Frame4;
        public System.Windows.Forms.CheckBox chkDialog;
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal System.Windows.Forms.Button btnBrowseSearchDir;
        internal System.Windows.Forms.TextBox tbxSearchDir;
        public System.Windows.Forms.GroupBox GroupBox2;
        public System.Windows.Forms.CheckBox chkWarnIfKeyIsNearExpiryOrLowOnRemaining;
        internal System.Windows.Forms.TabControl tabControl;
        internal System.Windows.Forms.TabPage TabPage1;
        internal System.Windows.Forms.TabPage TabPage2;
        internal System.Windows.Forms.GroupBox GroupBox3;
        internal System.Windows.Forms.Button btnBrowseSystemKeyFileDir;
        internal System.Windows.Forms.TextBox tbxSystemKeyFileDir;

		/// <summary>
		/// InitializeComponent creates every control first, so CommonInitialiseForm runs on a fully
		/// built form.
		/// </summary>
		public frmPreferences()
		{
			this.InitializeComponent();
            this.CommonInitialiseForm();
		}


        /// <summary>
        /// Runs on SelectionChangeCommitted. The item is a CultureInfo, whose ToString gives its
        /// Name, such as "de-DE", and that Name is compared with gLanguage. It only warns; the
        /// language is stored in cmdOK_Click.
        /// </summary>
        private void cboLanguage_Click(object sender, System.EventArgs e)
        {
            if (modProjectGlobals.gLanguage != cboLanguage.SelectedItem.ToString())
            {
                modMsgbox.MsgBoxEx(Resources.Confirmation_ChangeLanguageRestart, MsgBoxStyle.Exclamation);
            }
        }

        private void Form_Load(System.Object eventSender, System.EventArgs eventArgs)
        {
            // The finally block restores the cursor even if a setting fails to parse or the
            // startup index is out of range; the exception still propagates.
            try {
                this.Cursor = Cursors.WaitCursor;
                // bool.Parse accepts only "True" or "False", ignoring case. Any other stored text
                // throws a FormatException here.
                this.chkSafeMode.Checked = bool.Parse(((ITransMessage)modProjectGlobals.TransformerInterface).GetSetting("SafeBaudRate"));
                // With no serial ports, the form is made visible while the message box is up and
                // then hidden again. The combo gets a single placeholder item and is disabled, so
                // cmdOK_Click saves that placeholder text as CommPort.
                if (!SerialPort.GetPortNames().Any())
                {
                    this.Visible = true;
                    modMsgbox.MsgBoxEx(String.Format(Resources.Info_NoCommPorts, Environment.NewLine), MsgBoxStyle.Critical);
                    cboComPort.Items.Add("No COM Ports");
                    cboComPort.SelectedIndex = 0;
                    cboComPort.Enabled = false;
                    this.Visible = false;
                }
                else
                {
                    RebuildComPorts(true);
                }
                
                // These members also apply to items added through Items, so the list displays each
                // culture's NativeName.
                cboLanguage.ValueMember = "Name";
                cboLanguage.DisplayMember = "NativeName";
                cboLanguage.Items.Clear();
                IEnumerable<CultureInfo> supportedCultures = modTranslation.SupportedCultures();
                var current = System.Threading.Thread.CurrentThread.CurrentUICulture;
                cboLanguage.Items.AddRange(supportedCultures.ToArray());
                // CultureInfo equality compares cultures, not references. If the current UI
                // culture is not supported, nothing is selected, and cmdOK_Click then skips saving
                // the language.
                if (supportedCultures.Contains(current))
                {
                    cboLanguage.SelectedItem = current;
                }

                chkDialog.Checked = Settings.Default.GeneralDialogs;

                this.chkDisplayReadWriteProtection.Checked = bool.Parse(((ITransMessage)modProjectGlobals.TransformerInterface).GetSetting("DisplayReadWriteProtection"));
                this.chkOnlyProgramProtectedRadios.Checked = bool.Parse(((ITransMessage)modProjectGlobals.TransformerInterface).GetSetting("OnlyProgramProtectedRadios"));
                this.chkWarnIfKeyIsNearExpiryOrLowOnRemaining.Checked = bool.Parse(((ITransMessage)modProjectGlobals.TransformerInterface).GetSetting("WarnIfKeyIsNearExpiryOrLowOnRemaining"));

                // On restricted terminals, the two protection boxes show their stored values but
                // are disabled, and cmdOK_Click does not save them.
                if (bool.Parse(((ITransMessage)modProjectGlobals.TransformerInterface).GetSetting("RestrictToReadWriteProtectedTerminals")))
                {
                    this.chkDisplayReadWriteProtection.Enabled = false;
                    this.chkOnlyProgramProtectedRadios.Enabled = false;
                }
                this.optStartupPosition = new[] { optStartupPosition_000, optStartupPosition_001, optStartupPosition_002 };

                // StartupPosition must be 0, 1 or 2. Any other value throws
                // IndexOutOfRangeException.
                optStartupPosition[Settings.Default.StartupPosition].Checked = true;

                this.tbxSearchDir.Text = Settings.Default.CustomVASearchDir;

                // The text box is read-only, so only btnBrowseSystemKeyFileDir_Click can change
                // this path before OK or Cancel writes it back.
                this.tbxSystemKeyFileDir.Text = modProjectGlobals.TransformerInterface.SysKeyFileDirectory;
                this.Cursor = Cursors.Default;
            }
            finally
            {
                this.Cursor = Cursors.Default;
            }
        }

        /// <summary>
        /// The system key directory is checked before anything else is saved. If the box holds a
        /// path that does not exist, the method returns with no setting changed and the form stays
        /// open. An empty box skips the check and leaves the directory as it was.
        /// </summary>
        private void cmdOK_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            bool safeModeEnabled = this.chkSafeMode.Checked;

            if (!String.IsNullOrEmpty(tbxSystemKeyFileDir.Text))
            {
                if (Directory.Exists(tbxSystemKeyFileDir.Text))
                {
                    modProjectGlobals.TransformerInterface.SysKeyFileDirectory = tbxSystemKeyFileDir.Text;
                }
                else
                {
                    modMsgbox.MsgBoxEx(Resources.SystemKeyDirectoryInvalidOrDoesNotExists, MsgBoxStyle.Information);
                    return;
                }
            }

            //if we are turning on Safe Mode
            if (bool.Parse(((ITransMessage)modProjectGlobals.TransformerInterface).GetSetting("SafeBaudRate")) != safeModeEnabled && safeModeEnabled)
                modMsgbox.MsgBoxEx(Resources.Info_SafeModeSlower, MsgBoxStyle.Information);

            // An item is selected here in the usual case, because Form_Load's
            // RebuildComPorts(true) adds the saved port even when it is absent.
            string selectedPort = cboComPort.SelectedItem.ToString();

            modProjectGlobals.TransformerInterface.SaveSetting("CommPort", selectedPort);
            modProjectGlobals.TransformerInterface.SaveSetting("SafeBaudRate", safeModeEnabled);
            modProjectGlobals.TransformerInterface.SaveSetting("WarnIfKeyIsNearExpiryOrLowOnRemaining", chkWarnIfKeyIsNearExpiryOrLowOnRemaining.Checked);

            //if the terminal doesn't require read and write protection settings will be unchanged and not used
            if (!bool.Parse(((ITransMessage)modProjectGlobals.TransformerInterface).GetSetting("RestrictToReadWriteProtectedTerminals")))
            {
                modProjectGlobals.TransformerInterface.SaveSetting("DisplayReadWriteProtection", chkDisplayReadWriteProtection.Checked);
                modProjectGlobals.TransformerInterface.SaveSetting("OnlyProgramProtectedRadios", chkOnlyProgramProtectedRadios.Checked);
            }
                        
            Settings.Default.GeneralDialogs = chkDialog.Checked;
            // Returns the position of the checked button in the array order from Form_Load, or -1
            // if none is checked.
            Settings.Default.StartupPosition = Array.FindIndex(optStartupPosition, r => r.Checked);
            Settings.Default.CustomVASearchDir = this.tbxSearchDir.Text;
            // Copies the new folder into AnnunciationFileFinder now, rather than only storing it
            // in Settings.
            AnnunciationFileFinder.PrimarySearchDir = Settings.Default.CustomVASearchDir;
            //A bit hacky; we have name of the language, but, we need to know it's corresponding ISO code to be able to save it to the work file.
            var newLanguage = (CultureInfo) cboLanguage.SelectedItem;
            // The culture Name, such as "de-DE", is what gets stored; it is written only when one is
            // chosen (the list holds the translations beside the program, maybe none) and it differs
            // from the saved value.
            if (newLanguage != null && newLanguage.Name != ((ITransMessage)modProjectGlobals.TransformerInterface).GetSetting("ISOLanguage"))
            {
                modProjectGlobals.TransformerInterface.SaveSetting("ISOLanguage", newLanguage.Name);
            }

            // Only Settings.Default is passed here; the transformer values were already written
            // through SaveSetting above.
            CommonGlobals.SaveWithRetry(Settings.Default);

            this.Close();
        }

        /// <summary>
        /// Writes the displayed key directory back even on Cancel. An empty or missing path shows
        /// the message and returns without closing.
        /// </summary>
        private void cmdCancel_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            if (Directory.Exists(tbxSystemKeyFileDir.Text))
            {
                modProjectGlobals.TransformerInterface.SysKeyFileDirectory = tbxSystemKeyFileDir.Text;
            }
            else
            {
                modMsgbox.MsgBoxEx(Resources.SystemKeyDirectoryInvalidOrDoesNotExists, MsgBoxStyle.Information);
                return;
            }
            this.Close();
        }

        /// <summary>
        /// Opens topic "1029" of the configured help file. The new Form is only passed as the
        /// parent and is never shown.
        /// </summary>
        private void cmdHelp_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
			Form hlpHelp = new Form();

            Help.ShowHelp(hlpHelp, Settings.Default.Helpfile, HelpNavigator.TopicId, "1029");
        }

        /// <summary>
        /// While the list is open, it shows only ports that exist now, so a saved port that has
        /// disappeared cannot be picked.
        /// </summary>
        private void cboComPort_DropDown(System.Object eventSender, System.EventArgs eventArgs)
        {
            RebuildComPorts(false);
        }

        /// <summary>
        /// The port is saved at once, apart from OK, so the next RebuildComPorts call reads this
        /// value back as the previous selection and selects it.
        /// </summary>
        private void cboComPort_SelectionChangeCommitted(System.Object eventSender, System.EventArgs eventArgs)
        {
            modProjectGlobals.TransformerInterface.SaveSetting("CommPort", cboComPort.SelectedItem.ToString());
            //here for auto save of com port setting.
        }

        /// <summary>
        /// Once the list closes, the saved port is put back even if it is absent, so the combo
        /// still shows it.
        /// </summary>
        private void cboComPort_DropDownClosed(System.Object eventSender, System.EventArgs eventArgs)
        {
            RebuildComPorts(true);
        }

        /// <summary>
        /// Example: ports COM1 and COM3 are present and COM5 is saved. With true, the list is COM1,
        /// COM3, COM5 in PortComparer order and COM5 is selected. With false, the list is COM1,
        /// COM3 and nothing is selected, because clearing Items also clears the selection.
        /// </summary>
        private void RebuildComPorts(bool includeSettingIfUnavailable)
        {
            string previousSelection = ((ITransMessage)modProjectGlobals.TransformerInterface).GetSetting("CommPort");
            string[] comPorts = SerialPort.GetPortNames();
            if (includeSettingIfUnavailable && !comPorts.Contains(previousSelection))
            {
                comPorts = comPorts.Concat(new[] { previousSelection }).ToArray();
            }
            Array.Sort(comPorts, new PortComparer());
            cboComPort.Items.Clear();
            cboComPort.Items.AddRange(comPorts);
            if (comPorts.Contains(previousSelection))
            {
                cboComPort.SelectedItem = previousSelection;
            }
        }

        private void btnBrowseSearchDir_Click(object sender, EventArgs e)
        {
            using (FolderBrowserDialog fld = new FolderBrowserDialog())
            {
                fld.ShowNewFolderButton = true;

                // The dialog starts in the saved folder only when that folder is non-blank and
                // exists. Picking a folder changes just the text box; the setting is written in
                // cmdOK_Click.
                if (!string.IsNullOrWhiteSpace(Settings.Default.CustomVASearchDir) && Directory.Exists(Settings.Default.CustomVASearchDir))
                    fld.SelectedPath = Settings.Default.CustomVASearchDir;

                if (fld.ShowDialog(this) == DialogResult.OK)
                    this.tbxSearchDir.Text = fld.SelectedPath;
            }
        }

        private void btnBrowseSystemKeyFileDir_Click(object sender, EventArgs e)
        {
            using (FolderBrowserDialog fld = new FolderBrowserDialog())
            {
                fld.ShowNewFolderButton = true;

                // Same pattern for the key directory. The chosen path reaches SysKeyFileDirectory
                // only through OK or Cancel, which both check that it exists.
                if (!string.IsNullOrWhiteSpace(modProjectGlobals.TransformerInterface.SysKeyFileDirectory) && Directory.Exists(modProjectGlobals.TransformerInterface.SysKeyFileDirectory))
                    fld.SelectedPath = modProjectGlobals.TransformerInterface.SysKeyFileDirectory;

                if (fld.ShowDialog(this) == DialogResult.OK)
                    this.tbxSystemKeyFileDir.Text = fld.SelectedPath;
            }
        }

        /// <summary>
        /// Components are released only on an explicit dispose, and base.Dispose runs in the
        /// finally block even if that throws.
        /// </summary>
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

        /// <summary>
        /// Text, sizes and positions come from the form's resources through ApplyResources. Layout
        /// is suspended while controls are added and resumed at the end.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPreferences));
            this.fraConfigurationSecurity = new System.Windows.Forms.GroupBox();
            this.chkOnlyProgramProtectedRadios = new System.Windows.Forms.CheckBox();
            this.chkDisplayReadWriteProtection = new System.Windows.Forms.CheckBox();
            this.cmdHelp = new System.Windows.Forms.Button();
            this.cmdCancel = new System.Windows.Forms.Button();
            this.cmdOk = new System.Windows.Forms.Button();
            this.Frame1 = new System.Windows.Forms.GroupBox();
            this.chkSafeMode = new System.Windows.Forms.CheckBox();
            this.cboComPort = new System.Windows.Forms.ComboBox();
            this.Frame6 = new System.Windows.Forms.GroupBox();
            this.cboLanguage = new System.Windows.Forms.ComboBox();
            this.Frame5 = new System.Windows.Forms.GroupBox();
            this.optStartupPosition_002 = new System.Windows.Forms.RadioButton();
            this.optStartupPosition_001 = new System.Windows.Forms.RadioButton();
            this.optStartupPosition_000 = new System.Windows.Forms.RadioButton();
            this.Frame4 = new System.Windows.Forms.GroupBox();
            this.chkDialog = new System.Windows.Forms.CheckBox();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.btnBrowseSearchDir = new System.Windows.Forms.Button();
            this.tbxSearchDir = new System.Windows.Forms.TextBox();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.chkWarnIfKeyIsNearExpiryOrLowOnRemaining = new System.Windows.Forms.CheckBox();
            this.tabControl = new System.Windows.Forms.TabControl();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.GroupBox3 = new System.Windows.Forms.GroupBox();
            this.btnBrowseSystemKeyFileDir = new System.Windows.Forms.Button();
            this.tbxSystemKeyFileDir = new System.Windows.Forms.TextBox();
            this.fraConfigurationSecurity.SuspendLayout();
            this.Frame1.SuspendLayout();
            this.Frame6.SuspendLayout();
            this.Frame5.SuspendLayout();
            this.Frame4.SuspendLayout();
            this.GroupBox1.SuspendLayout();
            this.GroupBox2.SuspendLayout();
            this.tabControl.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.GroupBox3.SuspendLayout();
            this.SuspendLayout();
            //
            // fraConfigurationSecurity
            //
            this.fraConfigurationSecurity.BackColor = System.Drawing.SystemColors.Control;
            this.fraConfigurationSecurity.Controls.Add(this.chkOnlyProgramProtectedRadios);
            this.fraConfigurationSecurity.Controls.Add(this.chkDisplayReadWriteProtection);
            resources.ApplyResources(this.fraConfigurationSecurity, "fraConfigurationSecurity");
            this.fraConfigurationSecurity.Name = "fraConfigurationSecurity";
            this.fraConfigurationSecurity.TabStop = false;
            //
            // chkOnlyProgramProtectedRadios
            //
            this.chkOnlyProgramProtectedRadios.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.chkOnlyProgramProtectedRadios, "chkOnlyProgramProtectedRadios");
            this.chkOnlyProgramProtectedRadios.Name = "chkOnlyProgramProtectedRadios";
            this.chkOnlyProgramProtectedRadios.UseVisualStyleBackColor = true;
            //
            // chkDisplayReadWriteProtection
            //
            this.chkDisplayReadWriteProtection.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.chkDisplayReadWriteProtection, "chkDisplayReadWriteProtection");
            this.chkDisplayReadWriteProtection.Name = "chkDisplayReadWriteProtection";
            this.chkDisplayReadWriteProtection.UseVisualStyleBackColor = true;
            //
            // cmdHelp
            //
            resources.ApplyResources(this.cmdHelp, "cmdHelp");
            this.cmdHelp.BackColor = System.Drawing.SystemColors.Control;
            this.cmdHelp.Name = "cmdHelp";
            this.cmdHelp.UseVisualStyleBackColor = true;
            this.cmdHelp.Click += new System.EventHandler(this.cmdHelp_Click);
            //
            // cmdCancel
            //
            resources.ApplyResources(this.cmdCancel, "cmdCancel");
            this.cmdCancel.BackColor = System.Drawing.SystemColors.Control;
            this.cmdCancel.CausesValidation = false;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.UseVisualStyleBackColor = true;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            //
            // cmdOk
            //
            resources.ApplyResources(this.cmdOk, "cmdOk");
            this.cmdOk.BackColor = System.Drawing.SystemColors.Control;
            this.cmdOk.Name = "cmdOk";
            this.cmdOk.UseVisualStyleBackColor = true;
            this.cmdOk.Click += new System.EventHandler(this.cmdOK_Click);
            //
            // Frame1
            //
            this.Frame1.BackColor = System.Drawing.SystemColors.Control;
            this.Frame1.Controls.Add(this.chkSafeMode);
            this.Frame1.Controls.Add(this.cboComPort);
            resources.ApplyResources(this.Frame1, "Frame1");
            this.Frame1.Name = "Frame1";
            this.Frame1.TabStop = false;
            //
            // chkSafeMode
            //
            this.chkSafeMode.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.chkSafeMode, "chkSafeMode");
            this.chkSafeMode.Name = "chkSafeMode";
            this.chkSafeMode.UseVisualStyleBackColor = true;
            //
            // cboComPort
            //
            this.cboComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            resources.ApplyResources(this.cboComPort, "cboComPort");
            this.cboComPort.Name = "cboComPort";
            this.cboComPort.DropDown += new System.EventHandler(this.cboComPort_DropDown);
            this.cboComPort.SelectionChangeCommitted += new System.EventHandler(this.cboComPort_SelectionChangeCommitted);
            this.cboComPort.DropDownClosed += new System.EventHandler(this.cboComPort_DropDownClosed);
            //
            // Frame6
            //
            this.Frame6.BackColor = System.Drawing.SystemColors.Control;
            this.Frame6.Controls.Add(this.cboLanguage);
            resources.ApplyResources(this.Frame6, "Frame6");
            this.Frame6.Name = "Frame6";
            this.Frame6.TabStop = false;
            //
            // cboLanguage
            //
            this.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            resources.ApplyResources(this.cboLanguage, "cboLanguage");
            this.cboLanguage.Name = "cboLanguage";
            this.cboLanguage.SelectionChangeCommitted += new System.EventHandler(this.cboLanguage_Click);
            //
            // Frame5
            //
            this.Frame5.BackColor = System.Drawing.SystemColors.Control;
            this.Frame5.Controls.Add(this.optStartupPosition_002);
            this.Frame5.Controls.Add(this.optStartupPosition_001);
            this.Frame5.Controls.Add(this.optStartupPosition_000);
            resources.ApplyResources(this.Frame5, "Frame5");
            this.Frame5.Name = "Frame5";
            this.Frame5.TabStop = false;
            //
            // optStartupPosition_002
            //
            this.optStartupPosition_002.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.optStartupPosition_002, "optStartupPosition_002");
            this.optStartupPosition_002.Name = "optStartupPosition_002";
            this.optStartupPosition_002.TabStop = true;
            this.optStartupPosition_002.UseVisualStyleBackColor = true;
            //
            // optStartupPosition_001
            //
            this.optStartupPosition_001.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.optStartupPosition_001, "optStartupPosition_001");
            this.optStartupPosition_001.Name = "optStartupPosition_001";
            this.optStartupPosition_001.TabStop = true;
            this.optStartupPosition_001.UseVisualStyleBackColor = true;
            //
            // optStartupPosition_000
            //
            this.optStartupPosition_000.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.optStartupPosition_000, "optStartupPosition_000");
            this.optStartupPosition_000.Name = "optStartupPosition_000";
            this.optStartupPosition_000.TabStop = true;
            this.optStartupPosition_000.UseVisualStyleBackColor = true;
            //
            // Frame4
            //
            this.Frame4.BackColor = System.Drawing.SystemColors.Control;
            this.Frame4.Controls.Add(this.chkDialog);
            resources.ApplyResources(this.Frame4, "Frame4");
            this.Frame4.Name = "Frame4";
            this.Frame4.TabStop = false;
            //
            // chkDialog
            //
            this.chkDialog.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.chkDialog, "chkDialog");
            this.chkDialog.Name = "chkDialog";
            this.chkDialog.UseVisualStyleBackColor = true;
            //
            // GroupBox1
            //
            this.GroupBox1.Controls.Add(this.btnBrowseSearchDir);
            this.GroupBox1.Controls.Add(this.tbxSearchDir);
            resources.ApplyResources(this.GroupBox1, "GroupBox1");
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.TabStop = false;
            //
            // btnBrowseSearchDir
            //
            resources.ApplyResources(this.btnBrowseSearchDir, "btnBrowseSearchDir");
            this.btnBrowseSearchDir.Name = "btnBrowseSearchDir";
            this.btnBrowseSearchDir.UseVisualStyleBackColor = true;
            this.btnBrowseSearchDir.Click += new System.EventHandler(this.btnBrowseSearchDir_Click);
            //
            // tbxSearchDir
            //
            resources.ApplyResources(this.tbxSearchDir, "tbxSearchDir");
            this.tbxSearchDir.Name = "tbxSearchDir";
            this.tbxSearchDir.ReadOnly = true;
            //
            // GroupBox2
            //
            this.GroupBox2.BackColor = System.Drawing.SystemColors.Control;
            this.GroupBox2.Controls.Add(this.chkWarnIfKeyIsNearExpiryOrLowOnRemaining);
            resources.ApplyResources(this.GroupBox2, "GroupBox2");
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.TabStop = false;
            //
            // chkWarnIfKeyIsNearExpiryOrLowOnRemaining
            //
            this.chkWarnIfKeyIsNearExpiryOrLowOnRemaining.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.chkWarnIfKeyIsNearExpiryOrLowOnRemaining, "chkWarnIfKeyIsNearExpiryOrLowOnRemaining");
            this.chkWarnIfKeyIsNearExpiryOrLowOnRemaining.Name = "chkWarnIfKeyIsNearExpiryOrLowOnRemaining";
            this.chkWarnIfKeyIsNearExpiryOrLowOnRemaining.UseVisualStyleBackColor = true;
            //
            // tabControl
            //
            this.tabControl.Controls.Add(this.TabPage1);
            this.tabControl.Controls.Add(this.TabPage2);
            resources.ApplyResources(this.tabControl, "tabControl");
            this.tabControl.Name = "tabControl";
            this.tabControl.SelectedIndex = 0;
            //
            // TabPage1
            //
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this.Frame1);
            this.TabPage1.Controls.Add(this.GroupBox1);
            this.TabPage1.Controls.Add(this.Frame4);
            this.TabPage1.Controls.Add(this.Frame6);
            this.TabPage1.Controls.Add(this.Frame5);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            //
            // TabPage2
            //
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(this.GroupBox3);
            this.TabPage2.Controls.Add(this.fraConfigurationSecurity);
            this.TabPage2.Controls.Add(this.GroupBox2);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            //
            // GroupBox3
            //
            this.GroupBox3.Controls.Add(this.btnBrowseSystemKeyFileDir);
            this.GroupBox3.Controls.Add(this.tbxSystemKeyFileDir);
            resources.ApplyResources(this.GroupBox3, "GroupBox3");
            this.GroupBox3.Name = "GroupBox3";
            this.GroupBox3.TabStop = false;
            //
            // btnBrowseSystemKeyFileDir
            //
            resources.ApplyResources(this.btnBrowseSystemKeyFileDir, "btnBrowseSystemKeyFileDir");
            this.btnBrowseSystemKeyFileDir.Name = "btnBrowseSystemKeyFileDir";
            this.btnBrowseSystemKeyFileDir.UseVisualStyleBackColor = true;
            this.btnBrowseSystemKeyFileDir.Click += new System.EventHandler(this.btnBrowseSystemKeyFileDir_Click);
            //
            // tbxSystemKeyFileDir
            //
            resources.ApplyResources(this.tbxSystemKeyFileDir, "tbxSystemKeyFileDir");
            this.tbxSystemKeyFileDir.Name = "tbxSystemKeyFileDir";
            this.tbxSystemKeyFileDir.ReadOnly = true;
            //
            // frmPreferences
            //
            this.CancelButton = this.cmdCancel;
            resources.ApplyResources(this, "$this");
            this.Controls.Add(this.tabControl);
            this.Controls.Add(this.cmdHelp);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOk);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPreferences";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.Form_Load);
            this.fraConfigurationSecurity.ResumeLayout(false);
            this.Frame1.ResumeLayout(false);
            this.Frame6.ResumeLayout(false);
            this.Frame5.ResumeLayout(false);
            this.Frame4.ResumeLayout(false);
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox1.PerformLayout();
            this.GroupBox2.ResumeLayout(false);
            this.tabControl.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.GroupBox3.ResumeLayout(false);
            this.GroupBox3.PerformLayout();
            this.ResumeLayout(false);
        }
	}
}
