/*
 * Exercises the Preferences, Print and quick reference card commands. The preferences test sets
 * values through the dialog, checks that a second engine reads them and that the dialog shows them
 * again, then restores the former settings in finally. Both print tests pick pages in the print
 * dialog: one reads the temporary report through the style sheet that its header names, and the
 * other saves the report as XML through a file dialog. The card test expects a refusal message for
 * TM8100 and a PDF for TM9000. Control finds dialog controls by name, and Setting reads or writes
 * the UI assembly's settings by reflection.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using System.Xml.Xsl;
using GartenoUpgradeApplicationFacade.Tests;
using Transformer;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace UI.Tests
{
    /// <summary>
    /// The preferences, the printed report and the quick reference card, from the main window's menus.
    /// </summary>
    public class PrintTests : MainWindow
    {
        [Fact]
        public void PreferencesAreSavedAndReadBack()
        {
            // A translation beside the program (a folder named after its culture) and two folders to give.
            var translation = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "en-NZ");
            Directory.CreateDirectory(translation);
            Directory.CreateDirectory(InFolder("Voices"));
            Directory.CreateDirectory(InFolder("Keys"));
            var names = new[] { "CommPort", "SafeBaudRate", "WarnIfKeyIsNearExpiryOrLowOnRemaining", "ISOLanguage", "SysKeyFileDirectory" };
            // The five engine settings are captured before anything changes so that finally can
            // put them back even when an assertion fails; the search folder is an application
            // setting and is read apart.
            var saved = names.Select(n => Transformer.GetSetting(n)).ToArray();
            var searchFolder = Setting("CustomVASearchDir");
            // Safe baud rate starts off, so the dialog's tick turns it on, and the message
            // answered second is the one that follows.
            Transformer.SaveSetting("SafeBaudRate", false);
            // The answers run inside the dialog, so what they read is kept in these variables:
            // selectedPort[0] holds the first showing's port and selectedPort[1] the second's.
            object[] ports = null, selectedPort = new object[2];
            try
            {
                using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn(false))
                {
                    Transformer.SaveSetting("CommPort", radio.Port);
                    // Worked from the dialog's own message loop, so that the message it shows is answered in turn.
                    Answers.Then(preferences => preferences.BeginInvoke((Action)(() =>
                    {
                        ports = Control<ComboBox>(preferences, "cboComPort").Items.Cast<object>().ToArray();
                        selectedPort[0] = Control<ComboBox>(preferences, "cboComPort").SelectedItem;
                        var language = Control<ComboBox>(preferences, "cboLanguage");
                        language.SelectedItem = language.Items.Cast<System.Globalization.CultureInfo>().Single(c => c.Name == "en-NZ");
                        Control<CheckBox>(preferences, "chkSafeMode").Checked = true;
                        Control<CheckBox>(preferences, "chkWarnIfKeyIsNearExpiryOrLowOnRemaining").Checked = true;
                        Control<TextBox>(preferences, "tbxSearchDir").Text = InFolder("Voices");
                        Control<TextBox>(preferences, "tbxSystemKeyFileDir").Text = InFolder("Keys");
                        Control<Button>(preferences, "cmdOk").PerformClick();
                    })));
                    Answers.Then(safeModeIsSlower => Dialogs.Press(safeModeIsSlower, DialogResult.OK));
                    Command(Resources.MainWindow_Preferences);
                    // Both sides are sorted, so only the set of ports matters and not the order
                    // the list gives.
                    Assert.Equal(SerialPort.GetPortNames().Concat(new[] { radio.Port }).OrderBy(p => p), ports.Cast<string>().OrderBy(p => p));
                    Assert.Equal(radio.Port, selectedPort[0]);

                    // The next start reads them, and the dialog shows them again.
                    using (var next = new clsTransformer(string.Empty, "1.0.0.0"))
                    {
                        var engine = (Itransformer)next;
                        // The first four names, in order: the port, safe baud rate and key warning
                        // as "True", and the culture "en-NZ"; the fifth is checked through
                        // SysKeyFileDirectory.
                        Assert.Equal(new[] { radio.Port, "True", "True", "en-NZ" }, names.Take(4).Select(n => engine.GetSetting(n)));
                        Assert.Equal(InFolder("Keys"), engine.SysKeyFileDirectory);
                    }
                    Assert.Equal(InFolder("Voices"), Setting("CustomVASearchDir"));
                    string[] shown = null;
                    Answers.Then(preferences =>
                    {
                        selectedPort[1] = Control<ComboBox>(preferences, "cboComPort").SelectedItem;
                        shown = new[] { "chkSafeMode", "chkWarnIfKeyIsNearExpiryOrLowOnRemaining" }.Select(c => Control<CheckBox>(preferences, c).Checked.ToString())
                            .Concat(new[] { "tbxSearchDir", "tbxSystemKeyFileDir" }.Select(c => Control<TextBox>(preferences, c).Text)).ToArray();
                        // Cancel closes the second showing without saving anything.
                        Press(preferences, Resources.Cancel);
                    });
                    Command(Resources.MainWindow_Preferences);
                    Assert.Equal(radio.Port, selectedPort[1]);
                    Assert.Equal(new[] { "True", "True", InFolder("Voices"), InFolder("Keys") }, shown);
                    Assert.True(Answers.AllAnswered);
                    Assert.Empty(Answers.Unexpected);
                }
            }
            finally
            {
                for (int i = 0; i < names.Length; i++)
                {
                    Transformer.SaveSetting(names[i], saved[i]);
                }
                // Setting treats a null value as a read, so a former folder that was null is
                // written back as empty.
                Setting("CustomVASearchDir", searchFolder ?? string.Empty);
                Directory.Delete(translation);
            }
        }

        [Fact]
        public void PagesPickedFromTheTreeAreWrittenAsTheReportThatTheBrowserShows()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlUIPreferences");
            var duration = Field<Control>("fldBacklightDuration");
            // The edited value, not the file's, must reach the report.
            Edit(Dialogs.All<TextBox>(duration).Single(), "9");
            // The temp folder's XML files are listed first, so that afterwards the report is the
            // single new one.
            var before = Directory.GetFiles(Path.GetTempPath(), "*.xml");
            string[] picked = null;
            Answers.Then(print =>
            {
                // Checked items are key/value pairs keyed by page name; only the page shown is
                // expected to be checked.
                picked = Dialogs.All<CheckedListBox>(print).Single().CheckedItems.Cast<KeyValuePair<string, string>>().Select(p => p.Key).ToArray();
                Press(print, Resources.Print);
            });
            // Print appears in more than one menu, so the File menu is named.
            Command(Resources.Print, Resources.MainWindow_File);

            // The report window is open on the report; Mono's browser control shows nothing and never
            // completes, so the print dialog it would open then never comes. The report is read here
            // as the browser would show it: through the style sheet its header names, beside it.
            Application.OpenForms.OfType<frmEmbeddedIE>().Single().Close();
            Assert.Equal(new[] { "usrctlUIPreferences" }, picked);
            var file = Directory.GetFiles(Path.GetTempPath(), "*.xml").Except(before).Single();
            var header = XDocument.Load(file).Nodes().OfType<XProcessingInstruction>().Single();
            Assert.Equal("type=\"text/xsl\" href=\"report.xslt\"", header.Data);
            var transform = new XslCompiledTransform();
            // The href is relative, so the style sheet is looked for in the report's own folder.
            transform.Load(Path.Combine(Path.GetDirectoryName(file), "report.xslt"));
            var page = new XDocument();
            using (var writer = page.CreateWriter())
            {
                transform.Transform(file, writer);
            }
            File.Delete(file);
            Assert.Equal("TM8100", page.Descendants("h1").Single().Value);
            var label = Dialogs.All<Label>(duration).First().Text;
            // Some table row must hold exactly two cells, the field's first label text and "9".
            Assert.Contains(page.Descendants("tr"), row => row.Elements("td").Select(c => c.Value).SequenceEqual(new[] { label, "9" }));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void PagesPickedFromTheTreeAreSavedAsXml()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlControlStatus");
            var file = InFolder("Report.xml");
            // Pressed from the dialog's own message loop, so that the file dialog it opens is answered in turn.
            Answers.Then(print => print.BeginInvoke((Action)(() => Press(print, Resources.PrintToXml))));
            Answers.Then(save => Dialogs.Enter(save, file));
            Command(Resources.Print, Resources.MainWindow_File);

            var report = XDocument.Load(file);
            // The saved XML carries no style sheet instruction, unlike the temporary report.
            Assert.Empty(report.Nodes().OfType<XProcessingInstruction>());
            Assert.Equal("TM8100", report.Root.Element("tier").Value);
            var page = report.Root.Elements("form").Single();
            // The grid must hold one row for each ControlStatusValue record in the engine.
            Assert.Equal(Transformer.GetRecordCountByUIID("ControlStatusValue"), page.Descendants("grid").Single().Element("rows").Elements("row").Count());
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TheQuickReferenceCardIsSavedAsAPdfWhereTheTierWritesOne()
        {
            // The TM8100 tier writes none.
            Open(InFolder("TM8100.m8p"));
            string message = null;
            Answers.Then(save => Dialogs.Enter(save, InFolder("TM8100.pdf")));
            Answers.Then(box =>
            {
                message = Ui.Field<string>(box, "msgbox_text");
                Dialogs.Press(box, DialogResult.OK);
            });
            Command(Resources.SaveQuickReferenceCardAs);
            Assert.False(File.Exists(InFolder("TM8100.pdf")));
            // The message read from the box must begin with the refusal text, and no file may be
            // written.
            Assert.StartsWith(Resources.UnableToCreateQuickReferenceCard, message);

            // A TM9000 file, saved by the engine as the command line makes one: a mobile's card.
            OpenNew("TM9000", "m91p");
            Answers.Then(save => Dialogs.Enter(save, InFolder("TM9000.pdf")));
            Command(Resources.SaveQuickReferenceCardAs);
            // A PDF begins with "%PDF"; the mobile's heading must appear in the file and the
            // portable's must not.
            var card = File.ReadAllText(InFolder("TM9000.pdf"));
            Assert.StartsWith("%PDF", card);
            Assert.Contains("TM9100 mobile controls", card);
            Assert.DoesNotContain(Resources.TP9100_PortableControls, card);
            Assert.True(Answers.AllAnswered);
        }

        private static T Control<T>(Form dialog, string name) where T : Control
        {
            // Find searches nested controls too; Single fails if the name is missing or repeated.
            return (T)dialog.Controls.Find(name, true).Single();
        }

        private static string Setting(string name, string value = null)
        {
            // The settings class is found by name in frmMain's assembly and used through its
            // Default instance; a non-null value is set and saved before the current value is
            // returned.
            var type = typeof(frmMain).Assembly.GetType("UI.Properties.Settings");
            var settings = type.GetProperty("Default").GetValue(null, null);
            if (value != null)
            {
                type.GetProperty(name).SetValue(settings, value, null);
                ((System.Configuration.ApplicationSettingsBase)settings).Save();
            }
            return (string)type.GetProperty(name).GetValue(settings, null);
        }
    }
}
