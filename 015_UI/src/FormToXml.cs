using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace UI
{
    /// <summary>
    /// Writes pages as the XML report that the print style sheets show: a "form" element per page
    /// with its label, then its controls in tab order, each as its IXMLReportable.ToXml writes it.
    /// A navigator writes the fields of its stream once per record; the fields of stream 0 are
    /// written once.
    /// </summary>
    public partial class FormToXml
    {
        private readonly XmlNode _root;
        private List<fldGridField> _grids = new List<fldGridField>();

        public FormToXml(string tierDescription, bool outputStyleSheetHeader, string styleSheetFileName)
        {
            XmlDocument = new XmlDocument();
            XmlDocument.AppendChild(XmlDocument.CreateXmlDeclaration("1.0", "utf-8", null));
            if (outputStyleSheetHeader)
            {
                XmlDocument.AppendChild(XmlDocument.CreateProcessingInstruction("xml-stylesheet", "type=\"text/xsl\" href=\"" + styleSheetFileName + "\""));
            }
            _root = XmlDocument.AppendChild(XmlDocument.CreateElement("report"));
            XmlNode tier = _root.AppendChild(XmlDocument.CreateElement("tier"));
            tier.InnerText = tierDescription;
            Navigators = new List<fldPageNavigator>();
        }

        public XmlDocument XmlDocument { get; private set; }

        /// <summary>
        /// With it, a navigator's fields are written for every record; without it, for the record
        /// it shows.
        /// </summary>
        public bool PrintAllRecords { get; set; }

        /// <summary>
        /// The navigators of the page being written.
        /// </summary>
        public List<fldPageNavigator> Navigators { get; private set; }

        /// <summary>
        /// Writes a page (its Name is its label).
        /// </summary>
        public void ProcessControl(Control control)
        {
            var controls = AllControls(control).ToList();
            Navigators = controls.OfType<fldPageNavigator>().ToList();
            _grids = controls.OfType<fldGridField>().ToList();

            XmlNode form = _root.AppendChild(XmlDocument.CreateElement("form"));
            XmlNode label = form.AppendChild(XmlDocument.CreateElement("label"));
            label.InnerText = control.Name;
            OutputControls(control.Controls, form, 0);
        }

        public List<fldGridField> GridChildren(fldGridField grid)
        {
            return _grids.Where(g => ReferenceEquals(g.ParentGrid, grid)).ToList();
        }

        public bool GridHasNavigator(fldGridField grid)
        {
            return Navigators.Any(n => ReferenceEquals(n.GridControl, grid));
        }

        public bool IsSubNavigator(fldPageNavigator navigator)
        {
            return Navigators.Any(n => n.SubNavigator == navigator.Name);
        }

        public fldPageNavigator GetSubNavigator(fldPageNavigator navigator)
        {
            return string.IsNullOrEmpty(navigator.SubNavigator) ? null : Navigators.FirstOrDefault(n => n.Name == navigator.SubNavigator);
        }

        /// <summary>
        /// Writes the controls of navigatorStream under parentNode, in tab order; a container that
        /// is no report control writes its children at the same level.
        /// </summary>
        public void OutputControls(Control.ControlCollection controls, XmlNode parentNode, int navigatorStream)
        {
            foreach (Control control in controls.Cast<Control>().OrderBy(c => c.TabIndex))
            {
                var reportable = control as IXMLReportable;
                if (reportable == null)
                {
                    OutputControls(control.Controls, parentNode, navigatorStream);
                    continue;
                }
                var navigator = control as fldPageNavigator;
                if (navigator != null)
                {
                    // A navigator writes its records from the page's own level; a sub-navigator
                    // is written by the navigator above it.
                    if (navigatorStream != 0)
                    {
                        continue;
                    }
                    if (!PrintAllRecords && !IsSubNavigator(navigator))
                    {
                        OutputControls(navigator.ParentForm.Controls, parentNode, navigator.NavigatorStream);
                        continue;
                    }
                }
                XmlNode node = reportable.ToXml(this, parentNode, navigatorStream, false);
                if (reportable.ProcessChildren)
                {
                    OutputControls(control.Controls, node, navigatorStream);
                }
            }
        }

        /// <summary>
        /// Whether the container holds a field of this navigator stream.
        /// </summary>
        public static bool HasChildrenInCurrentStream(Control container, int navigatorStream)
        {
            return AllControls(container).OfType<Ifield>().Any(f => !(f is fldPageNavigator) && f.GetNavigatorStream() == navigatorStream);
        }

        /// <summary>
        /// Whether the container holds a field that this navigator moves through.
        /// </summary>
        public static bool HasChildrenInCurrentStream(Control container, fldPageNavigator navigator)
        {
            return HasChildrenInCurrentStream(container, navigator.NavigatorStream);
        }

        private static IEnumerable<Control> AllControls(Control parent)
        {
            foreach (Control control in parent.Controls)
            {
                yield return control;
                foreach (var child in AllControls(control))
                {
                    yield return child;
                }
            }
        }
    }
}
