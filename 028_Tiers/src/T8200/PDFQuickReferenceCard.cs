/*
 * Builds a printable quick reference card for one radio device by assembling XSL-FO tables, blocks
 * and images on an A4Page and then writing that page to a file. Generate picks one of three layout
 * builders from the device id. Each builder first adds a title header and then lays out key labels
 * around a device picture, using fixed column widths and pixel row heights to set where each label
 * sits. The labels come from resolver methods that read the tier's current provider. The portable
 * builder also appends a table for the 16-way selector, whose shape depends on whether the tier is
 * trunked and how the 3-way selector is assigned.
 */
using System;
using Garteno.DataSchema;
using Garteno.XPA;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using XpaCore.XslFoGenerator;

namespace Tiers.T8200
{
    /// <summary>
    /// Base for cards rendered to PDF. It holds the three card titles, the picture file names and a
    /// shared empty block, and leaves the rest of QuickReferenceCard to derived classes.
    /// </summary>
    public abstract class PDFQuickReferenceCard : QuickReferenceCard
    {
        /// <summary>
        /// Stores the header titles used by the portable, standard mobile and handheld layouts, in
        /// that order.
        /// </summary>
        public PDFQuickReferenceCard(string portableTitle, string mobileTitle, string hhchTitle)
        {
            _portableTitle = portableTitle;
            _mobileTitle = mobileTitle;
            _hhchTitle = hhchTitle;
        }

        /// <summary>
        /// Base-class entry point; it supplies a new A4Page so callers that do not need their own
        /// page get a fresh one per call.
        /// </summary>
        public override bool Generate(Itier tier, string path, DeviceId tierDeviceID, PortableType portableType)
        {
            return Generate(tier, path, tierDeviceID, portableType, new A4Page());
        }

        /// <summary>
        /// Dispatches on the device id. Any id other than the three handled ones returns false
        /// without adding content or writing the page. Otherwise the result is whatever WritePage
        /// returns.
        /// </summary>
        public bool Generate(Itier tier, string path, DeviceId tierDeviceID, PortableType portableType, A4Page page)
        {
            if (tierDeviceID == DeviceId.Portable)
                return GeneratePortableQRC(tier, path, portableType, page);
            if (tierDeviceID == DeviceId.MobileStandard)
                return GenerateTmbStandardQRC(tier, path, page);
            if (tierDeviceID == DeviceId.MobileHandheldCH)
                return GenerateTmbHandHeldQRC(tier, path, page);

            return false;
        }

        /// <summary>
        /// Adds the header, then a main section chosen by portable type, then the 16-way selector
        /// section. TsbmPortable, and any type not listed in the switch, gets no main section, but
        /// the selector section is still added.
        /// </summary>
        private bool GeneratePortableQRC(Itier tier, string outFilename, PortableType portableType, A4Page page)
        {
            page.AddChild(CreateQuickReferenceCardHeader(_portableTitle));

            switch (portableType)
            {
                case PortableType.TpaPortable:
                    CreateMainTpaSection(tier, page);
                    break;
                case PortableType.TpdPortable:
                    CreateMainTpdSection(tier, page);
                    break;
                case PortableType.TsbmPortable:
                    break;
            }

            Create16x3WsSection(tier, page);

            return page.WritePage(outFilename);
        }

        /// <summary>
        /// Two-column header table: a 135-wide cell for the banner image and a 400-wide cell for
        /// the title. Fixed layout keeps those widths regardless of content.
        /// </summary>
        protected FoTable CreateQuickReferenceCardHeader(string titleText)
        {
            int[] columnWidths = new int[] { 135, 400 };
            FoTable table = new FoTable(columnWidths);
            table.AddAttribute("text-align", "center").AddAttribute("table-layout", "fixed");

            FoTableRow row = new FoTableRow();
            row.AddCell(new FoBlock().AddChild(new FoExternalGraphic(ResolveImagePath("banner.png")).AddAttribute("width", "69px").AddAttribute("height", "45px")));
            // The 8mm space before the title pushes it down to sit beside the 45px-high banner
            // image.
            row.AddCell(new FoBlock().AddText(titleText).AddAttribute("space-before", "8mm").AddAttribute("font-size", "20pt").AddAttribute("text-align", "left").AddAttribute("font-family", "Arial"));

            table.AddBodyRow(row);

            return table;
        }

