using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using GartenoUpgradeApplicationFacade.Tests;
using Transformer;
using UI;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace UI.Tests
{
    /// <summary>
    /// The main window as Program.Main makes it (Program.CreateMainWindow on a new engine), shown
    /// under Xvfb, with a copy of the TM8100 data file in a folder of the test's own. Its modal
    /// dialogs are answered in turn by Dialogs; a message nobody expected is closed and kept.
    /// </summary>
    public abstract class MainWindow : IDisposable
    {
        // Beside the tests, and left in place (emptied) after them: Mono's file dialog remembers the
        // last folder it showed and hangs, in any later program, when that folder is gone.
        protected readonly string Folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "work", Path.GetRandomFileName());
        protected readonly clsTransformer Engine = new clsTransformer(string.Empty, "1.0.0.0");
        protected readonly frmMain Window;
        internal readonly Dialogs Answers = new Dialogs();

        /// <summary>
        /// The errors that reached the window's message loop (where Program.Main shows them); a test
        /// takes out those it expects.
        /// </summary>
        protected readonly System.Collections.Generic.List<Exception> Errors = new System.Collections.Generic.List<Exception>();

        protected MainWindow()
        {
            Application.ThreadException += Application_ThreadException;
            Directory.CreateDirectory(Folder);
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "TM8100.m8p"), InFolder("TM8100.m8p"));
            // The file dialogs open in the test's folder, not in the one a former run left in the settings.
            var settings = typeof(frmMain).Assembly.GetType("UI.Properties.Settings");
            settings.GetProperty("DataDirectory").SetValue(settings.GetProperty("Default").GetValue(null, null), Folder, null);
            Window = Program.CreateMainWindow(Engine);
            Window.Show();
            Application.DoEvents();
        }

        protected Itransformer Transformer
        {
            get { return Engine; }
        }

        protected string InFolder(string name)
        {
            return Path.Combine(Folder, name);
        }

        protected TreeView Pages
        {
            get { return (TreeView)Window.Controls.Find("tvwPages", true).Single(); }
        }

        /// <summary>
        /// Runs a command of the window's menus, by its text (and its menu's, where two menus have it).
        /// </summary>
        protected void Command(string text, string menu = null)
        {
            Application.DoEvents();
            Window.MainMenuStrip.Items.OfType<ToolStripMenuItem>().Where(m => menu == null || m.Text == menu)
                .SelectMany(m => m.DropDownItems.OfType<ToolStripMenuItem>()).Single(i => i.Text == text).PerformClick();
            Application.DoEvents();
        }

        /// <summary>
        /// File, Open, and the file picked in the file dialog.
        /// </summary>
        protected void Open(string file, params Action<Form>[] then)
        {
            Answers.Then(d => Dialogs.Enter(d, file));
            foreach (var answer in then)
            {
                Answers.Then(answer);
            }
            Command(Resources.MainWindow_Open);
        }

        /// <summary>
        /// Presses the dialog's button of this text.
        /// </summary>
        protected static void Press(Form dialog, string text)
        {
            Dialogs.All<Button>(dialog).First(b => b.Text == text).PerformClick();
        }

        protected void ShowPage(string key)
        {
            Pages.SelectedNode = Pages.Nodes.Find(key, true).Single();
            Application.DoEvents();
        }

        /// <summary>
        /// Types a value into a text box of the page and leaves it, as the user does.
        /// </summary>
        protected void Edit(TextBox box, string text)
        {
            box.Focus();
            box.Text = text;
            Pages.Focus();
            Application.DoEvents();
        }

        /// <summary>
        /// A field of the page shown, by its control name.
        /// </summary>
        protected T Field<T>(string name) where T : class
        {
            return Window.LoadedUsrControl.Controls.Find(name, true).First() as T;
        }

        /// <summary>
        /// A new file of the tier, made by the engine as the command line makes one, opened.
        /// </summary>
        protected void OpenNew(string tier, string extension)
        {
            Assert.True(Transformer.RequestTierChange(tier, false, true));
            Assert.True(Transformer.SaveFile(InFolder("Made." + extension), string.Empty, Transformer.TierVersion, string.Empty, false, false));
            System.IO.File.Copy(InFolder("Made." + extension), InFolder("New." + extension));
            Open(InFolder("New." + extension));
        }

        /// <summary>
        /// File, Save As to a file of this name, then File, New and Open of that file.
        /// </summary>
        protected void SaveAndOpen(string name)
        {
            var file = InFolder(name);
            Answers.Then(d => Press(d, Resources.OK));
            Answers.Then(d => Dialogs.Enter(d, string.Empty));
            Answers.Then(d => Dialogs.Enter(d, file));
            Command(Resources.SaveAs);
            Assert.Equal(file, Transformer.TierDataFile);
            Command(Resources.MainWindow_New);
            Open(file);
            Assert.True(Answers.AllAnswered);
        }

        private void Application_ThreadException(object sender, System.Threading.ThreadExceptionEventArgs e)
        {
            Errors.Add(e.Exception);
        }

        /// <summary>
        /// An error that reached the window's message loop fails the test.
        /// </summary>
        public void Dispose()
        {
            Application.ThreadException -= Application_ThreadException;
            Window.Dispose();
            Answers.Dispose();
            Engine.Dispose();
            foreach (var file in Directory.GetFiles(Folder))
            {
                File.Delete(file);
            }
            if (Errors.Count > 0)
            {
                throw new AggregateException(Errors);
            }
        }
    }
}
