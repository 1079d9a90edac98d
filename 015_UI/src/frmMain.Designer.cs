using System.Drawing;
using System.Windows.Forms;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;
using Images = UI.Properties.Resources;

namespace UI
{
    public partial class frmMain
    {
        private MenuStrip mnuMain;
        private ToolStripMenuItem mnuFile;
        private ToolStripMenuItem mnuFileNew;
        private ToolStripMenuItem mnuFileOpen;
        private ToolStripMenuItem mnuFileSave;
        private ToolStripMenuItem mnuFileSaveAs;
        private ToolStripMenuItem mnuFilePrint;
        private ToolStripMenuItem mnuFileQuickRefCard;
        private ToolStripMenuItem mnuFileRecent;
        private ToolStripMenuItem mnuFileExit;
        private ToolStripMenuItem mnuEdit;
        private ToolStripMenuItem mnuEditUndo;
        private ToolStripMenuItem mnuEditCut;
        private ToolStripMenuItem mnuEditCopy;
        private ToolStripMenuItem mnuEditPaste;
        private ToolStripMenuItem mnuEditDelete;
        private ToolStripMenuItem mnuEditSelectAll;
        private ToolStripMenuItem mnuRecords;
        private ToolStripMenuItem mnuRecordAdd;
        private ToolStripMenuItem mnuRecordInsert;
        private ToolStripMenuItem mnuRecordRepeat;
        private ToolStripMenuItem mnuRecordDelete;
        private ToolStripMenuItem mnuRadio;
        private ToolStripMenuItem mnuRadioInterrogate;
        private ToolStripMenuItem mnuRadioRead;
        private ToolStripMenuItem mnuRadioProgram;
        private ToolStripMenuItem mnuPage;
        private ToolStripMenuItem mnuPageRevert;
        private ToolStripMenuItem mnuPageValidate;
        private ToolStripMenuItem mnuPagePrevious;
        private ToolStripMenuItem mnuPageNext;
        private ToolStripMenuItem mnuTools;
        private ToolStripMenuItem mnuToolsPreferences;
        private ToolStripMenuItem mnuToolsSoftwareFeatures;
        private ToolStripMenuItem mnuToolsTrunkingKeys;
        private ToolStripMenuItem mnuToolsDatabase;
        private ToolStripMenuItem mnuToolsFleet;
        private ToolStripMenuItem mnuHelp;
        private ToolStripMenuItem mnuHelpContents;
        private ToolStrip tbMain;
        private ToolStripButton tbNew;
        private ToolStripButton tbOpen;
        private ToolStripButton tbSave;
        private ToolStripButton tbPrint;
        private ToolStripButton tbCut;
        private ToolStripButton tbCopy;
        private ToolStripButton tbPaste;
        private ToolStripButton tbDelete;
        private ToolStripButton tbUndo;
        private ToolStripButton tbAdd;
        private ToolStripButton tbRepeat;
        private ToolStripButton tbInterrogate;
        private ToolStripButton tbRead;
        private ToolStripButton tbProgram;
        private ToolStripButton tbRevert;
        private ToolStripButton tbValidate;
        private ToolStripButton tbPrevious;
        private ToolStripButton tbNext;
        private ToolStripButton tbHelp;
        private SplitContainer splitMain;
        internal TreeView tvwPages;
        internal StatusStrip sbMain;