        /// <summary>
        /// Returns a single row whose one cell nests a one-column table. The nested table's header
        /// names what the 3-way selector is assigned to, resolved from the assignment id with index
        /// 1.
        /// </summary>
        private FoTableRow CreateThreeWaySelectorTableRow(Itier tier)
        {
            FoTableRow row = new FoTableRow();

            Int32[] columnWidth = { 200 };
            FoTable table = new FoTable(columnWidth);

            String uiidAssignmentType = GetThreeWaySelectorAssignmentUiid(tier);

            table.AddHeaderRow(CreateTextTableRow(Resources.ThreeWaySelector + ": " + ResolveUiidDisplayName(tier.CurrentProvider, uiidAssignmentType, 1), true));
            table.AddHeaderAttribute("font-weight", "bold");
            // For the three zone and group assignment types, the nested table lists positions A, B
            // and C, with names for 3-way positions 1, 2 and 3. Any other assignment leaves the
            // nested table with only its header; the outer row is then given a fixed 36px height
            // with its content aligned to the bottom.
            switch (GetThreeWaySelectorAssignmentType(tier))
            {
                case iohp_portable3WayAssignment_t.iohp_portable3WayAssignment_2Zones:
                case iohp_portable3WayAssignment_t.iohp_portable3WayAssignment_4AB_Groups:
                case iohp_portable3WayAssignment_t.iohp_portable3WayAssignment_AB_Zones:
                    {
                        // Position_Tk0_ is a format string with a {0} slot that "A" fills; the
                        // resolved name is appended after formatting.
                        table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Position_Tk0_ + ": ", "A") + Resolve3wsPositionDisplayName(tier, 1), true));
                        table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Position_Tk0_ + ": ", "B") + Resolve3wsPositionDisplayName(tier, 2), true));
                        table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Position_Tk0_ + ": ", "C") + Resolve3wsPositionDisplayName(tier, 3), true));
                    }
                    break;

                default:
                    {
                        row.AddAttribute("height", "36px");
                        row.AddAttribute("display-align", "after");
                    }
                    break;
            }

            row.AddCell(new FoBlock().AddChild(table));

            return row;
        }

        /// <summary>
        /// TPD layout: a three-column table whose middle cell holds the device picture. Instead of
        /// placing each label as its own row, the left and right label columns are built as two
        /// separate nested tables.
        /// </summary>
        private void CreateMainTpdSection(Itier tier, A4Page page)
        {
            Int32[] columnWidths = new Int32[] { 200, 144, 200 };
            FoTable table = new FoTable(columnWidths);
            table.AddAttribute("table-layout", "fixed").AddAttribute("space-after", "5mm").AddAttribute("font-size", "8pt");

            FoTableRow row = new FoTableRow();
            row.AddCell(EmptyBlock);
            FoExternalGraphic graphic = new FoExternalGraphic(ResolveImagePath(_tpdPortableImageFileName));
            graphic.AddAttribute("background-color", "white").AddAttribute("height", "400px");
            // number-rows-spanned is set on the cell that AddCell returns. The picture therefore
            // occupies the middle column for 21 rows.
            row.AddCell(new FoBlock()
                .AddChild(graphic).AddAttribute("background-color", "white"))
                .AddAttribute("number-rows-spanned", "21");
            row.AddCell(EmptyBlock);

            table.AddAttribute("background-color", "white");

            table.AddBodyRow(row);

            FoTableRow row2 = new FoTableRow();
            // Because the spanned picture still fills the middle column, XSL-FO places these two
            // cells in the first and third columns, on either side of the image.
            row2.AddCell(new FoBlock().AddChild(CreateLeftTable(tier)));
            row2.AddCell(new FoBlock().AddChild(CreateRightTable(tier)));

            table.AddBodyRow(row2);

            page.AddChild(table);
        }

        /// <summary>
        /// Left-hand label column for the TPD picture. Each row's pixel height is the vertical gap
        /// to the next control, so changing one height shifts every label below it. All labels are
        /// right-aligned to sit against the picture.
        /// </summary>
        private FoTable CreateLeftTable(Itier tier)
        {
            Int32[] columnWidths = new Int32[] { 200 };
            FoTable table = new FoTable(columnWidths);
            table.AddAttribute("table-layout", "fixed").AddAttribute("space-after", "5mm").AddAttribute("font-size", "8pt");

            table.AddBodyRow(CreateEmptyTableRow(44));
            // The key number fills Key_Tk0_'s {0} slot before the resolved name is appended, so
            // key 5 yields the formatted key label, ": ", then the function name.
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": ", 5) + ResolveFunctionKeyDisplayName(tier, 5), true, false, 26));
            table.AddBodyRow(CreateTextTableRow(Resources.ExternalPtt, true, false, 72));
            // This row has no height of its own; its height comes from the 3-way selector row,
            // which is one header line plus three position lines, or a fixed 36px.
            table.AddBodyRow(CreateThreeWaySelectorTableRow(tier));
            table.AddBodyRow(CreateEmptyTableRow(29));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": ", 2) + ResolveFunctionKeyDisplayName(tier, 2), true, false, 34));
            table.AddBodyRow(CreateTextTableRow(Resources.Ptt, true, false, 30));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": ", 3) + ResolveFunctionKeyDisplayName(tier, 3), true, false, 23));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": ", 4) + ResolveFunctionKeyDisplayName(tier, 4), true, false, 21));
            table.AddBodyRow(CreateTextTableRow(Resources.Left_Selection_Key + ": " + ResolveSoftKeyDisplayName(tier, qrc_softKey_t.LeftSelectionKey), true));
            table.AddBodyRow(CreateEmptyTableRow(30));

            return table;
        }

        /// <summary>
        /// Right-hand label column: a 185px blank row, then key 1, the right selection key and the
        /// up/down keys. These are left-aligned with a 2px margin so they start just after the
        /// picture.
        /// </summary>
        private FoTable CreateRightTable(Itier tier)
        {
            Int32[] columnWidths = new Int32[] { 200 };
            FoTable table = new FoTable(columnWidths);
            table.AddAttribute("table-layout", "fixed").AddAttribute("space-after", "5mm").AddAttribute("font-size", "8pt");

            table.AddBodyRow(CreateEmptyTableRow(185));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": ", 1) + ResolveFunctionKeyDisplayName(tier, 1), false, true, 103));
            table.AddBodyRow(CreateTextTableRow(Resources.Right_Selection_Key + ": " + ResolveSoftKeyDisplayName(tier, qrc_softKey_t.RightSelectionKey), false, true, 21));
            // Height 0 is not null, so the row still gets an explicit "0px" height.
            table.AddBodyRow(CreateTextTableRow(Resources.Up_Down_Keys + ": " + ResolveSoftKeyDisplayName(tier, qrc_softKey_t.Up_Down_Key), false, true, 0));

            return table;
        }

        /// <summary>
        /// TPA layout: one table whose first row holds the picture, spanning 22 rows in the middle
        /// column. Each following single-cell row therefore lands in the first column, stacking all
        /// labels on the left with pixel heights as spacing.
        /// </summary>
        private void CreateMainTpaSection(Itier tier, A4Page page)
        {
            Int32[] columnWidths = new Int32[] { 200, 144, 200 };
            FoTable table = new FoTable(columnWidths);
            table.AddAttribute("table-layout", "fixed").AddAttribute("space-after", "5mm").AddAttribute("font-size", "8pt");

            FoTableRow row = new FoTableRow();
            row.AddCell(EmptyBlock);
            FoExternalGraphic graphic = new FoExternalGraphic(ResolveImagePath(_tpaPortableImageFileName));
            graphic.AddAttribute("background-color", "white").AddAttribute("height", "400px");
            row.AddCell(new FoBlock()
                .AddChild(graphic).AddAttribute("background-color", "white"))
                .AddAttribute("number-rows-spanned", "22");
            row.AddCell(EmptyBlock);

            table.AddAttribute("background-color", "white");

            table.AddBodyRow(row);
            table.AddBodyRow(CreateEmptyTableRow(24));
            // Key 6 carries the OnCustomAcc text in brackets. The bracket part is joined into the
            // format string before formatting, so the {0} slot still receives 6.
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + " [" + Resources.OnCustomAcc + "]: ", 6) + ResolveFunctionKeyDisplayName(tier, 6), true, false, 21));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": ", 5) + ResolveFunctionKeyDisplayName(tier, 5), true, false, 28));
            table.AddBodyRow(CreateTextTableRow(Resources.ExternalPtt, true, false, 54));
            table.AddBodyRow(CreateThreeWaySelectorTableRow(tier));
            table.AddBodyRow(CreateEmptyTableRow(26));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": ", 1) + ResolveFunctionKeyDisplayName(tier, 1), true, false, 28));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": ", 2) + ResolveFunctionKeyDisplayName(tier, 2), true, false, 21));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": ", 3) + ResolveFunctionKeyDisplayName(tier, 3), true, false, 25));
            table.AddBodyRow(CreateTextTableRow(Resources.Ptt, true, false, 19));
            table.AddBodyRow(CreateTextTableRow(Resources.Right_Selection_Key + ": " + ResolveSoftKeyDisplayName(tier, qrc_softKey_t.RightSelectionKey), true, false, 19));
            table.AddBodyRow(CreateTextTableRow(Resources.Left_Selection_Key + ": " + ResolveSoftKeyDisplayName(tier, qrc_softKey_t.LeftSelectionKey), true, false, 24));
            table.AddBodyRow(CreateTextTableRow(Resources.Up_Down_Keys + ": " + ResolveSoftKeyDisplayName(tier, qrc_softKey_t.Up_Down_Key), true, false, 21));

            page.AddChild(table);
        }

        /// <summary>
        /// Adds the 16-way selector section. A trunked tier reads the assignment from the iohp
        /// options item; otherwise it reads the hw options item, each with its own field name.
        /// </summary>
        private void Create16x3WsSection(Itier tier, A4Page page)
        {
            String assignmentType = null;
            IdbItem item = null;


            // IsTrunked is checked twice: once here to pick the item and field, and again below to
            // decide whether the 3-way columns are shown.
            if (IsTrunked(tier))
            {
                item = tier.CurrentProvider.Items[(uint)DataSchema.DSDBM_TID_iohp_options];
                assignmentType = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED";
            }

            else
            {
                item = tier.CurrentProvider.Items[(uint)DataSchema.DSDBM_TID_hw_options];
                assignmentType = "DSDBM_16WAY_SELECTOR_ASSIGNMENT";
            }

            Boolean show3ws = false;
            if (IsTrunked(tier))
            {
                // When trunked, the 3-way columns appear only if both the 3-way and the 16-way
                // selectors use zones or workgroups. When not trunked, only the 3-way selector is
                // checked.
                show3ws = IsThreeWaySelectorUsingZonesOrWorkgroups(tier) && Is16WsUsingZonesOrWorkgroups(tier);
            }

            else
            {
                show3ws = IsThreeWaySelectorUsingZonesOrWorkgroups(tier);
            }

            // With no 16-way assignment, the section is a single line naming the assignment, and
            // no table is built.
            if (item.Fields[assignmentType].ValueLong == (Int32)iohp_16WaySelectorAssignment_t.iohp_16WaySelectorAssignment_None)
            {
                page.AddChild(new FoBlock().AddText(Resources.SixteenWaySelector + ": " + ResolveUiidDisplayName(tier.CurrentProvider, assignmentType, 1)));
                return;
            }

            // Column count must match the cells added per row: number plus three 3-way positions
            // (four columns), or number plus one position (two columns).
            Int32[] columnWidths = null;

            if (show3ws)
            {
                columnWidths = new Int32[] { 100, 100, 100, 100 };
            }

            else
            {
                columnWidths = new Int32[] { 100, 100 };
            }

            FoTable table = new FoTable(columnWidths);
            // Each column gets a left border so the cells of the grid are separated.
            foreach (FoTableColumn column in table.Columns)
                column.AddAttribute("border-left", "solid black 1px");

            {
                // The header row has a "Position" label and then one name per 3-way position
                // shown, which is one name or three.
                FoTableRow row = new FoTableRow();
                {
                    {
                        FoBlock block = new FoBlock();
                        block.AddText(Resources.Position);
                        row.AddCell(block);
                    }
                    {
                        row.AddCell(new FoBlock().AddText(Resolve3wsPositionDisplayName(tier, 1)));
                    }
                    if (show3ws)
                    {
                        row.AddCell(new FoBlock().AddText(Resolve3wsPositionDisplayName(tier, 2)));
                        row.AddCell(new FoBlock().AddText(Resolve3wsPositionDisplayName(tier, 3)));
                    }

                    // Bold is applied to the header row only; the body rows keep the default
                    // weight.
                    row.AddAttribute("font-weight", "bold");

                    table.AddHeaderRow(row);
                }
                table.AddHeaderAttribute("border", "solid black 1px")
                    .AddAttribute("border", "solid black 1px")
                    .AddAttribute("text-align", "center")
                    .AddAttribute("table-layout", "fixed")
                    .AddAttribute("font-family", "Arial")
                    .AddAttribute("font-size", "10pt");
                {
                    int amountOfColumns = 0;

                    if (show3ws)
                    {
                        amountOfColumns = 3;
                    }

                    else
                    {
                        amountOfColumns = 1;
                    }

                    {
                        {
                            // One body row for each 16-way position, from 1 to 16: the position
                            // number, then one name per 3-way position. With show3ws true this
                            // makes 16 rows of 4 cells, and 48 resolved names.
                            for (int i = 1; i <= 16; i++)
                            {
                                FoTableRow row = new FoTableRow();
                                row.AddCell(new FoBlock().AddText(i.ToString()));
                                {
                                    for (int j = 1; j <= amountOfColumns; j++)
                                    {
                                        row.AddCell(new FoBlock().AddText(Resolve16WsPositionDisplayName(tier, i, j)));
                                    }
                                }
                                table.AddBodyRow(row);
                            }
                        }
                    }
                    // Wraps the grid in a two-column table. A 70-wide empty first column indents
                    // the grid, and the header holds the bold 18pt section title.
                    FoTable wrapper = new FoTable(new int[] { 70, 400 });
                    {
                        FoTableRow row = new FoTableRow();
                        row.AddCell(EmptyBlock);
                        row.AddCell(new FoBlock().AddText(Resources.SixteenWaySelector));
                        wrapper.AddHeaderAttribute("font-size", "18pt").AddHeaderAttribute("font-weight", "bold").AddHeaderAttribute("text-align", "left").AddHeaderAttribute("space-after", "3mm");
                        wrapper.AddHeaderRow(row);
                        // The same variable is reused for the wrapper's body row, which carries
                        // the grid itself.
                        row = new FoTableRow();
                        row.AddCell(EmptyBlock);
                        row.AddCell(new FoBlock().AddChild(table));
                        wrapper.AddBodyRow(row);
                        page.AddChild(wrapper);
                    }
                }
            }
        }

        /// <summary>
        /// A row with no cells that only takes up vertical space; for example, 44 gives the height
        /// "44px".
        /// </summary>
        private FoTableRow CreateEmptyTableRow(Int32 height)
        {
            FoTableRow row = new FoTableRow();

            row.AddAttribute("height", String.Format("{0}px", height));

            return row;
        }

        /// <summary>
        /// Shorthand that never left-aligns and leaves the row height to its content.
        /// </summary>
        private FoTableRow CreateTextTableRow(String text, Boolean rightAlign)
        {
            return CreateTextTableRow(text, rightAlign, false, null);
        }

        /// <summary>
        /// Text is added only through one of the alignment branches, so a call with both flags
        /// false yields a row holding an empty cell.
        /// </summary>
        private FoTableRow CreateTextTableRow(String text, Boolean rightAlign, Boolean leftAlign, Int32? height)
        {
            FoBlock cell1 = new FoBlock();

            if (rightAlign)
            {
                cell1.AddText(text);
                cell1.AddAttribute("text-align", "right");
            }

            if (leftAlign)
            {
                cell1.AddText(text);
                cell1.AddAttribute("text-align", "left");
                // The 2px margin keeps left-aligned text off the edge of whatever sits to its
                // left.
                cell1.AddAttribute("margin-left", "2px");
            }

            FoTableRow row = new FoTableRow();
            row.AddCell(cell1);

            // A null height adds no height attribute, so the row sizes to its text.
            if (height != null)
            {
                row.AddAttribute("height", String.Format("{0}px", height));
            }

            return row;
        }

        /// <summary>
        /// Centered, wrapping cell used for labels that sit above or below buttons in the mobile
        /// layout.
        /// </summary>
        private FoBlock CreateCenteredTextBlock(String text)
        {
            FoBlock result = new FoBlock();
            result.AddText(text);
            result.AddAttribute("text-align", "center");
            result.AddAttribute("wrap-option", "wrap");

            return result;
        }

        /// <summary>
        /// Standard mobile layout, stacked vertically inside one block placed 7cm down: the header,
        /// a row of soft-key labels, the device picture, and then a row of function-key labels.
        /// </summary>
        private bool GenerateTmbStandardQRC(Itier tier, string outFilename, A4Page page)
        {
            FoBlock foBlock = new FoBlock();
            foBlock.AddAttribute("space-before", "7cm").AddAttribute("display-align", "center").AddChild(CreateQuickReferenceCardHeader(_mobileTitle));

            // Five columns: spacer, left selection key, spacer, up/down keys and right selection
            // key. The widths set the horizontal position of each label over its button.
            Int32[] columnWidths = new Int32[] { 10, 160, 12, 140, 138 };
            FoTable table = new FoTable(columnWidths);
            table.AddAttribute("table-layout", "fixed");

            FoTableRow row = new FoTableRow();
            // The row is bottom-aligned, so labels that wrap to more lines still end level, just
            // above the picture.
            row.AddAttribute("display-align", "after");

            row.AddCell(EmptyBlock);
            row.AddCell(CreateCenteredTextBlock(ResolveSoftKeyDisplayName(tier, qrc_softKey_t.LeftSelectionKey)));
            row.AddCell(EmptyBlock);
            row.AddCell(CreateCenteredTextBlock(ResolveSoftKeyDisplayName(tier, qrc_softKey_t.Up_Down_Key)));
            row.AddCell(CreateCenteredTextBlock(ResolveSoftKeyDisplayName(tier, qrc_softKey_t.RightSelectionKey)));
            table.AddBodyRow(row);

            foBlock.AddChild(table);

            // The picture sits in a 400-wide column after a 40-wide empty one.
            table = new FoTable(new int[] { 40, 400 });
            table.AddAttribute("table-layout", "fixed");

            row = new FoTableRow();

            row.AddCell(EmptyBlock);

            FoExternalGraphic graphic = new FoExternalGraphic(ResolveImagePath(_mobileImageFileName));
            graphic.AddAttribute("background-color", "white");

            FoBlock block = new FoBlock();
            block.AddChild(graphic);

            row.AddCell(block);

            table.AddBodyRow(row);

            foBlock.AddChild(table);

            // Labels for function keys 1 to 4 sit under the picture. Empty 15- and 50-wide columns
            // space keys 3 and 4 to match the buttons.
            Int32[] columnWidths2 = new Int32[] { 100, 100, 15, 105, 50, 110 };
            table = new FoTable(columnWidths2);
            table.AddAttribute("table-layout", "fixed");

            row = new FoTableRow();

            row.AddCell(CreateCenteredTextBlock(ResolveFunctionKeyDisplayName(tier, 1)));
            row.AddCell(CreateCenteredTextBlock(ResolveFunctionKeyDisplayName(tier, 2)));
            row.AddCell(EmptyBlock);
            row.AddCell(CreateCenteredTextBlock(ResolveFunctionKeyDisplayName(tier, 3)));
            row.AddCell(EmptyBlock);
            row.AddCell(CreateCenteredTextBlock(ResolveFunctionKeyDisplayName(tier, 4)));

            table.AddBodyRow(row);

            foBlock.AddChild(table);

            page.AddChild(foBlock);

            return page.WritePage(outFilename);
        }

        /// <summary>
        /// Handheld layout: the label column (240 wide), a 5-wide gap, and the picture in the third
        /// column spanning 24 rows. Each following single-cell row adds its label in the first
        /// column beside the picture, with row heights as spacing.
        /// </summary>
        private bool GenerateTmbHandHeldQRC(Itier tier, string outFileName, A4Page page)
        {
            FoBlock foBlock = new FoBlock();
            foBlock.AddAttribute("space-before", "6cm").AddChild(CreateQuickReferenceCardHeader(_hhchTitle));

            Int32[] columnWidths = new Int32[] { 240, 5, 163 };
            FoTable table = new FoTable(columnWidths);
            table.AddAttribute("table-layout", "fixed").AddAttribute("space-after", "5mm").AddAttribute("font-size", "9pt");

            FoTableRow row = new FoTableRow();

            FoBlock cell = new FoBlock();
            cell.AddText(Resources.Power_OnOff);
            // AddCell returns the added cell, so the right alignment applies to the power label's
            // cell.
            row.AddCell(cell).AddAttribute("text-align", "right");
            row.AddCell(EmptyBlock);

            FoExternalGraphic graphic = new FoExternalGraphic(ResolveImagePath(_hhchImageFileName));
            graphic.AddAttribute("background-color", "white");
            row.AddCell(new FoBlock().AddChild(graphic).AddAttribute("background-color", "white"))
                .AddAttribute("number-rows-spanned", "24")
                .AddAttribute("padding-top", "2px");

            table.AddBodyRow(row);
            table.AddBodyRow(CreateEmptyTableRow(6));
            // Here the ": {1}" suffix is joined to Key_Tk0_ first; the key number then fills {0}
            // and the resolved name fills {1} in one Format call.
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": {1}", 1, ResolveFunctionKeyDisplayName(tier, 1)), true, false, 21));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": {1}", 2, ResolveFunctionKeyDisplayName(tier, 2)), true, false, 20));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": {1}", 3, ResolveFunctionKeyDisplayName(tier, 3)), true, false, 21));
            table.AddBodyRow(CreateTextTableRow(Resources.Ptt, true, false, 15));
            // Joining "{0}" onto the label makes the resolved soft-key name the single format
            // argument.
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Right_Selection_Key + ": " + "{0}", ResolveSoftKeyDisplayName(tier, qrc_softKey_t.RightSelectionKey)), true, false, 16));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Left_Selection_Key + ": " + "{0}", ResolveSoftKeyDisplayName(tier, qrc_softKey_t.LeftSelectionKey)), true, false, 17));
            table.AddBodyRow(CreateTextTableRow(String.Format("{0}: {1}", Resources.Up_Down_Keys, ResolveSoftKeyDisplayName(tier, qrc_softKey_t.Up_Down_Key)), true, false, 15));
            // The 64px row leaves room for the volume control on the picture before the next
            // label.
            table.AddBodyRow(CreateTextTableRow(Resources.VolumeControl, true, false, 64));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": {1}", 4, ResolveFunctionKeyDisplayName(tier, 4)), true, false, 21));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": {1}", 5, ResolveFunctionKeyDisplayName(tier, 5)), true, false, 25));
            table.AddBodyRow(CreateTextTableRow(String.Format(Resources.Key_Tk0_ + ": {1}", 6, ResolveFunctionKeyDisplayName(tier, 6)), true, false, 21));

            foBlock.AddChild(table);

            page.AddChild(foBlock);

            return page.WritePage(outFileName);
        }

        /// <summary>
        /// A single block instance added as the filler for every empty cell across all layouts.
        /// </summary>
        private readonly FoBlock EmptyBlock = new FoBlock();

        private String _portableTitle = null;
        private String _mobileTitle = null;
        private String _hhchTitle = null;

        /// <summary>
        /// Picture file names passed to ResolveImagePath for the TPA and TPD portables, the
        /// standard mobile and the handheld layouts.
        /// </summary>
        private String _tpaPortableImageFileName = "QRC_TP9100.png";
        private String _tpdPortableImageFileName = "QRC_TP9300.png";
        private String _mobileImageFileName = "QRC_TM9100.png";
        private String _hhchImageFileName = "QRC_TM9100HHCH.png";
    }
}
