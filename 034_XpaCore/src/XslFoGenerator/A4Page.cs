/*
 * Builds XSL-FO documents as a tree of FoObject nodes and renders them to a file through the Fonet
 * driver. Each node holds an element name, attributes and children. ToString writes the node as an
 * fo: prefixed element and renders its children one indent level deeper. A4Page is the flow
 * element of a fixed A4 layout: its constructor builds the root, layout master set and page
 * sequence above itself. Callers add blocks, inline text and graphics to the A4Page, then call
 * WritePage or GetDocument.
 */
using System;
using System.IO;
using System.Security;
using System.Text;

namespace XpaCore.XslFoGenerator
{
    public abstract class FoObject
    {
        private System.Collections.Generic.List<FoObject> _children;
        private System.Collections.Generic.Dictionary<string, string> _attrubutes;
        private string _objectName;
        /// <summary>
        /// Indent depth, three spaces per level; the parent sets it on each child just before
        /// rendering that child.
        /// </summary>
        protected int _indentLevel;

        protected FoObject(string name)
        {
            _attrubutes = new System.Collections.Generic.Dictionary<string, string>();
            _children = new System.Collections.Generic.List<FoObject>();
            _objectName = name;
        }

        /// <summary>
        /// Starts the node with one child already attached.
        /// </summary>
        protected FoObject(FoObject childObject, string name) : this(name)
        {
            _children.Add(childObject);
        }

        /// <summary>
        /// Returns this so calls can be chained.
        /// </summary>
        public FoObject AddChild(FoObject child)
        {
            _children.Add(child);
            return this;
        }

        /// <summary>
        /// Returns this for chaining; Dictionary.Add throws ArgumentException if the same attribute
        /// key is added twice.
        /// </summary>
        public FoObject AddAttribute(string key, string value)
        {
            _attrubutes.Add(key, value);
            return this;
        }

        public override string ToString()
        {
            // Each call adds one level, and the parent copies its level into each child, which
            // then increments it. So the root renders at level 1 (three spaces) and its direct
            // children at level 2 (six spaces).
            _indentLevel++;
            var sb = new StringBuilder();
            for (int i = 0; i < _indentLevel; i++)
            {
                sb.Append("   ");
            }
            sb.Append(string.Format("<fo:{0}", _objectName));
            foreach (string key in _attrubutes.Keys)
            {
                // Attribute values are XML-escaped when written. Each attribute is followed by a
                // trailing space.
                sb.Append(string.Format(" {0}=\"{1}\" ", key, SecurityElement.Escape(_attrubutes[key])));
            }
            sb.Append(">" + Environment.NewLine);
            foreach (FoObject child in _children)
            {
                child._indentLevel = _indentLevel;
                sb.Append(child.ToString());
            }

            for (int i = 0; i < _indentLevel; i++)
            {
                sb.Append("   ");
            }
            sb.Append(string.Format("</fo:{0}>{1}", _objectName, Environment.NewLine));
            return sb.ToString();
        }
    }

    public class A4Page : FoObject
    {
        /// <summary>
        /// The layout pieces are private nested types, so the only page layout offered is this A4
        /// one.
        /// </summary>
        private class FoRoot : FoObject
        {
            public FoRoot()
                : base("root")
            {
                AddAttribute("xmlns:fo", "http://www.w3.org/1999/XSL/Format");
                // The layout master set is added here, before the A4Page constructor adds the page
                // sequence, which keeps it first under root as XSL-FO requires.
                AddChild(new FoLayoutMasterSet());
            }
        }

        private class FoLayoutMasterSet : FoObject
        {
            public FoLayoutMasterSet() : base("layout-master-set")
            {
                AddChild(new FoSimplePageMaster());
            }
        }

        private class FoSimplePageMaster : FoObject
        {
            public FoSimplePageMaster() : base("simple-page-master")
            {
                // master-name must equal the master-reference set in FoPageSequence for the
                // sequence to use this layout: A4 portrait with 1 cm margins.
                AddAttribute("master-name", "A4Page");
                AddAttribute("page-height", "29.7cm"); 
                AddAttribute("page-width", "21cm");
                AddAttribute("margin-top", "1cm");
                AddAttribute("margin-bottom", "1cm");
                AddAttribute("margin-left", "1cm");
                AddAttribute("margin-right", "1cm");
                // region-body is added before region-before and region-after, the child order
                // XSL-FO defines for a simple page master.
                AddChild(new FoRegionBody());
                AddChild(new FoRegionBefore());
                AddChild(new FoRegionAfter());
            }
        }