        /// <summary>
        /// The window's layout: menus, tool bar, the page tree beside the page frame, the status
        /// bar (database version, parameters version, last action, then the field's minimum,
        /// maximum, step and unit).
        /// </summary>
        private void InitializeComponent()
        {
            mnuMain = new MenuStrip();
            tbMain = new ToolStrip();
            splitMain = new SplitContainer();
            tvwPages = new TreeView();
            Frame1 = new GroupBox();
            sbMain = new StatusStrip();
            splitMain.BeginInit();
            splitMain.Panel1.SuspendLayout();
            splitMain.Panel2.SuspendLayout();
            splitMain.SuspendLayout();
            SuspendLayout();

            mnuFileNew = MenuItem(Resources.MainWindow_New, Images.NewFile, FileNew_Click, Keys.Control | Keys.N);
            mnuFileOpen = MenuItem(Resources.MainWindow_Open, Images.Open, FileOpen_Click, Keys.Control | Keys.O);
            mnuFileSave = MenuItem(Resources.Save, Images.Save, FileSave_Click, Keys.Control | Keys.S);
            mnuFileSaveAs = MenuItem(Resources.SaveAs, null, FileSaveAs_Click, Keys.None);
            mnuFilePrint = MenuItem(Resources.Print, Images.Print, FilePrint_Click, Keys.Control | Keys.P);
            mnuFileQuickRefCard = MenuItem(Resources.SaveQuickReferenceCardAs, null, FileQuickRefCard_Click, Keys.None);
            mnuFileRecent = MenuItem(Resources.MainWindow_RecentFiles, null, null, Keys.None);
            mnuFileExit = MenuItem(Resources.MainWindow_Exit, Images.ExitApp, FileExit_Click, Keys.None);
            mnuFile = new ToolStripMenuItem(Resources.MainWindow_File, null, mnuFileNew, mnuFileOpen, mnuFileSave, mnuFileSaveAs,
                new ToolStripSeparator(), mnuFilePrint, mnuFileQuickRefCard, new ToolStripSeparator(), mnuFileRecent, new ToolStripSeparator(), mnuFileExit);
            mnuFile.DropDownOpening += File_DropDownOpening;

            mnuEditUndo = MenuItem(Resources.ControlContextMenu_Undo, Images.Undo, EditUndo_Click, Keys.None);
            mnuEditCut = MenuItem(Resources.Cut, Images.Cut, EditCut_Click, Keys.None);
            mnuEditCopy = MenuItem(Resources.Copy, Images.Copy, EditCopy_Click, Keys.None);
            mnuEditPaste = MenuItem(Resources.Paste, Images.Paste, EditPaste_Click, Keys.None);
            mnuEditDelete = MenuItem(Resources.Delete, Images.Delete, EditDelete_Click, Keys.None);
            mnuEditSelectAll = MenuItem(Resources.SelectAll, Images.SelectAll, EditSelectAll_Click, Keys.None);
            mnuEdit = new ToolStripMenuItem(Resources.Edit, null, mnuEditUndo, new ToolStripSeparator(), mnuEditCut, mnuEditCopy,
                mnuEditPaste, mnuEditDelete, new ToolStripSeparator(), mnuEditSelectAll);

            mnuRecordAdd = MenuItem(Resources.MainWindow_Add, Images.Add, RecordAdd_Click, Keys.None);
            mnuRecordInsert = MenuItem(Resources.Navigation_Insert, null, RecordInsert_Click, Keys.None);
            mnuRecordRepeat = MenuItem(Resources.Navigation_Repeat, Images.Repeat, RecordRepeat_Click, Keys.None);
            mnuRecordDelete = MenuItem(Resources.Navigation_Delete, null, RecordDelete_Click, Keys.None);
            mnuRecords = new ToolStripMenuItem(Resources.MainWindow_Records, null, mnuRecordAdd, mnuRecordInsert, mnuRecordRepeat, mnuRecordDelete);

            mnuRadioInterrogate = MenuItem(Resources.MainWindow_InterrogateRadio, Images.interrogate, RadioInterrogate_Click, Keys.F5);
            mnuRadioRead = MenuItem(Resources.MainWindow_ReadRadio, Images.read, RadioRead_Click, Keys.F6);
            mnuRadioProgram = MenuItem(Resources.ProgramRadio, Images.program, RadioProgram_Click, Keys.F7);
            mnuRadio = new ToolStripMenuItem(Resources.MainWindow_Radio, null, mnuRadioInterrogate, mnuRadioRead, mnuRadioProgram);

            mnuPageRevert = MenuItem(Resources.Revert, Images.Revert, PageRevert_Click, Keys.None);
            mnuPageValidate = MenuItem(Resources.MainWindow_Validate, Images.Validate, PageValidate_Click, Keys.None);
            mnuPagePrevious = MenuItem(Resources.MainWindow_PreviousPage, Images.PreviousArrow, PagePrevious_Click, Keys.Control | Keys.PageUp);
            mnuPageNext = MenuItem(Resources.MainWindow_NextPage, Images.NextArrow, PageNext_Click, Keys.Control | Keys.PageDown);
            mnuPage = new ToolStripMenuItem(Resources.MainWindow_Page, null, mnuPageRevert, mnuPageValidate, new ToolStripSeparator(),
                mnuPagePrevious, mnuPageNext);

            mnuToolsPreferences = MenuItem(Resources.MainWindow_Preferences, Images.Settings, ToolsPreferences_Click, Keys.None);
            mnuToolsSoftwareFeatures = MenuItem(Resources.MainWindow_SoftwareFeatures, null, ToolsSoftwareFeatures_Click, Keys.None);
            mnuToolsTrunkingKeys = MenuItem(Resources.MainWindow_TrunkingKeys, null, ToolsTrunkingKeys_Click, Keys.None);
            mnuToolsDatabase = MenuItem(Resources.MainWindow_Database, null, ToolsDatabase_Click, Keys.None);
            mnuToolsFleet = MenuItem(Resources.MainWindow_FleetConfiguration, null, ToolsFleet_Click, Keys.None);
            mnuTools = new ToolStripMenuItem(Resources.MainWindow_Tools, null, mnuToolsPreferences, mnuToolsSoftwareFeatures,
                mnuToolsTrunkingKeys, mnuToolsDatabase, mnuToolsFleet);

            mnuHelpContents = MenuItem(Resources.MainWindow_HelpContents, Images.Help, HelpContents_Click, Keys.F1);
            mnuHelp = new ToolStripMenuItem(Resources.MainWindow_Help, null, new ToolStripItem[] { mnuHelpContents });

            mnuMain.Items.AddRange(new ToolStripItem[] { mnuFile, mnuEdit, mnuRecords, mnuRadio, mnuPage, mnuTools, mnuHelp });
            mnuMain.Name = "mnuMain";

            tbNew = Button(mnuFileNew);
            tbOpen = Button(mnuFileOpen);
            tbSave = Button(mnuFileSave);
            tbPrint = Button(mnuFilePrint);
            tbCut = Button(mnuEditCut);
            tbCopy = Button(mnuEditCopy);
            tbPaste = Button(mnuEditPaste);
            tbDelete = Button(mnuEditDelete);
            tbUndo = Button(mnuEditUndo);
            tbAdd = Button(mnuRecordAdd);
            tbRepeat = Button(mnuRecordRepeat);
            tbInterrogate = Button(mnuRadioInterrogate);
            tbRead = Button(mnuRadioRead);
            tbProgram = Button(mnuRadioProgram);
            tbRevert = Button(mnuPageRevert);
            tbValidate = Button(mnuPageValidate);
            tbPrevious = Button(mnuPagePrevious);
            tbNext = Button(mnuPageNext);
            tbHelp = Button(mnuHelpContents);
            tbMain.Items.AddRange(new ToolStripItem[] { tbNew, tbOpen, tbSave, tbPrint, new ToolStripSeparator(),
                tbCut, tbCopy, tbPaste, tbDelete, tbUndo, new ToolStripSeparator(), tbAdd, tbRepeat, new ToolStripSeparator(),
                tbInterrogate, tbRead, tbProgram, new ToolStripSeparator(), tbRevert, tbValidate, new ToolStripSeparator(),
                tbPrevious, tbNext, new ToolStripSeparator(), tbHelp });
            tbMain.Name = "tbMain";

            tvwPages.Dock = DockStyle.Fill;
            tvwPages.HideSelection = false;
            tvwPages.Name = "tvwPages";
            tvwPages.BeforeSelect += tvwPages_BeforeSelect;
            tvwPages.AfterSelect += tvwPages_AfterSelect;

            // The pages are laid out for a frame of 880 x 600.
            Frame1.Dock = DockStyle.Fill;
            Frame1.Name = "Frame1";

            splitMain.Dock = DockStyle.Fill;
            splitMain.FixedPanel = FixedPanel.Panel1;
            splitMain.Name = "splitMain";
            splitMain.Panel1.Controls.Add(tvwPages);
            splitMain.Panel2.Controls.Add(Frame1);
            splitMain.Size = new Size(1160, 630);
            splitMain.SplitterDistance = 250;

            for (int index = 0; index < 7; index++)
            {
                sbMain.Items.Add(new ToolStripStatusLabel { Spring = index == 2, TextAlign = ContentAlignment.MiddleLeft, Visible = index != 1 && index < 3 });
            }
            sbMain.Name = "sbMain";

            AutoScaleMode = AutoScaleMode.None;
            ClientSize = new Size(1160, 700);
            Controls.Add(splitMain);
            Controls.Add(tbMain);
            Controls.Add(mnuMain);
            Controls.Add(sbMain);
            MainMenuStrip = mnuMain;
            Name = "frmMain";
            StartPosition = FormStartPosition.CenterScreen;
            FormClosing += frmMain_FormClosing;
            splitMain.Panel1.ResumeLayout(false);
            splitMain.Panel2.ResumeLayout(false);
            splitMain.EndInit();
            splitMain.ResumeLayout(false);
            ResumeLayout(false);
            PerformLayout();
        }

        private static ToolStripMenuItem MenuItem(string text, Image image, System.EventHandler click, Keys shortcut)
        {
            var item = new ToolStripMenuItem(text, image, click);
            item.ShortcutKeys = shortcut;
            return item;
        }

        /// <summary>
        /// A tool bar button that does what its menu item does.
        /// </summary>
        private static ToolStripButton Button(ToolStripMenuItem menuItem)
        {
            var button = new ToolStripButton(menuItem.Text.Replace("&", string.Empty), menuItem.Image);
            button.DisplayStyle = ToolStripItemDisplayStyle.Text;
            button.Click += (sender, e) => menuItem.PerformClick();
            return button;
        }
    }
}
