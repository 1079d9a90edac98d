using System.Windows.Forms;
using System.ComponentModel;
using System.Xml;

namespace UI
{
    [ToolboxItem(true)]
    class fldFrame : GroupBox, IXMLReportable
    {
        #region IXMLReportable Members

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public bool ProcessChildren
        {
            // Always true, so the serializer goes on to this frame's child controls.
            get { return true; }
        }

        /// <summary>
        /// Returns the new controlGroup node when the frame holds controls in the current stream,
        /// otherwise parentNode itself, so the caller nests children under whichever node comes
        /// back and empty frames add no level.
        /// </summary>
        public System.Xml.XmlNode ToXml(FormToXml serializer, XmlNode parentNode, int currentNavigatorStream, bool forcePrint)
        {
            // Only Add Frames that have children to the XML output.
            if (FormToXml.HasChildrenInCurrentStream(this, currentNavigatorStream))
            {
                XmlNode childNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "controlGroup", string.Empty);

                // Add a Label for the frame that isn't really in the form, IE just
                // for the XML output
                XmlNode labelNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "label", string.Empty);

                // Add an index for this frame
                // Add an attribute for the node
                XmlAttribute indexAttribute = childNode.OwnerDocument.CreateAttribute("index");
                // The TabIndex is written as the index, so a frame's tab order decides its index
                // in the report.
                indexAttribute.Value = this.TabIndex.ToString();
                childNode.Attributes.Append(indexAttribute);

                // Add an attribute for the enabled state of the node
                XmlAttribute selectableAttribute = childNode.OwnerDocument.CreateAttribute("enabled");
                // Written as "True" or "False", following bool.ToString.
                selectableAttribute.Value = this.Enabled.ToString();
                childNode.Attributes.Append(selectableAttribute);

                parentNode.AppendChild(childNode);
                // The label is the first child, so the frame's caption comes before any controls
                // added later.
                childNode.AppendChild(labelNode);

                // Set the label's text to be the "text" of this frame.
                // Set the inner text of the label to be the "text" of the frame.
                labelNode.InnerText = Text;

                // Return the control node that will contain the frame's contents
                // which were added to the form.
                return childNode;
            }
            else
            {
                return parentNode;
            }
        }

        #endregion
    }
}
