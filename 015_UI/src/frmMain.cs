/*
 * The window shows the engine's current tier as a tree of pages, hosts one page at a time in
 * Frame1, and sends file, edit, record, radio, tool and help commands to the engine held in
 * modProjectGlobals.TransformerInterface. Setting TransformerEvents rewires the engine's events
 * and rebuilds everything through RefreshTier. Picking a node runs tvwPages_BeforeSelect, where
 * LeavePage validates and commits the old page, then tvwPages_AfterSelect, where ShowPage loads
 * the new page and registers its enabler in modProjectGlobals.colEnabler under strCurrentEnabler.
 * Jobs that may replace the tier run inside ChangeTier, so engine updates aimed at the old page
 * are ignored. Engine events are marshalled to the UI thread with InvokeIfRequired, and command
 * states are recomputed on every Application.Idle.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Garteno.Utilities;
using Microsoft.VisualBasic;
using Types;
using XpaCore;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace UI
{
    /// <summary>
    /// The main window: the tier's pages in a tree, the page shown in Frame1, the file, edit,
    /// record and radio commands, and the status bar; it answers the engine's events.
    /// </summary>
    public partial class frmMain : Form
    {
        /// <summary>
        /// What a node of the page tree stands for: the key of its page in the tier's forms.
        /// </summary>
        internal class TreeNodeDetails
        {
            public TreeNodeDetails(string key, clsForm form)
            {
                Key = key;
                Form = form;
            }

            /// <summary>
            /// The key of the form's entry in the tier's FormsCollection. BuildPageTree also puts
            /// it in the node's Name, which the specifications search reads, and
            /// tvwPages_AfterSelect hands it to ShowPage, which uses it both for PageFactory and as
            /// the colEnabler key.
            /// </summary>
            public string Key { get; private set; }

            public clsForm Form { get; private set; }
        }

        /// <summary>
        /// Hosts the loaded page. Its Text holds the page's title, which Commit and Rollback
        /// receive to say which page they act on.
        /// </summary>
        internal GroupBox Frame1;

        /// <summary>
        /// The event source. Commands talk to Engine, which is read from modProjectGlobals and not
        /// from this field. A null field is how RefreshTier, BuildPageTree, UpdateCommandStates and
        /// FormClosing tell that no engine is attached.
        /// </summary>
        private clsTransformer _transformerEvents;
        /// <summary>
        /// Reads and saves data files for the engine. After a successful read, its Password becomes
        /// _filePassword.
        /// </summary>
        private readonly clsFileIO _fileIO = new clsFileIO();
        /// <summary>
        /// Set by ShowPage and ChangeTier for the length of their work. ChangingForms combines it
        /// with _userEventsDisabled.
        /// </summary>
        private bool _changingForms;
        private bool _userEventsDisabled;
        /// <summary>
        /// On while StartProgressDialog's modal dialog is open, so the progress events leave
        /// _processing alone.
        /// </summary>
        private bool _radioJobRunning;
        /// <summary>
        /// The processing window for progress that is not part of a radio job. It is created on the
        /// first ProgressBarStart and closed, disposed and nulled on ProgressBarEnd; null means
        /// none is open, and Ping and End then do nothing.
        /// </summary>
        private frmProcessing _processing;

        /// <summary>
        /// The database version and password the current file is saved with.
        /// </summary>
        private string _fileVersion = string.Empty;
        /// <summary>
        /// Both fields are emptied on New and Open, except that Open keeps the password the file
        /// was read with. FileSave_Click passes them back, so a plain Save repeats the version and
        /// password of the last successful save.
        /// </summary>
        private string _filePassword = string.Empty;

        public frmMain()
        {
            InitializeComponent();
            // _fileIO gets this window as its MainForm before any file command can run.
            _fileIO.MainForm = this;
            FormExtensions.CommonInitialiseForm(this);
            // Command states are recomputed each time the message loop goes idle. FormClosing
            // removes this handler when the close goes ahead, so the static Application event no
            // longer holds or calls the closed window.
            Application.Idle += Application_Idle;
        }

        /// <summary>
        /// Makes a page from its control name (FormFactory.GetInstanceByControlName).
        /// </summary>
        public Func<string, UserControl> PageFactory { get; set; }

        /// <summary>
        /// The engine whose events the window answers.
        /// </summary>
        public clsTransformer TransformerEvents
        {
            get { return _transformerEvents; }
            set
            {
                // The old engine's handlers are removed before the new ones are added, so a
                // replaced engine stops raising events into this window. Assigning the same engine
                // again unwires it and then rewires it, which leaves a single subscription.
                if (_transformerEvents != null)
                {
                    WireEvents(_transformerEvents, false);
                }
                _transformerEvents = value;
                if (_transformerEvents != null)
                {
                    WireEvents(_transformerEvents, true);
                }
                // Even a null value rebuilds the window: the page is unloaded, the tree is
                // emptied, and the title becomes the application name alone.
                RefreshTier();
            }
        }

        /// <summary>
        /// True while a page is being changed or the engine has turned the user's events off, so
        /// fields ignore the focus and value events that come meanwhile.
        /// </summary>
        public bool ChangingForms
        {
            // Either flag is enough. Transformer_UpdateUIField, Transformer_RefreshGrid and
            // Transformer_UpdateNavigator drop their update while this is true.
            get { return _changingForms || _userEventsDisabled; }
        }

        /// <summary>
        /// True while the engine's messages are not shown (each takes its default answer).
        /// </summary>
        public bool SilentMode { get; set; }

        /// <summary>
        /// The page shown in Frame1.
        /// </summary>
        public UserControl LoadedUsrControl { get; private set; }

        /// <summary>
        /// Read from the global on every use, so it always follows whatever engine the global
        /// currently holds.
        /// </summary>
        private static Itransformer Engine
        {
            get { return modProjectGlobals.TransformerInterface; }
        }

        private Ienabler CurrentEnabler
        {
            get
            {
                Ienabler enabler = null;
                modProjectGlobals.colEnabler.TryGetValue(modProjectGlobals.strCurrentEnabler, out enabler);
                // Null whenever no page is loaded, even if the dictionary still has an entry.
                // TryGetValue also gives null for a missing key, as after UnloadPage removes the
                // entry and clears the current key.
                return LoadedUsrControl == null ? null : enabler;
            }
        }

        private Ifield ActiveField
        {
            get
            {
                var page = LoadedUsrControl as Iusrfrm;
                // Null when no page is loaded or the page is not an Iusrfrm. Otherwise it is
                // whatever field the page reports as active, which may itself be null.
                return page == null ? null : page.ActiveFieldControl;
            }
        }

        #region The tier and its pages

        /// <summary>
        /// Shows the engine's tier: the title, its pages and the status bar; the first page opens.
        /// </summary>
        internal void RefreshTier()
        {
            // The page is unloaded before the tree is cleared. LoadedUsrControl is therefore null
            // when the first node is selected below, so tvwPages_BeforeSelect skips LeavePage on a
            // page whose data may be gone.
            UnloadPage();
            // For example, a tier named T with a data file whose path ends in x.dat gives
            // "<application name> - T - x.dat". With no data file, only the tier name is added.
            // With no engine or an empty tier name, the title is the application name alone.
            string title = Branding.GetApplicationName();
            if (_transformerEvents != null && !string.IsNullOrEmpty(Engine.TierName))
            {
                title += " - " + Engine.TierName;
                if (!string.IsNullOrEmpty(Engine.TierDataFile))
                {
                    title += " - " + System.IO.Path.GetFileName(Engine.TierDataFile);
                }
            }
            Text = title;
            BuildPageTree();
            if (_transformerEvents != null && !string.IsNullOrEmpty(Engine.TierName))
            {
                // The version panels are set only while a tier is loaded.
                sbMain.ShowDBVersion();
                sbMain.SetParametersVersionVisible(true);
            }
            sbMain.ClearRange();
            // Nothing is pending right after a rebuild, so Revert and Validate start disabled.
            CalculateRevertAndValidateMenuEnabledStates(false);
            // Selecting the first page node raises BeforeSelect, which returns early because no
            // page is loaded, and then AfterSelect, which shows the page. An empty tree leaves
            // Frame1 empty.
            var first = PageNodes().FirstOrDefault();
            if (first != null)
            {
                tvwPages.SelectedNode = first;
            }
            UpdateCommandStates();
        }

        /// <summary>
        /// The tree of the tier's forms: a node per category, the forms under it in the order the
        /// tier gives them, child forms under the form before them. Each page node's Name is its key.
        /// </summary>
        private void BuildPageTree()
        {
            // BeginUpdate and EndUpdate stop the tree from redrawing for every node added.
            tvwPages.BeginUpdate();
            tvwPages.Nodes.Clear();
            // With no engine the tree stays empty, and only ExpandAll and EndUpdate run.
            FormsCollection forms = _transformerEvents == null ? null : Engine.FormsCollection;
            if (forms != null)
            {
                // Forms whose AccessLevel is above this value are skipped. Outside factory mode,
                // only forms at level 0 or below appear; in factory mode, every form up to
                // FactoryLevel appears.
                int accessLevel = Engine.FactoryMode ? Engine.FactoryLevel : 0;
                // The last non-child page node added. A Child form goes under it, or under its own
                // category when no such node has been added yet.
                TreeNode parent = null;
                foreach (var entry in forms)
                {
                    clsForm form = entry.Value;
                    if (form.AccessLevel > accessLevel)
                    {
                        continue;
                    }
                    // Name carries the key so the node can be found by name. Tag marks a page
                    // node, which is how PageNodes and the select handlers tell pages from
                    // category nodes.
                    var node = new TreeNode(form.MenuItem) { Name = entry.Key, Tag = new TreeNodeDetails(entry.Key, form) };
                    if (form.Child && parent != null)
                    {
                        parent.Nodes.Add(node);
                        continue;
                    }
                    // A null Category becomes the empty string, so all such forms share one
                    // category node.
                    string category = form.Category ?? string.Empty;
                    // Category nodes are looked up by key among the root nodes, and the category
                    // string itself is that key.
                    TreeNode categoryNode = tvwPages.Nodes[category];
                    if (categoryNode == null)
                    {
                        // The display text comes from the resource named FormCategory_ followed by
                        // the category with spaces turned into underscores; for example, "Call
                        // Setup" looks up FormCategory_Call_Setup. A missing or empty resource
                        // shows the category itself.
                        string text = Resources.ResourceManager.GetString("FormCategory_" + category.Replace(" ", "_"));
                        categoryNode = tvwPages.Nodes.Add(category, string.IsNullOrEmpty(text) ? category : text);
                    }
                    categoryNode.Nodes.Add(node);
                    // Only top-level page nodes become the parent for the child forms that follow.
                    parent = node;
                }
            }
            tvwPages.ExpandAll();
            tvwPages.EndUpdate();
        }

        /// <summary>
        /// The page nodes in the order the tree shows them.
        /// </summary>
        private IEnumerable<TreeNode> PageNodes()
        {
            // The walk is depth-first and pre-order, so child pages follow their parent exactly as
            // the tree displays them. Category nodes are walked through but not added.
            var nodes = new List<TreeNode>();
            AddPageNodes(tvwPages.Nodes, nodes);
            return nodes;
        }

        private static void AddPageNodes(TreeNodeCollection from, List<TreeNode> to)
        {
            foreach (TreeNode node in from)
            {
                if (node.Tag is TreeNodeDetails)
                {
                    to.Add(node);
                }
                AddPageNodes(node.Nodes, to);
            }
        }

        private void tvwPages_BeforeSelect(object sender, TreeViewCancelEventArgs e)
        {
            // Category nodes, and any selection while no page is loaded, pass without checks.
            // Otherwise a failed LeavePage cancels the selection and the tree stays on the current
            // page.
            if (!(e.Node.Tag is TreeNodeDetails) || LoadedUsrControl == null)
            {
                return;
            }
            e.Cancel = !LeavePage();
        }

        private void tvwPages_AfterSelect(object sender, TreeViewEventArgs e)
        {
            // Only page nodes load a page, and the node's text becomes Frame1's title. Selecting a
            // category node leaves the current page shown.
            var details = e.Node.Tag as TreeNodeDetails;
            if (details != null)
            {
                ShowPage(details.Key, e.Node.Text);
            }
        }

        /// <summary>
        /// Checks the page before the user leaves it: the engine validates the page, and its
        /// changes are committed. False keeps the user on it.
        /// </summary>
        private bool LeavePage()
        {
            var enabler = CurrentEnabler;
            // With no page there is nothing to check, so callers such as FileNew_Click and
            // OpenFile go on.
            if (enabler == null)
            {
                return true;
            }
            // The focus leaves the page first, as when the user picks a page in the tree: the field
            // that has it gives its value while the page's records are there.
            tvwPages.Focus();
            // ValidateForm is called with true here and with false from PageValidate_Click. When
            // it fails, nothing is committed and the page keeps its pending changes.
            if (!enabler.ValidateForm(true))
            {
                return false;
            }
            // The commit passes the page's title and control, after which nothing is pending, so
            // Revert and Validate are disabled.
            Engine.Commit(Frame1.Text, LoadedUsrControl);
            CalculateRevertAndValidateMenuEnabledStates(false);
            return true;
        }

        /// <summary>
        /// Loads the page of this key into Frame1, its enabler made the current one, and fills its
        /// fields from the engine.
        /// </summary>
        private void ShowPage(string key, string title)
        {
            // The flag stays set for the whole load, so engine events raised while the fields
            // initialise are ignored. The finally block clears it even when permission is refused
            // or a step throws.
            _changingForms = true;
            Cursor = Cursors.WaitCursor;
            try
            {
                // The old page is unloaded even when permission for the new one is refused, which
                // leaves Frame1 empty and untitled; the early return also skips the status-bar and
                // command updates below.
                UnloadPage();
                if (!Engine.PermissionToOpenFormByFormName(key, title))
                {
                    return;
                }
                Frame1.Text = title;
                // PageFactory has to be set before any page is shown, because it is called without
                // a null check and builds the control from the key.
                var page = PageFactory(key);
                page.Dock = DockStyle.Fill;
                Frame1.Controls.Add(page);
                LoadedUsrControl = page;
                // The page must implement Iusrfrm. Its enabler is registered, and the key made
                // current, before InitialiseFields, because CurrentEnabler looks it up through
                // strCurrentEnabler.
                modProjectGlobals.colEnabler[key] = ((Iusrfrm)page).Enabler();
                modProjectGlobals.strCurrentEnabler = key;
                CurrentEnabler.InitialiseFields();
            }
            finally
            {
                Cursor = Cursors.Default;
                _changingForms = false;
            }
            sbMain.ClearRange();
            UpdateCommandStates();
        }

        /// <summary>
        /// Runs a job that may give the engine new data or another tier, or that reads a radio into
        /// data of its own: the page shown meanwhile takes none of the engine's events.
        /// </summary>
        private bool ChangeTier(Func<bool> job)
        {
            // The flag is cleared in finally whether the job returns or throws, and the job's own
            // result is passed back to the caller.
            _changingForms = true;
            try
            {
                return job();
            }
            finally
            {
                _changingForms = false;
            }
        }

        private void UnloadPage()
        {
            // Nothing is loaded, so there is nothing to remove.
            if (LoadedUsrControl == null)
            {
                return;
            }
            // The enabler entry and the current key are cleared first, and LoadedUsrControl is
            // nulled before the control is removed and disposed. Anything that runs while the
            // control goes therefore sees no page.
            modProjectGlobals.colEnabler.Remove(modProjectGlobals.strCurrentEnabler);
            modProjectGlobals.strCurrentEnabler = string.Empty;
            var page = LoadedUsrControl;
            LoadedUsrControl = null;
            Frame1.Controls.Remove(page);
            page.Dispose();
            Frame1.Text = string.Empty;
        }

        private void MoveToPage(int step)
        {
            var pages = PageNodes().ToList();
            // IndexOf gives -1 when the selection is not a page node. From a category, Next then
            // goes to the first page (index 0) and Previous goes nowhere (index -2). Steps past
            // either end are ignored, and a move still passes through BeforeSelect and LeavePage.
            int index = pages.IndexOf(tvwPages.SelectedNode) + step;
            if (index >= 0 && index < pages.Count)
            {
                tvwPages.SelectedNode = pages[index];
            }
        }

        private void PagePrevious_Click(object sender, EventArgs e)
        {
            MoveToPage(-1);
        }

        private void PageNext_Click(object sender, EventArgs e)
        {
            MoveToPage(1);
        }

        /// <summary>
        /// Puts the page's data back as it was at its last commit, and opens the page again on it
        /// (a page's fields are initialised once, when it is made).
        /// </summary>
        private void PageRevert_Click(object sender, EventArgs e)
        {
            // Only an OK answer goes on.
            if (modMsgbox.MsgBoxEx(Resources.Confirmation_AllChangesWillBeLost, MsgBoxStyle.OkCancel | MsgBoxStyle.Question) != MsgBoxResult.Ok)
            {
                return;
            }
            // The focus leaves the page before its data goes back, as when the user picks a page in the tree.
            tvwPages.Focus();
            // Rollback identifies the page by its title, as Commit does.
            Engine.Rollback(Frame1.Text);
            // ShowPage reloads the same key and title. It unloads the current control, removing
            // its enabler entry, then makes a new control whose fields initialise from the
            // rolled-back data.
            ShowPage(modProjectGlobals.strCurrentEnabler, Frame1.Text);
            CalculateRevertAndValidateMenuEnabledStates(false);
        }

        /// <summary>
        /// Validates the page and commits its changes when they pass.
        /// </summary>
        private void PageValidate_Click(object sender, EventArgs e)
        {
            var enabler = CurrentEnabler;
            // The edited field's value is pushed before validation. Unlike LeavePage, the focus
            // stays on the page.
            enabler.ForceSaveToCurrentField();
            if (enabler.ValidateForm(false))
            {
                Engine.Commit(Frame1.Text, LoadedUsrControl);
                CalculateRevertAndValidateMenuEnabledStates(false);
            }
        }

        public void CalculateRevertAndValidateMenuEnabledStates(bool hasChanged)
        {
            // Revert and Validate share one state: they are on only when the caller reports a
            // change and a page is loaded. Transformer_FieldHasChanged passes true; commits,
            // reloads and saves pass false. UpdateCommandStates leaves tbRevert and tbValidate
            // alone so it does not overwrite this state.
            mnuPageRevert.Enabled = hasChanged && LoadedUsrControl != null;
            mnuPageValidate.Enabled = mnuPageRevert.Enabled;
            tbRevert.Enabled = mnuPageRevert.Enabled;
            tbValidate.Enabled = mnuPageRevert.Enabled;
        }

        private void Application_Idle(object sender, EventArgs e)
        {
            UpdateCommandStates();
        }

        /// <summary>
        /// The commands that need a tier, a page or a field with the operation are enabled only
        /// while there is one.
        /// </summary>
        private void UpdateCommandStates()
        {
            // This runs on every idle pass as well as after page loads, so the states follow the
            // focus and the tier as they change.
            bool hasTier = _transformerEvents != null && !string.IsNullOrEmpty(Engine.TierName);
            eEditFlags edit = eEditFlags.eNONE;
            var field = ActiveField;
            if (field != null)
            {
                // The edit operations are a flag set, and each edit command follows its own bit.
                // For example, a field reporting eCUT | eCOPY enables Cut and Copy but leaves
                // Paste and Delete off; with no field, all four stay off.
                edit = field.GetEditOperations();
            }
            Enable(hasTier, mnuFileNew, mnuFileSave, mnuFileSaveAs, mnuFilePrint, mnuFileQuickRefCard, mnuRadioRead, mnuRadioProgram, mnuRecordAdd,
                mnuRecordInsert, mnuRecordRepeat, mnuRecordDelete);
            Enable(field != null, mnuEditUndo, mnuEditSelectAll);
            Enable((edit & eEditFlags.eCUT) != 0, mnuEditCut);
            Enable((edit & eEditFlags.eCOPY) != 0, mnuEditCopy);
            Enable((edit & eEditFlags.ePASTE) != 0, mnuEditPaste);
            Enable((edit & eEditFlags.eDELETE) != 0, mnuEditDelete);
            Enable(LoadedUsrControl != null, mnuPagePrevious, mnuPageNext);
            // Each toolbar button copies the state of the menu item whose text, with '&' removed,
            // equals the button's Text. Buttons with no such item keep their own state.
            foreach (ToolStripItem item in tbMain.Items)
            {
                var button = item as ToolStripButton;
                var menuItem = button == null ? null : FindMenuItem(button.Text);
                if (menuItem != null && button != tbRevert && button != tbValidate)
                {
                    button.Enabled = menuItem.Enabled;
                }
            }
        }

        private static void Enable(bool enabled, params ToolStripMenuItem[] items)
        {
            foreach (var item in items)
            {
                item.Enabled = enabled;
            }
        }

        private ToolStripMenuItem FindMenuItem(string text)
        {
            // Searches only the drop-down items of each top-level menu, and the first match wins.
            // For example, a menu item "&Save" matches a button whose Text is "Save".
            return mnuMain.Items.OfType<ToolStripMenuItem>().SelectMany(m => m.DropDownItems.OfType<ToolStripMenuItem>())
                .FirstOrDefault(m => m.Text.Replace("&", string.Empty) == text);
        }

        #endregion

        #region File

        private void FileNew_Click(object sender, EventArgs e)
        {
            if (!LeavePage())
            {
                return;
            }
            // The engine is asked for its current tier name again. The saved version and password
            // are cleared and the window rebuilt only when the engine reports success.
            if (ChangeTier(() => Engine.RequestTierChange(Engine.TierName, true, true)))
            {
                _fileVersion = string.Empty;
                _filePassword = string.Empty;
                RefreshTier();
            }
        }

        private void FileOpen_Click(object sender, EventArgs e)
        {
            OpenFile(string.Empty);
        }

        /// <summary>
        /// Reads a data file (fileName, or the one the user picks): its tier becomes the engine's.
        /// </summary>
        internal void OpenFile(string fileName)
        {
            if (!LeavePage())
            {
                return;
            }
            // With unsaved tier changes, only a Yes goes on; any other answer keeps the current
            // data.
            if (Engine.TierHasChanges &&
                modMsgbox.MsgBoxEx(Resources.Validation_LoadingFileWillOverwriteChangesWantToLoadQuery, MsgBoxStyle.YesNo | MsgBoxStyle.Question) != MsgBoxResult.Yes)
            {
                return;
            }
            bool read;
            Cursor = Cursors.WaitCursor;
            try
            {
                // The read runs inside ChangeTier so engine events during it do not reach the old
                // page. The wait cursor is restored even if the read throws.
                read = ChangeTier(() => _fileIO.RequestReadFile(Engine, this, false, fileName));
            }
            finally
            {
                Cursor = Cursors.Default;
            }
            // TierDataFile is read after the attempt. On success it names the file just read,
            // which goes to the recent list and the last-action text.
            string file = Engine.TierDataFile;
            if (read)
            {
                // The version is cleared, so a later plain Save passes an empty version to
                // RequestSaveFile; the password the file was read with is kept.
                _fileVersion = string.Empty;
                _filePassword = _fileIO.Password;
                RecentUsedFilePath.AddFilePath(file);
                RefreshTier();
                SetLastAction(Resources.Info_LastActionOpenedFile + file);
            }
        }

        private void FileSave_Click(object sender, EventArgs e)
        {
            // A tier that has never been saved has no data file, so Save becomes Save As.
            if (string.IsNullOrEmpty(Engine.TierDataFile))
            {
                FileSaveAs_Click(sender, e);
                return;
            }
            SaveFile(Engine.TierDataFile, _fileVersion, _filePassword);
        }

        /// <summary>
        /// Saves to a file the user picks, at the database version he chooses, with the password
        /// he gives (none when left empty).
        /// </summary>
        private void FileSaveAs_Click(object sender, EventArgs e)
        {
            string version;
            // The versions are offered in the reverse of the engine's order. Cancelling the dialog
            // ends the command before any password is asked.
            using (var versions = new frmSelectDBVersion(Engine.TierVersions.Reverse()))
            {
                if (versions.ShowDialog(this) != DialogResult.OK)
                {
                    return;
                }
                version = versions.Version;
            }
            var password = new InputRequiredEventArgs(Resources.EnterPasswordForFile, true);
            InputForm.GetInput(password);
            // A cancel at either password prompt ends without saving.
            if (password.Cancel)
            {
                return;
            }
            // An empty password needs no confirmation. A non-empty one must be typed the same way
            // twice; otherwise a message is shown and nothing is saved.
            if (!string.IsNullOrEmpty(password.Response))
            {
                var confirmation = new InputRequiredEventArgs(Resources.ConfirmPasswordForFile, true);
                InputForm.GetInput(confirmation);
                if (confirmation.Cancel)
                {
                    return;
                }
                if (confirmation.Response != password.Response)
                {
                    modMsgbox.MsgBoxEx(Resources.IncorrectPassword, MsgBoxStyle.Exclamation);
                    return;
                }
            }
            // A null response is saved as an empty password.
            SaveFile(string.Empty, version, password.Response ?? string.Empty);
        }

        private void SaveFile(string fileName, string version, string password)
        {
            // Every save first validates and commits the shown page. If that fails, nothing is
            // saved.
            if (!LeavePage())
            {
                return;
            }
            // Only a successful save records the version and password for later plain saves and
            // updates the title, recent list and status bar. Revert and Validate are disabled
            // either way.
            if (_fileIO.RequestSaveFile(Engine, this, fileName, version, password))
            {
                _fileVersion = version;
                _filePassword = password;
                RecentUsedFilePath.AddFilePath(Engine.TierDataFile);
                Text = Branding.GetApplicationName() + " - " + Engine.TierName + " - " + System.IO.Path.GetFileName(Engine.TierDataFile);
                sbMain.ShowDBVersion();
                SetLastAction(Resources.Info_LastActionSavedToFile + Engine.TierDataFile);
            }
            CalculateRevertAndValidateMenuEnabledStates(false);
        }

        private void FilePrint_Click(object sender, EventArgs e)
        {
            if (!LeavePage())
            {
                return;
            }
            // The selected node's text, whether a page or a category, is passed with the whole
            // tree; it is empty when nothing is selected.
            string selected = tvwPages.SelectedNode == null ? string.Empty : tvwPages.SelectedNode.Text;
            using (var print = new frmPrint(Engine.TierName, selected, tvwPages.Nodes))
            {
                print.ShowDialog(this);
            }
        }

        /// <summary>
        /// The quick reference card of the data's device (a TP tier's is a portable, a TM tier's a
        /// mobile with its standard control head), saved as a PDF where the user picks.
        /// </summary>
        private void FileQuickRefCard_Click(object sender, EventArgs e)
        {
            if (!LeavePage())
            {
                return;
            }
            using (var save = new SaveFileDialog { Title = Resources.SaveQuickReferenceCardAs, Filter = Resources.QuickReferenceCardSaveFilter })
            {
                // Nothing is made if the dialog is cancelled, and the message appears only when
                // the engine reports failure. The device is chosen from the tier name's prefix,
                // compared ordinally and so case-sensitively.
                if (save.ShowDialog(this) == DialogResult.OK && !Engine.GenerateQuickRefCard(save.FileName,
                    (int)(Engine.TierName.StartsWith("TP", StringComparison.Ordinal) ? DeviceId.Portable : DeviceId.StandardHead)))
                {
                    modMsgbox.MsgBoxEx(Resources.UnableToCreateQuickReferenceCard, MsgBoxStyle.Exclamation);
                }
            }
        }

        /// <summary>
        /// The recent files, newest first.
        /// </summary>
        private void File_DropDownOpening(object sender, EventArgs e)
        {
            // The submenu is rebuilt each time the File menu opens, so it always reflects the
            // current list.
            mnuFileRecent.DropDownItems.Clear();
            var files = RecentUsedFilePath.GetMostRecentUsedFilePaths();
            if (files != null)
            {
                foreach (string file in files)
                {
                    string path = file;
                    // Each item opens its own path through OpenFile, which runs the same
                    // leave-page and unsaved-changes checks as File Open.
                    mnuFileRecent.DropDownItems.Add(path, null, (s, args) => OpenFile(path));
                }
            }
            // With no recent files, the empty submenu is disabled.
            mnuFileRecent.Enabled = mnuFileRecent.DropDownItems.Count > 0;
        }

        private void FileExit_Click(object sender, EventArgs e)
        {
            // Close raises FormClosing, which may cancel it.
            Close();
        }

        /// <summary>
        /// Mono's close validates every control of the window (here, before the closing events);
        /// the window validates only the active one, as a close does on the framework: the focus
        /// leaves it for the page tree, and stays where its check fails.
        /// </summary>
        public override bool ValidateChildren()
        {
            tvwPages.Focus();
            // Focused is false when the field's validation kept the focus, which reports the
            // failure to the close.
            return tvwPages.Focused;
        }

        private void frmMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            // The question is asked only when an engine is attached, the tier has unsaved changes
            // and messages are shown. In silent mode the window closes without asking.
            if (_transformerEvents != null && Engine.TierHasChanges && !SilentMode &&
                modMsgbox.MsgBoxEx(Resources.Confirmation_FileUnsavedExitApplication, MsgBoxStyle.YesNo | MsgBoxStyle.Question) != MsgBoxResult.Yes)
            {
                e.Cancel = true;
                return;
            }
            // The idle handler is removed only once the close goes ahead.
            Application.Idle -= Application_Idle;
        }

        private void SetLastAction(string text)
        {
            // The third status-bar item, at index 2, holds the last-action text.
            sbMain.Items[2].Text = text;
        }

        #endregion

        #region Edit and records

        private void EditUndo_Click(object sender, EventArgs e)
        {
            ((ctlFormEnabler)CurrentEnabler).RevertCurrentField();
        }

        private void EditCut_Click(object sender, EventArgs e)
        {
            // ActiveField is used without a null check. UpdateCommandStates enables these commands
            // only through an active field's flags or presence.
            ActiveField.Cut();
        }

        private void EditCopy_Click(object sender, EventArgs e)
        {
            ActiveField.Copy();
        }

        private void EditPaste_Click(object sender, EventArgs e)
        {
            ActiveField.Paste();
        }

        private void EditDelete_Click(object sender, EventArgs e)
        {
            ActiveField.Delete();
        }

        private void EditSelectAll_Click(object sender, EventArgs e)
        {
            ActiveField.SelectAll();
        }

        /// <summary>
        /// The grid the record commands act on: the one with the focus, else the page's first.
        /// </summary>
        private fldGridField RecordGrid()
        {
            var grid = ActiveField as fldGridField;
            if (grid == null && LoadedUsrControl != null)
            {
                // AllControls walks depth-first, so the first visible grid in control order is
                // taken and hidden grids are skipped. The result is null when the page has none,
                // and the record commands then do nothing.
                grid = AllControls(LoadedUsrControl).OfType<fldGridField>().FirstOrDefault(g => g.Visible);
            }
            return grid;
        }

        private static IEnumerable<Control> AllControls(Control parent)
        {
            // Lazily yields each control before that control's own children.
            foreach (Control control in parent.Controls)
            {
                yield return control;
                foreach (var child in AllControls(control))
                {
                    yield return child;
                }
            }
        }

        private void RecordAdd_Click(object sender, EventArgs e)
        {
            var grid = RecordGrid();
            if (grid != null)
            {
                grid.Add();
            }
        }

        private void RecordInsert_Click(object sender, EventArgs e)
        {
            var grid = RecordGrid();
            if (grid != null)
            {
                grid.Insert();
            }
        }

        private void RecordRepeat_Click(object sender, EventArgs e)
        {
            var grid = RecordGrid();
            if (grid != null)
            {
                grid.Repeat();
            }
        }

        private void RecordDelete_Click(object sender, EventArgs e)
        {
            var grid = RecordGrid();
            if (grid != null)
            {
                grid.Delete(sender, true);
            }
        }

        #endregion

        #region Radio

        private void RadioInterrogate_Click(object sender, EventArgs e)
        {
            if (!LeavePage())
            {
                return;
            }
            // Interrogating may switch the engine to another tier. The window is rebuilt only when
            // the tier name has changed; otherwise the current page stays.
            string tier = Engine.TierName;
            ChangeTier(() => { StartProgressDialog(eInterrogationType.eInterrogateRadio); return true; });
            if (Engine.TierName != tier)
            {
                RefreshTier();
            }
        }

        private void RadioRead_Click(object sender, EventArgs e)
        {
            if (!LeavePage())
            {
                return;
            }
            // A read always rebuilds the window, reloading the first page from the data now held.
            ChangeTier(() => { StartProgressDialog(eInterrogationType.eReadRadio); return true; });
            RefreshTier();
        }

        private void RadioProgram_Click(object sender, EventArgs e)
        {
            // The menu takes no focus: the field being edited gives its value first.
            if (CurrentEnabler != null)
            {
                CurrentEnabler.ForceSaveToCurrentField();
            }
            if (!LeavePage())
            {
                return;
            }
            // Programming leaves the tier in place, so no rebuild follows.
            ChangeTier(() => { StartProgressDialog(eInterrogationType.eProgramRadio); return true; });
        }

        /// <summary>
        /// Runs a radio job in the progress dialog, which shows the engine's progress until it ends.
        /// </summary>
        public void StartProgressDialog(eInterrogationType interrogationType)
        {
            bool displayProtection;
            // A missing or unparsable setting leaves displayProtection false.
            bool.TryParse(Engine.GetSetting("DisplayReadWriteProtection"), out displayProtection);
            // The flag stays on for the whole modal dialog, and finally clears it even if the
            // dialog throws.
            _radioJobRunning = true;
            try
            {
                using (var progress = new frmProgressInfo())
                {
                    progress.Transformer = _transformerEvents;
                    progress.InterrogationType = interrogationType;
                    progress.DisplayReadWriteProtection = displayProtection;
                    progress.ShowDialog(this);
                }
            }
            finally
            {
                _radioJobRunning = false;
            }
            // The last action names the CommPort setting; for example, reading with that setting
            // at COM1 formats Info_LastActionReadRadio with COM1. An interrogation records no last
            // action.
            string port = Engine.GetSetting("CommPort");
            if (interrogationType == eInterrogationType.eReadRadio)
            {
                SetLastAction(string.Format(Resources.Info_LastActionReadRadio, port));
            }
            else if (interrogationType == eInterrogationType.eProgramRadio)
            {
                SetLastAction(string.Format(Resources.Info_LastActionProgrammedRadio, port));
            }
        }

        #endregion

        #region Tools and help

        private void ToolsPreferences_Click(object sender, EventArgs e)
        {
            using (var preferences = new frmPreferences())
            {
                preferences.ShowDialog(this);
            }
        }

        private void ToolsSoftwareFeatures_Click(object sender, EventArgs e)
        {
            using (var features = new frmSFE(Engine))
            {
                features.ShowDialog(this);
            }
        }

        private void ToolsTrunkingKeys_Click(object sender, EventArgs e)
        {
            using (var keys = new frmTrunkingKeys())
            {
                keys.ShowDialog(this);
            }
        }

        /// <summary>
        /// The database window on the tier's data; the pages show what it kept or rolled back.
        /// </summary>
        private void ToolsDatabase_Click(object sender, EventArgs e)
        {
            if (LeavePage())
            {
                // RefreshTier runs after the database window closes, so the tree and the first
                // page reload from whatever data it left.
                Engine.ShowDatabaseForm(this);
                RefreshTier();
            }
        }

        /// <summary>
        /// Picks the fleet's workbook, then configures the fleet's columns.
        /// </summary>
        private void ToolsFleet_Click(object sender, EventArgs e)
        {
            using (var workbook = new frmSelectWorkbook(Engine))
            {
                // Cancelling the workbook choice skips the fleet configuration.
                if (workbook.ShowDialog(this) != DialogResult.OK)
                {
                    return;
                }
            }
            using (var fleet = new ConfigureFleet())
            {
                fleet.Initialise(Engine);
                fleet.ShowDialog(this);
            }
        }

        private void HelpContents_Click(object sender, EventArgs e)
        {
            var enabler = CurrentEnabler;
            // With no page the topic is empty. The help file is chosen by the tier name.
            string topic = enabler == null ? string.Empty : enabler.HelpContextID();
            Help.ShowHelp(this, modCommonHelp.HelpFilePath(Engine.TierName), HelpNavigator.TopicId, topic);
        }

        #endregion

        #region The engine's events

        private void WireEvents(clsTransformer transformer, bool wire)
        {
            // Both branches list the same handlers. The TransformerEvents setter calls this with
            // false on the old engine before calling it with true on the new one, so a handler
            // missing from the false branch would keep an old engine calling this window.
            if (wire)
            {
                // GeneralDialog and NotifyUser share one handler.
                transformer.GeneralDialog += Transformer_Notification;
                transformer.NotifyUser += Transformer_Notification;
                transformer.RequestInput += Transformer_RequestInput;
                transformer.TodoList += Transformer_TodoList;
                transformer.ChangeToTier += Transformer_ChangeToTier;
                transformer.GetSelectedDevices += Transformer_GetSelectedDevices;
                transformer.ValidationLog += Transformer_ValidationLog;
                transformer.ProgressBarStart += Transformer_ProgressBarStart;
                transformer.ProgressPing += Transformer_ProgressPing;
                transformer.ProgressBarEnd += Transformer_ProgressBarEnd;
                transformer.FieldDetails += Transformer_FieldDetails;
                transformer.UpdateUIField += Transformer_UpdateUIField;
                transformer.RefreshGrid += Transformer_RefreshGrid;
                transformer.UpdateNavigator += Transformer_UpdateNavigator;
                transformer.UserEventsDisabled += Transformer_UserEventsDisabled;
                transformer.ChangeToSpecificationsForm += Transformer_ChangeToSpecificationsForm;
                transformer.FieldHasChanged += Transformer_FieldHasChanged;
                transformer.MouseHourglass += Transformer_MouseHourglass;
                transformer.MouseDefault += Transformer_MouseDefault;
            }
            else
            {
                transformer.GeneralDialog -= Transformer_Notification;
                transformer.NotifyUser -= Transformer_Notification;
                transformer.RequestInput -= Transformer_RequestInput;
                transformer.TodoList -= Transformer_TodoList;
                transformer.ChangeToTier -= Transformer_ChangeToTier;
                transformer.GetSelectedDevices -= Transformer_GetSelectedDevices;
                transformer.ValidationLog -= Transformer_ValidationLog;
                transformer.ProgressBarStart -= Transformer_ProgressBarStart;
                transformer.ProgressPing -= Transformer_ProgressPing;
                transformer.ProgressBarEnd -= Transformer_ProgressBarEnd;
                transformer.FieldDetails -= Transformer_FieldDetails;
                transformer.UpdateUIField -= Transformer_UpdateUIField;
                transformer.RefreshGrid -= Transformer_RefreshGrid;
                transformer.UpdateNavigator -= Transformer_UpdateNavigator;
                transformer.UserEventsDisabled -= Transformer_UserEventsDisabled;
                transformer.ChangeToSpecificationsForm -= Transformer_ChangeToSpecificationsForm;
                transformer.FieldHasChanged -= Transformer_FieldHasChanged;
                transformer.MouseHourglass -= Transformer_MouseHourglass;
                transformer.MouseDefault -= Transformer_MouseDefault;
            }
        }

        /// <summary>
        /// A message or question of the engine: shown unless in silent mode, where it takes the
        /// default answer the engine gave it.
        /// </summary>
        private void Transformer_Notification(object sender, UserNotificationEventArgs e)
        {
            if (!SilentMode)
            {
                // The message box runs on the UI thread, and its result becomes the answer. In
                // silent mode e.Answer is left as the engine set it.
                e.Answer = this.InvokeIfRequired(() => modMsgbox.MsgBoxEx(e.Prompt, e.Style));
            }
        }

        private void Transformer_RequestInput(object sender, InputRequiredEventArgs e)
        {
            // Input is asked for even in silent mode. The input form writes the response and the
            // cancel flag into e.
            this.InvokeIfRequired(() => InputForm.GetInput(e));
        }

        private void Transformer_TodoList(object sender, TodoEventArgs e)
        {
            // In silent mode the list is not shown, and the engine goes on without it.
            if (SilentMode)
            {
                return;
            }
            this.InvokeIfRequired(() =>
            {
                using (var todo = new ConfirmationTodoList(false))
                {
                    todo.Message = e.Message;
                    todo.AddItems(e.TodoList);
                    todo.ShowDialog(this);
                }
            });
        }

        /// <summary>
        /// The engine moves to another tier (of a file read or a radio interrogated); the user
        /// has been asked about unsaved changes already.
        /// </summary>
        private void Transformer_ChangeToTier(object sender, ChangeTierEventArgs e)
        {
            // Every request is accepted here without a prompt.
            e.Result = true;
        }

        /// <summary>
        /// Asks which devices of a radio of several to use.
        /// </summary>
        private void Transformer_GetSelectedDevices(object sender, GetSelectedDevicesEventArgs e)
        {
            if (SilentMode)
            {
                // In silent mode, e is left exactly as the engine filled it.
                return;
            }
            this.InvokeIfRequired(() =>
            {
                // Each label is paired with its checkbox state and position, and Index lets the
                // result go back to the same slot.
                var devices = e.Labels.Select((label, index) => new DeviceSelection(label, e.CheckboxStates[index], index)).ToList();
                using (var dialog = new Form { Text = Branding.GetApplicationName(), StartPosition = FormStartPosition.CenterParent })
                {
                    var list = new CheckedListBox { Dock = DockStyle.Fill, DisplayMember = "Label", CheckOnClick = true };
                    foreach (var device in devices)
                    {
                        // Only eEnable shows as checked; any other state shows unchecked.
                        list.Items.Add(device, device.Checked == selectDeviceCheckboxStates.eEnable);
                    }
                    var ok = new Button { Text = Resources.OK, DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };
                    dialog.Controls.Add(list);
                    dialog.Controls.Add(ok);
                    dialog.AcceptButton = ok;
                    // Closing the dialog other than by OK marks it cancelled, yet the states are
                    // still written back.
                    e.Cancelled = dialog.ShowDialog(this) != DialogResult.OK;
                    foreach (var device in devices)
                    {
                        // Items were added in label order, so the list index equals device.Index.
                        // Every state is rewritten as either eEnable or eDisable, so any other
                        // incoming state comes back as eDisable unless the user checked it.
                        e.CheckboxStates[device.Index] = list.GetItemChecked(device.Index) ? selectDeviceCheckboxStates.eEnable : selectDeviceCheckboxStates.eDisable;
                    }
                }
            });
        }

        /// <summary>
        /// The validation's findings before programming: errors stop it; with warnings the user
        /// chooses.
        /// </summary>
        private void Transformer_ValidationLog(object sender, ValidationLogEventArgs e)
        {
            if (SilentMode)
            {
                // In silent mode, errors cancel and warnings alone let the engine go on.
                e.Cancel = e.HasErrors;
                return;
            }
            this.InvokeIfRequired(() =>
            {
                using (var log = new frmValidationLog())
                {
                    log.LogMessage = e.Messages;
                    log.FatalError = e.HasErrors;
                    log.ShowDialog(this);
                    // Errors always cancel. With warnings only, the user's choice in the log
                    // decides.
                    e.Cancel = e.HasErrors || log.CancelProgramming;
                }
            });
        }

        /// <summary>
        /// Progress of a job that is not a radio job (whose dialog shows its own): the processing
        /// window.
        /// </summary>
        private void Transformer_ProgressBarStart(object sender, ProgressEventArgs e)
        {
            if (_radioJobRunning)
            {
                return;
            }
            this.InvokeIfRequired(() =>
            {
                // A second Start while the window is open reuses it and resets the bar.
                if (_processing == null)
                {
                    _processing = new frmProcessing();
                    _processing.Show(this);
                }
                // The maximum is at least 1; a job announcing 0 steps gets a bar with a maximum of
                // 1.
                _processing.ProgressBar1.Maximum = Math.Max(e.Maximum, 1);
                _processing.SetProgressNoAnimation(0);
                _processing.lblDescription.Text = e.Message;
                _processing.Refresh();
            });
        }

        private void Transformer_ProgressPing(object sender, ProgressEventArgs e)
        {
            if (_radioJobRunning || _processing == null)
            {
                return;
            }
            this.InvokeIfRequired(() =>
            {
                // The value is clamped to the maximum. With Maximum 10, Value 8 and Increment 5,
                // the bar shows 10.
                _processing.SetProgressNoAnimation(Math.Min(_processing.ProgressBar1.Value + e.Increment, _processing.ProgressBar1.Maximum));
                if (!string.IsNullOrEmpty(e.Message))
                {
                    // An empty message keeps the previous description.
                    _processing.lblDescription.Text = e.Message;
                }
                _processing.Refresh();
            });
        }

        private void Transformer_ProgressBarEnd(object sender, EventArgs<bool> e)
        {
            if (_radioJobRunning || _processing == null)
            {
                return;
            }
            this.InvokeIfRequired(() =>
            {
                // The window is closed, disposed and nulled, so the next Start creates a new one.
                _processing.Close();
                _processing.Dispose();
                _processing = null;
            });
        }

        private void Transformer_FieldDetails(object sender, FieldDetailsEventArgs e)
        {
            // The status bar shows the details of the field the engine reports.
            this.InvokeIfRequired(() => sbMain.ShowFieldDetails(e));
        }

        /// <summary>
        /// A value the engine changed: the page shown takes it.
        /// </summary>
        private void Transformer_UpdateUIField(object sender, UIFieldEventArgs e)
        {
            this.InvokeIfRequired(() =>
            {
                // Only a page whose enabler is a ctlFormEnabler takes engine updates, and none
                // while ChangingForms is true. The check runs on the UI thread, inside the invoke.
                var enabler = CurrentEnabler as ctlFormEnabler;
                if (enabler != null && !ChangingForms)
                {
                    // Refresh wraps the update so the fields treat it as initialisation.
                    Refresh(() => enabler.UpdateUIFieldByUIID(e.Uiid, e.RecordNumber, e.Value));
                }
            });
        }

        private void Transformer_RefreshGrid(object sender, UIFieldEventArgs e)
        {
            this.InvokeIfRequired(() =>
            {
                var enabler = CurrentEnabler as ctlFormEnabler;
                if (enabler != null && !ChangingForms)
                {
                    // The grid is reloaded under the same flags and wrapping as a single field
                    // update.
                    Refresh(() => enabler.RefreshGridByUIID(e.Uiid));
                }
            });
        }

        private void Transformer_UpdateNavigator(object sender, UIFieldEventArgs e)
        {
            this.InvokeIfRequired(() =>
            {
                var enabler = CurrentEnabler as ctlFormEnabler;
                if (enabler != null && !ChangingForms)
                {
                    // The navigator of the grid with this id is updated under the same rules.
                    Refresh(() => enabler.UpdateNavigatorByGridId(e.GridId));
                }
            });
        }

        /// <summary>
        /// A refresh of the page's fields from the engine's values, which the fields do not send
        /// back to it.
        /// </summary>
        private static void Refresh(Action refresh)
        {
            // The previous value is saved and restored rather than reset to false. A refresh that
            // happens during initialisation therefore leaves the flag still true afterwards.
            bool initialising = modProjectGlobals.blnInitialisingFields;
            modProjectGlobals.blnInitialisingFields = true;
            try
            {
                refresh();
            }
            finally
            {
                modProjectGlobals.blnInitialisingFields = initialising;
            }
        }

        private void Transformer_UserEventsDisabled(object sender, EventArgs<bool> e)
        {
            // This handler is not marshalled to the UI thread; it only stores the flag that
            // ChangingForms reads.
            _userEventsDisabled = e.Data;
        }

        private void Transformer_ChangeToSpecificationsForm(object sender, EventArgs e)
        {
            this.InvokeIfRequired(() =>
            {
                // Looks for the first page whose key starts with usrctlSpecifications, compared
                // ordinally, and does nothing when there is none. Selecting it goes through
                // BeforeSelect, so a page that fails validation keeps the selection.
                var specifications = PageNodes().FirstOrDefault(n => n.Name.StartsWith("usrctlSpecifications", StringComparison.Ordinal));
                if (specifications != null)
                {
                    tvwPages.SelectedNode = specifications;
                }
            });
        }

        private void Transformer_FieldHasChanged(object sender, EventArgs e)
        {
            // A change reported by the engine enables Revert and Validate while a page is loaded.
            this.InvokeIfRequired(() => CalculateRevertAndValidateMenuEnabledStates(true));
        }

        private void Transformer_MouseHourglass(object sender, EventArgs e)
        {
            // The wait cursor stays until the engine raises MouseDefault.
            this.InvokeIfRequired(() => Cursor = Cursors.WaitCursor);
        }

        private void Transformer_MouseDefault(object sender, EventArgs e)
        {
            this.InvokeIfRequired(() => Cursor = Cursors.Default);
        }

        #endregion
    }
}