        private class FoRegionBody : FoObject
        {
            public FoRegionBody() : base("region-body")
            {
                // Leaves room below the 5 mm region-before.
                AddAttribute("margin-top", "5mm");
            }
        }

        private class FoRegionBefore : FoObject
        {
            public FoRegionBefore() : base("region-before")
            {
                AddAttribute("extent", "5mm");
            }
        }

        private class FoRegionAfter : FoObject
        {
            public FoRegionAfter() : base("region-after")
            {
                AddAttribute("extent", "5mm");
            }
        }

        private class FoPageSequence : FoObject
        {
            public FoPageSequence() : base("page-sequence")
            {
                AddAttribute("master-reference", "A4Page");
            }
        }

        private FoObject _root;
        private IFonetDriver _driver;

        /// <summary>
        /// Writes the document to a temporary file, renders it to outFilename and deletes the
        /// temporary file in every case. Returns false on IOException; other exceptions from
        /// writing or rendering propagate after the cleanup.
        /// </summary>
        public bool WritePage(string outFilename)
        {
            string tempFile = Path.GetTempFileName();
            try
            {
                // The writer is disposed before rendering so the file is complete, and
                // StreamWriter writes UTF-8, matching the declaration GetDocument emits.
                using (TextWriter writer = new StreamWriter(tempFile))
                {
                    writer.Write(GetDocument());
                }
                _driver.Render(tempFile, outFilename);
                return true;
            }
            catch (IOException)
            {
                return false;
            }
            finally
            {
                if (File.Exists(tempFile))
                {
                    File.Delete(tempFile);
                }
            }
        }

        public A4Page() : this(new FonetDriverWrapper())
        {
        }

        /// <summary>
        /// The A4Page itself is the flow element bound to the body region. The chain root,
        /// page-sequence, this is built here, so content added later lands inside the flow.
        /// </summary>
        public A4Page(IFonetDriver driver) : base("flow")
        {
            _driver = driver;
            _root = new FoRoot();
            AddAttribute("flow-name", "xsl-region-body");
            FoObject a4page = new FoPageSequence();
            a4page.AddChild(this);
            _root.AddChild(a4page);
        }

        public string GetDocument()
        {
            // Prepends the XML declaration to the rendered tree, starting from the root and not
            // from this flow element.
            return "<?xml version=\"1.0\" encoding=\"utf-8\"?>" + Environment.NewLine + _root.ToString();
        }
    }

    public abstract class FoTextBlock : FoObject
    {
        /// <summary>
        /// Text node whose empty element name is never written, because its ToString emits only the
        /// escaped text on its own indented line.
        /// </summary>
        private class PCData : FoObject
        {
            private string _text;

            public PCData(string text) : base(string.Empty)
            {
                // Escaped once, at construction.
                _text = SecurityElement.Escape(text);
            }

            public override string ToString()
            {
                var sb = new StringBuilder();
                _indentLevel++;
                for (int i = 0; i < _indentLevel; i++)
                {
                    sb.Append("   ");
                }
                sb.AppendLine(_text);
                return sb.ToString();
            }
        }
        
        public FoTextBlock(string name):base(name)
        {
        }

        public FoTextBlock AddText(string text)
        {
            // Returns the text block itself so text calls can be chained.
            base.AddChild(new PCData(text));
            return this;
        }
    }

    public class FoBlock : FoTextBlock
    {
        public FoBlock():base("block")
        {
        }
    }

    public class FoInlineTextBlock : FoTextBlock
    {
        public FoInlineTextBlock() : base("inline")
        {
        }
    }

    public class FoExternalGraphic : FoObject
    {
        public FoExternalGraphic(string src) : base("external-graphic")
        {
            // src is written as an escaped attribute value like any other attribute.
            AddAttribute("src", src);
        }
    }

    public class FonetDriverWrapper : IFonetDriver
    {
        public void Render(string inputFile, string outputFile)
        {
            // A new Fonet driver is made for each render.
            Fonet.FonetDriver objUnderTest = Fonet.FonetDriver.Make();
            objUnderTest.Render(inputFile, outputFile);
        }
    }
}
