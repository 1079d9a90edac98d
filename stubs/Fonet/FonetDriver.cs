// Stand-in for FO.NET's Fonet.FonetDriver (the XSL-FO to PDF renderer, which no registry serves). It
// renders the subset of XSL-FO that 034's XslFoGenerator writes (simple-page-master, flow, block,
// inline, table with columns, header, body, rows and cells, external-graphic) to a PDF file through
// PDFsharp: blocks go down the page, table cells side by side at their column widths, text wraps in
// its box and a new page starts where the last one is full. Row spans and colours are not drawn.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace Fonet
{
    public class FonetDriver
    {
        private static readonly XNamespace Fo = "http://www.w3.org/1999/XSL/Format";
        private static readonly object FontLock = new object();

        private PdfDocument _document;
        private XGraphics _graphics;
        private double _pageWidth, _pageHeight, _top, _bottom, _left, _right;

        public static FonetDriver Make()
        {
            return new FonetDriver();
        }

        /// <summary>
        /// Renders the XSL-FO file at inputFile into the PDF file at outputFile.
        /// </summary>
        public void Render(string inputFile, string outputFile)
        {
            lock (FontLock)
            {
                // No system fonts are assumed: PDFsharp's fail-safe resolver serves its own font.
                if (GlobalFontSettings.FontResolver == null)
                {
                    GlobalFontSettings.FontResolver = new PdfSharp.Snippets.Font.FailsafeFontResolver();
                }
            }
            var root = XDocument.Load(inputFile).Root;
            // Only the first simple-page-master is read, and its size and margins serve every
            // page, whatever master a page-sequence names; FO.NET lays each page-sequence out on
            // the master that sequence refers to.
            var master = root.Descendants(Fo + "simple-page-master").FirstOrDefault();
            var body = master == null ? null : master.Element(Fo + "region-body");
            _pageWidth = Length(master, "page-width", 595);
            _pageHeight = Length(master, "page-height", 842);
            _left = Length(master, "margin-left", 0) + Length(body, "margin-left", 0);
            _right = _pageWidth - Length(master, "margin-right", 0) - Length(body, "margin-right", 0);
            _top = Length(master, "margin-top", 0) + Length(body, "margin-top", 0);
            _bottom = _pageHeight - Length(master, "margin-bottom", 0) - Length(body, "margin-bottom", 0);

            _document = new PdfDocument();
            // Streams are written uncompressed: PDFsharp's deflate output under Mono fails readers'
            // checksum test.
            _document.Options.NoCompression = true;
            _document.Options.CompressContentStreams = false;
            NewPage();
            double y = _top;
            // Each flow carries on from where the last one ended, so a new page-sequence does not
            // start a new page as it does in FO.NET. Only fo:flow is laid out, so
            // fo:static-content such as headers and footers is never drawn.
            foreach (var flow in root.Descendants(Fo + "flow"))
            {
                y = LayOut(flow, new Style(), _left, _right - _left, y, true, false);
            }
            _graphics.Dispose();
            _document.Save(outputFile);
        }

        private void NewPage()
        {
            if (_graphics != null)
            {
                _graphics.Dispose();
            }
            var page = _document.AddPage();
            page.Width = XUnit.FromPoint(_pageWidth);
            page.Height = XUnit.FromPoint(_pageHeight);
            _graphics = XGraphics.FromPdfPage(page);
        }

        /// <summary>
        /// Lays out one element in the box from x, width wide, starting at y; returns the y below it.
        /// Draws only when draw is set; inside a table row no page break is taken.
        /// </summary>
        private double LayOut(XElement element, Style inherited, double x, double width, double y, bool draw, bool inRow)
        {
            var style = inherited.For(element);
            y += Length(element, "space-before", 0);
            switch (element.Name.LocalName)
            {
                case "table":
                    y = LayOutTable(element, style, x, width, y, draw, inRow);
                    break;
                case "external-graphic":
                    y = LayOutGraphic(element, x, y, draw);
                    break;
                default:
                    var text = new List<string>();
                    foreach (var node in element.Nodes())
                    {
                        var child = node as XElement;
                        if (child == null)
                        {
                            text.Add(((XText)node).Value);
                        }
                        else if (child.Name.LocalName == "inline")
                        {
                            // An fo:inline gives only its text, so its own font-family, font-size
                            // and font-weight are dropped. A bold inline inside a plain block
                            // comes out plain here, while FO.NET sets it in bold.
                            text.Add(child.Value);
                        }
                        else
                        {
                            y = LayOutText(string.Join(" ", text), style, x, width, y, draw, inRow);
                            text.Clear();
                            y = LayOut(child, style, x, width, y, draw, inRow);
                        }
                    }
                    y = LayOutText(string.Join(" ", text), style, x, width, y, draw, inRow);
                    break;
            }
            return y + Length(element, "space-after", 0);
        }

        private double LayOutText(string text, Style style, double x, double width, double y, bool draw, bool inRow)
        {
            var words = text.Split(new[] { ' ', '\t', '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries);
            if (words.Length == 0)
            {
                return y;
            }
            var font = new XFont(style.Family, style.Size, style.Bold ? XFontStyleEx.Bold : XFontStyleEx.Regular);
            double lineHeight = style.Size * 1.2;
            var line = string.Empty;
            foreach (var word in words)
            {
                var candidate = line.Length == 0 ? word : line + " " + word;
                if (line.Length > 0 && _graphics.MeasureString(candidate, font).Width > width)
                {
                    y = DrawLine(line, font, style, x, width, y, lineHeight, draw, inRow);
                    line = word;
                }
                else
                {
                    line = candidate;
                }
            }
            return DrawLine(line, font, style, x, width, y, lineHeight, draw, inRow);
        }

        private double DrawLine(string line, XFont font, Style style, double x, double width, double y, double lineHeight, bool draw, bool inRow)
        {
            if (!inRow && y + lineHeight > _bottom && y > _top)
            {
                if (draw)
                {
                    NewPage();
                }
                y = _top;
            }
            if (draw)
            {
                double lineWidth = _graphics.MeasureString(line, font).Width;
                double offset = style.Align == "center" ? (width - lineWidth) / 2 : style.Align == "right" || style.Align == "end" ? width - lineWidth : 0;
                _graphics.DrawString(line, font, XBrushes.Black, new XPoint(x + Math.Max(0, offset), y + style.Size));
            }
            return y + lineHeight;
        }

        private double LayOutGraphic(XElement element, double x, double y, bool draw)
        {
            var source = (string)element.Attribute("src") ?? string.Empty;
            double width = Length(element, "width", 0);
            double height = Length(element, "height", 0);
            XImage loaded = null;
            try
            {
                loaded = File.Exists(source) ? XImage.FromFile(source) : null;
            }
            catch (Exception)
            {
                // A picture PDFsharp cannot read is left out, as a missing one is.
            }
            if (loaded == null)
            {
                return y + height;
            }
            using (var image = loaded)
            {
                if (height == 0)
                {
                    height = width == 0 ? image.PointHeight : image.PointHeight * width / image.PointWidth;
                }
                if (width == 0)
                {
                    width = image.PointWidth * height / image.PointHeight;
                }
                if (draw)
                {
                    _graphics.DrawImage(image, x, y, width, height);
                }
            }
            return y + height;
        }

        private double LayOutTable(XElement table, Style style, double x, double width, double y, bool draw, bool inRow)
        {
            var columns = table.Elements(Fo + "table-column").Select(c => Length(c, "column-width", 0)).ToList();
            var rows = table.Elements(Fo + "table-header").Concat(table.Elements(Fo + "table-body"))
                .SelectMany(part => part.Elements(Fo + "table-row").Select(row => new { row, part }));
            foreach (var entry in rows)
            {
                var rowStyle = style.For(entry.part).For(entry.row);
                double height = Math.Max(LayOutRow(entry.row, rowStyle, columns, x, width, y, false) - y, Length(entry.row, "height", 0));
                if (!inRow && y + height > _bottom && y > _top)
                {
                    if (draw)
                    {
                        NewPage();
                    }
                    y = _top;
                }
                if (draw)
                {
                    LayOutRow(entry.row, rowStyle, columns, x, width, y, true);
                }
                y += height;
            }
            return y;
        }

        private double LayOutRow(XElement row, Style style, List<double> columns, double x, double width, double y, bool draw)
        {
            double bottom = y;
            int column = 0;
            foreach (var cell in row.Elements(Fo + "table-cell"))
            {
                double cellWidth = column < columns.Count && columns[column] > 0 ? columns[column] : width - columns.Take(column).Sum();
                bottom = Math.Max(bottom, LayOut(cell, style, x, Math.Max(cellWidth, 1), y, draw, true));
                x += cellWidth;
                column++;
            }
            return bottom;
        }

        /// <summary>
        /// A length attribute in points: cm, mm, in, pt and px (at 96 per inch) are read.
        /// </summary>
        private static double Length(XElement element, string attribute, double defaultPoints)
        {
            var value = element == null ? null : (string)element.Attribute(attribute);
            if (string.IsNullOrEmpty(value))
            {
                return defaultPoints;
            }
            var units = new Dictionary<string, double> { { "cm", 72 / 2.54 }, { "mm", 72 / 25.4 }, { "in", 72 }, { "pt", 1 }, { "px", 0.75 } };
            value = value.Trim();
            foreach (var unit in units)
            {
                if (value.EndsWith(unit.Key, StringComparison.OrdinalIgnoreCase))
                {
                    return double.Parse(value.Substring(0, value.Length - unit.Key.Length), CultureInfo.InvariantCulture) * unit.Value;
                }
            }
            double points;
            // A length in em or a percentage parses as neither a known unit nor a plain number, so
            // it falls back to the default. FO.NET instead resolves em against the font size.
            return double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, out points) ? points : defaultPoints;
        }

        /// <summary>
        /// The inherited text properties: font family, size and weight, and alignment.
        /// </summary>
        private sealed class Style
        {
            public string Family = "Arial";
            public double Size = 10;
            public bool Bold;
            public string Align = "left";

            public Style For(XElement element)
            {
                var style = (Style)MemberwiseClone();
                style.Family = (string)element.Attribute("font-family") ?? Family;
                style.Size = Length(element, "font-size", Size);
                var weight = (string)element.Attribute("font-weight");
                style.Bold = weight == null ? Bold : weight == "bold" || weight == "bolder" || weight == "700" || weight == "800" || weight == "900";
                style.Align = (string)element.Attribute("text-align") ?? Align;
                return style;
            }
        }
    }
}
