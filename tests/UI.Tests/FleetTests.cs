using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using GartenoUpgradeApplicationFacade.Tests;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace UI.Tests
{
    /// <summary>
    /// Fleet programming from the main window: Tools, Fleet configuration picks a workbook, a page's
    /// field is added to a column through its menu, and Generate saves a file for each radio.
    /// </summary>
    public class FleetTests : MainWindow
    {
        [Fact]
        public void EachRadioOfTheWorkbookGetsAFileWithItsRowsValue()
        {
            var workbook = MapBacklightToAColumnOf("Serial,Backlight", "1001,5", "1002,9");

            Generate(workbook);

            Assert.True(File.Exists(InFolder("1001.m8p")));
            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Open(InFolder("1002.m8p"));
            Assert.Equal("9", Convert.ToString(Transformer.GetValueByUIID("BacklightDuration", 1)));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ARowWithARefusedValueStopsTheGenerationAndNamesTheRadio()
        {
            var workbook = MapBacklightToAColumnOf("Serial,Backlight", "1001,5", "1002,70000");
            string message = null;

            Generate(workbook, d => { message = (string)d.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(d); Dialogs.Press(d, DialogResult.OK); });

            Assert.Contains("1002", message);
            Assert.False(File.Exists(InFolder("1002.m8p")));
            Assert.Equal("0", Convert.ToString(Transformer.GetValueByUIID("BacklightDuration", 1)));
            Assert.Equal("0", Dialogs.All<TextBox>(Field<Control>("fldBacklightDuration")).Single().Text);
            Assert.True(Answers.AllAnswered);
        }

        /// <summary>
        /// Opens the TM8100 file, picks a workbook of these rows (the first holds the headings) and
        /// maps the UI preferences page's backlight duration to its Backlight column.
        /// </summary>
        private string MapBacklightToAColumnOf(params string[] rows)
        {
            Open(InFolder("TM8100.m8p"));
            var workbook = Workbook(InFolder("Fleet.xml"), rows);
            PickWorkbook(workbook, configure => Press(configure, "Close"));
            Assert.Equal("Serial", Transformer.FleetPro.SerialNumberColumn);
            ShowPage("usrctlUIPreferences");
            var menu = Dialogs.All<TextBox>(Field<Control>("fldBacklightDuration")).Single().ContextMenu;
            typeof(ContextMenu).GetMethod("OnPopup", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(menu, new object[] { EventArgs.Empty });
            Assert.True(menu.MenuItems["Add"].Enabled);
            Answers.Then(d => Dialogs.Enter(d, "Backlight"));
            menu.MenuItems["Add"].PerformClick();
            return workbook;
        }

        /// <summary>
        /// Tools, Fleet configuration: the workbook and its serial number column, then Generate, with
        /// the test's folder picked for the files; then the answers to what follows.
        /// </summary>
        private void Generate(string workbook, params Action<Form>[] then)
        {
            // Pressed after the answer returns: the answers' timer does not tick while it runs one.
            PickWorkbook(workbook, configure => configure.BeginInvoke(new Action(() => { Press(configure, Resources.GenerateConfiguration); Press(configure, "Close"); })), true);
            // frmGenerateDataFiles counts as shown while its Load asks for the folder.
            Answers.Then(generate => { });
            Answers.Then(folders =>
            {
                var dialog = (FolderBrowserDialog)folders.GetType().GetField("owner", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(folders);
                dialog.SelectedPath = Folder;
                Press(folders, "OK");
            });
            foreach (var answer in then)
            {
                Answers.Then(answer);
            }
            Command(Resources.MainWindow_FleetConfiguration);
        }

        private void PickWorkbook(string workbook, Action<Form> configure, bool queueOnly = false)
        {
            Answers.Then(d =>
            {
                Dialogs.All<TextBox>(d).Single().Text = workbook;
                Press(d, Resources.OK);
            });
            Answers.Then(configure);
            if (!queueOnly)
            {
                Command(Resources.MainWindow_FleetConfiguration);
            }
        }

        /// <summary>
        /// A workbook (XML Spreadsheet) with a worksheet "Radios" of these comma-separated rows.
        /// </summary>
        private static string Workbook(string file, params string[] rows)
        {
            File.WriteAllText(file, "<Workbook xmlns=\"urn:schemas-microsoft-com:office:spreadsheet\" xmlns:ss=\"urn:schemas-microsoft-com:office:spreadsheet\"><Worksheet ss:Name=\"Radios\"><Table>" +
                string.Concat(rows.Select(r => "<Row>" + string.Concat(r.Split(',').Select(v => "<Cell><Data ss:Type=\"String\">" + v + "</Data></Cell>")) + "</Row>")) + "</Table></Worksheet></Workbook>");
            return file;
        }
    }
}
