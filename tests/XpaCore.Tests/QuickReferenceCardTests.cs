/*
 * Builds XSL-FO pages from tables, blocks and graphics and checks what comes out. One page is
 * written to a PDF whose extracted text is searched. Another is only serialised, so its XML can be
 * inspected. The Row helper turns two strings into a two-cell row used for both header and body
 * rows.
 */
using System.IO;
using System.Linq;
using XpaCore.XslFoGenerator;
using Xunit;

namespace XpaCore.Tests
{
    public class QuickReferenceCardTests
    {
        [Fact]
        public void APageWithTablesIsWrittenAsAPdfWithItsText()
        {
            // As the tiers' quick reference cards build it: a title table, then a table of keys.
            var page = new A4Page();
            var header = new FoTable(new[] { 135, 400 });
            header.AddAttribute("table-layout", "fixed");
            var title = new FoTableRow();
            title.AddCell(new FoBlock());
            title.AddCell((FoBlock)new FoBlock().AddText("Quick Reference Card & Keys").AddAttribute("font-size", "20pt"));
            header.AddBodyRow(title);
            page.AddChild(header);

            var keys = new FoTable(new[] { 200, 200 });
            keys.AddHeaderRow(Row("Key", "Function"));
            keys.AddHeaderAttribute("font-weight", "bold");
            // Forty key rows make the table long, and asserting on the last one checks that rows
            // far down the table still reach the output.
            for (int key = 1; key <= 40; key++)
            {
                keys.AddBodyRow(Row("Key " + key, "Scan group " + key));
            }
            page.AddChild(keys);

            var pdf = Path.Combine(Path.GetTempPath(), "QuickReferenceCardTests.pdf");
            Assert.True(page.WritePage(pdf));

            // A PDF file starts with the ASCII bytes %PDF, so this confirms the output is a PDF
            // before PdfPig parses it.
            Assert.Equal("%PDF", System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(pdf), 0, 4));
            using (var document = UglyToad.PdfPig.PdfDocument.Open(pdf))
            {
                // Text from all pages is joined, so the assertions hold wherever the renderer
                // breaks the key table across pages.
                var text = string.Join(" ", document.GetPages().Select(p => p.Text));
                Assert.Contains("Quick Reference Card & Keys", text);
                Assert.Contains("Function", text);
                Assert.Contains("Scan group 40", text);
            }
        }

        [Fact]
        public void APictureInAFolderWithAnAmpersandKeepsItsPathInTheDocument()
        {
            // The folder is never created and only the path string is used. The ampersand has to
            // survive being written into the document's XML and read back through XDocument.Parse
            // unchanged.
            var picture = Path.Combine(Path.GetTempPath(), "R&D", "banner.png");
            var page = new A4Page();
            page.AddChild(new FoBlock().AddChild(new FoExternalGraphic(picture)));

            var document = System.Xml.Linq.XDocument.Parse(page.GetDocument());

            Assert.Equal(picture, document.Descendants().Single(e => e.Name.LocalName == "external-graphic").Attribute("src").Value);
        }

        private static FoTableRow Row(string left, string right)
        {
            var row = new FoTableRow();
            row.AddCell((FoBlock)new FoBlock().AddText(left));
            row.AddCell((FoBlock)new FoBlock().AddText(right));
            return row;
        }
    }
}
