/*
 * Checks page layouts by walking each page's control tree with Misplaced, which recurses into
 * every visible child and selects each tab of a tab control in turn before measuring what that tab
 * holds. One test opens a new TM9480 file, shows every page keyed in the engine's forms collection
 * and expects no control outside its parent or over a sibling. The other gathers the caption of
 * each field and grid column on the TM9400 scan groups page and rejects those that look like
 * identifiers instead of labels.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using GartenoUpgradeApplicationFacade.Tests;
using Xunit;

namespace UI.Tests
{
    /// <summary>
    /// The pages' layouts, as the window shows them in its page frame: each control within its
    /// parent, none over another.
    /// </summary>
    public class LayoutTests : MainWindow
    {
        /// <summary>
        /// The visible controls under this one (on every tab; a field's own parts left to the field)
        /// that lie outside their parent's client area or over a sibling.
        /// </summary>
        internal static List<string> Misplaced(Control parent)
        {
            var found = new List<string>();
            // Docked controls are left out, since docking sets their bounds from the parent;
            // controls one pixel or less across are left out as well.
            var shown = parent.Controls.Cast<Control>().Where(c => c.Visible && c.Dock == DockStyle.None && c.Width > 1 && c.Height > 1).ToList();
            foreach (var control in shown)
            {
                if (!parent.ClientRectangle.Contains(control.Bounds))
                {
                    found.Add(control.Name + " outside " + parent.Name);
                }
                // Each pair is compared once, a control only against the siblings after it: with
                // A, B and C shown, the pairs are A–B, A–C and B–C, and an overlap of A and C is
                // reported as "A over C".
                found.AddRange(shown.Skip(shown.IndexOf(control) + 1).Where(c => c.Bounds.IntersectsWith(control.Bounds)).Select(c => control.Name + " over " + c.Name));
            }
            foreach (var control in parent.Controls.Cast<Control>().Where(c => c.Visible && !(c is Transformer.Ifield)))
            {
                var tabs = control as TabControl;
                if (tabs == null)
                {
                    found.AddRange(Misplaced(control));
                    continue;
                }
                foreach (TabPage tab in tabs.TabPages)
                {
                    // Selecting the tab and pumping messages shows its page as the user would see
                    // it before its children's bounds are read.
                    tabs.SelectedTab = tab;
                    Application.DoEvents();
                    found.AddRange(Misplaced(tab));
                }
            }
            return found;
        }

        [Fact]
        public void EveryPageOfANewTM9480FileFitsThePageFrame()
        {
            OpenNew("TM9480", "m9480p");
            Command(TerminalSupportSoftwareResources.Properties.Resources.MainWindow_New);
            Assert.Equal("TM9480", Transformer.TierName);

            UserControl shown = null;
            foreach (var key in Transformer.FormsCollection.Keys)
            {
                ShowPage(key);
                // A page key that failed to load a new control would leave the last page shown,
                // and that page would be checked twice without a failure.
                Assert.NotSame(shown, Window.LoadedUsrControl);
                shown = Window.LoadedUsrControl;
                Assert.Empty(Misplaced(shown).Select(m => key + ": " + m));
            }
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TheTM9400ScanGroupsPageShowsItsFieldsUnderLabelsNotTheirNames()
        {
            OpenNew("TM9400", "m94p");
            ShowPage("usrctlScanGroupsApco9400");

            var page = Window.LoadedUsrControl;
            var captions = Dialogs.All<Control>(page).OfType<Transformer.Ifield>().Where(f => !(f is fldGridField))
                .Select(f => new { Uiid = f.GetUIID(), Caption = f.GetName(), Navigator = f is fldPageNavigator })
                .Concat(Dialogs.All<DataGridView>(page).SelectMany(g => g.Columns.Cast<DataGridViewColumn>())
                    .Select(c => new { Uiid = c.Name, Caption = c.HeaderText.Trim(), Navigator = false })).ToList();
            // Guards the check below, which would pass on an empty list.
            Assert.Contains(captions, c => c.Uiid == "DSDBM_ALLOW_SCANNING_ACTIVATION_ON_VOTING_CHANNEL");
            // For a page navigator, only an empty caption fails. Any other caption fails if it
            // holds "DSDBM_", holds its UIID, is "Undefined", or is one word equal to the UIID
            // without "_t9k", ignoring case: for UIID "RxBusyDetect_t9k", "rxbusydetect" fails and
            // "Busy detect" passes.
            Assert.Empty(captions.Where(c => c.Navigator ? c.Caption == string.Empty : c.Caption.Contains("DSDBM_") || c.Caption.Contains(c.Uiid) || c.Caption == "Undefined"
                || !c.Caption.Contains(" ") && string.Equals(c.Caption, c.Uiid.Replace("_t9k", string.Empty), System.StringComparison.OrdinalIgnoreCase))
                .Select(c => c.Uiid + ": '" + c.Caption + "'"));
        }
    }
}
