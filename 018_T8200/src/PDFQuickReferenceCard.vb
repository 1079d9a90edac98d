Imports Garteno.XpaPublicInterface
Imports Types
Imports XpaCore
Imports XpaCore.CommonTier
Imports XpaCore.XslFoGenerator
Imports TerminalSupportSoftwareResources
Imports TerminalSupportSoftwareResources.Properties.Resources

Public Class PDFQuickReferenceCard
    Inherits QuickReferenceCard

    Private _tpaPortableImageFileName As String = "QRC_TP9100.png"
    Private _tpdPortableImageFileName As String = "QRC_TP9300.png"
    Private _mobileImageFileName As String = "QRC_TM9100.png"
    Private _hhchImageFileName As String = "QRC_TM9100HHCH.png"
    Private _portableTitle As String
    Private _mobileTitle As String
    Private _hhchTitle As String
    ''' <summary>
    ''' The same instance is placed in many cells across all layouts. This class never gives it
    ''' text or attributes.
    ''' </summary>
    Private ReadOnly EmptyBlock As New FoBlock

    Public Sub New(ByVal portableTitle As String, ByVal mobileTitle As String, ByVal hhchTitle As String)
        _portableTitle = portableTitle
        _mobileTitle = mobileTitle
        _hhchTitle = hhchTitle
    End Sub

    Public Overrides Function Generate(ByVal tier As Itier, ByVal path As String,
                                       ByVal tierDeviceID As DeviceId, ByVal portableType As PortableType) As Boolean
        ' Each call gets a fresh A4 page, so output from one card never carries into the next.
        Return Generate(tier, path, tierDeviceID, portableType, New A4Page)
    End Function

    Public Overloads Function Generate(ByVal tier As Itier, ByVal path As String,
                                       ByVal tierDeviceID As DeviceId, ByVal portableType As PortableType, ByVal page As A4Page) As Boolean
        ' An unknown device type returns False and writes nothing.
        Select Case tierDeviceID
            Case DeviceId.Portable
                Return GeneratePortableQRC(tier, path, portableType, page)
            Case DeviceId.StandardHead
                Return GenerateTmbStandardQRC(tier, path, page)
            Case DeviceId.HandHeldControlHead
                Return GenerateTmbHandHeldQRC(tier, path, page)
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Header first, then the picture table, then the sixteen-way section. The page is written
    ''' only after all three are added, and the result of the write is returned.
    ''' </summary>
    Private Function GeneratePortableQRC(ByVal tier As Itier, ByVal outFilename As String,
                                         ByVal cardPortableType As PortableType, ByVal page As A4Page) As Boolean
        page.AddChild(CreateQuickReferenceCardHeader(_portableTitle))
        ' A portable type other than Tpa or Tpd gets only the header and the sixteen-way
        ' section.
        Select Case cardPortableType
            Case PortableType.Tpa
                CreateMainTpaSection(tier, page)
            Case PortableType.Tpd
                CreateMainTpdSection(tier, page)
        End Select

        Create16x3WsSection(tier, page)

        Return page.WritePage(outFilename)
    End Function

    ''' <summary>
    ''' Banner image on the left and title on the right. The fixed layout keeps the column
    ''' widths whatever the title length.
    ''' </summary>
    Protected Function CreateQuickReferenceCardHeader(ByVal titleText As String) As FoTable
        Dim columnWidths() As Integer = {135, 400}
        Dim headerTable As New FoTable(columnWidths)

        headerTable.AddAttribute("text-align", "center").AddAttribute("table-layout", "fixed")

        Dim tableRow As New FoTableRow

        tableRow.AddCell(
            New FoBlock().AddChild(
                New FoExternalGraphic(ResolveImagePath("banner.png")) _
            .AddAttribute("width", "69px").AddAttribute("height", "45px")))

        tableRow.AddCell(
            New FoBlock().
            AddText(titleText).AddAttribute("space-before", "8mm").AddAttribute("font-size", "20pt").
            AddAttribute("text-align", "left").AddAttribute("font-family", "Arial"))

        headerTable.AddBodyRow(tableRow)
        Return headerTable
    End Function

    Protected Overrides Function GetCustomLabelCombinations(ByVal provider As Iprovider) As IEnumerable(Of CustomLabelCombination)
        Return gobjLocalTier.KeySettings.DmrCustomLabelPairsVirtual(provider)
    End Function

    ''' <summary>
    ''' Builds the three-way selector entry: a heading with the assignment name, and a line for
    ''' each position when that assignment has positions.
    ''' </summary>
    Private Function CreateThreeWaySelectorTableRow(ByVal tier As Itier) As FoTableRow

        Dim threeWaySelectorRow As New FoTableRow
        Dim autoTalkGroupTable As FoTable
        Dim columnWidths() As Integer = {200}

        autoTalkGroupTable = New FoTable(columnWidths)

        Dim threeWaySelectorAssignmentUiid As String = GetThreeWaySelectorAssignmentUiid(tier)

        autoTalkGroupTable.AddHeaderRow(CreateTextTableRow(
            ThreeWaySelector & ": " &
            ResolveUiidDisplayName(tier.CurrentProvider, threeWaySelectorAssignmentUiid, 1), True))

        autoTalkGroupTable.AddHeaderAttribute("font-weight", "bold")

        ' Only talk-group and zone assignments have per-position names to list as A, B and C.
        Select Case GetThreeWaySelectorAssignmentType(tier)
            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS,
                 iohp_portable3Way_ManualTalkGroup,
                 iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES

                autoTalkGroupTable.AddBodyRow(CreateTextTableRow(String.Format(
                    Position_Tk0_ & ": ", "A") &
                    Resolve3wsPositionDisplayName(tier, 1), True))

                autoTalkGroupTable.AddBodyRow(CreateTextTableRow(String.Format(
                    Position_Tk0_ & ": ", "B") &
                    Resolve3wsPositionDisplayName(tier, 2), True))

                autoTalkGroupTable.AddBodyRow(CreateTextTableRow(String.Format(
                    Position_Tk0_ & ": ", "C") &
                    Resolve3wsPositionDisplayName(tier, 3), True))

            ' No position rows here, so the row gets a fixed height with its text at the
            ' bottom. This keeps the labels below it at a steady offset from the picture.
            Case Else
                threeWaySelectorRow.AddAttribute("height", "36px")
                threeWaySelectorRow.AddAttribute("display-align", "after")
        End Select

        threeWaySelectorRow.AddCell(
            New FoBlock().AddChild(autoTalkGroupTable))

        Return threeWaySelectorRow
    End Function


    ''' <summary>
    ''' Three columns: labels on the left, the picture in the middle spanning all rows, labels
    ''' on the right.
    ''' </summary>
    Private Sub CreateMainTpdSection(ByVal tier As Itier, ByVal page As A4Page)
        Dim columnWidths() As Integer = {200, 144, 200}
        Dim mainSelectorTable As New FoTable(columnWidths)

        mainSelectorTable.AddAttribute("table-layout", "fixed").AddAttribute("space-after", "5mm").AddAttribute("font-size", "8pt")

        Dim firstRow As New FoTableRow()
        firstRow.AddCell(EmptyBlock)

        Dim tpa As New FoExternalGraphic(ResolveImagePath(_tpdPortableImageFileName))
        tpa.AddAttribute("background-color", "white").AddAttribute("height", "400px")

        ' The picture cell spans 21 rows: this first row plus the 20 rows added below it.
        ' Adding or removing a row below means changing this count, or the rows past the span
        ' fall under the picture instead of beside it.
        firstRow.AddCell(
            New FoBlock().AddChild(tpa).AddAttribute("background-color", "white")).AddAttribute("number-rows-spanned", "21")

        firstRow.AddCell(EmptyBlock)

        mainSelectorTable.AddAttribute("background-color", "white")
        mainSelectorTable.AddBodyRow(firstRow)

        ' The empty rows are vertical spacers in pixels that line each label up with its key
        ' in the 400px-high picture. Their values only fit this image at this height, so
        ' changing either means retuning them.
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(45))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(Key_Tk0_ & ": ", 5) & ResolveFunctionKeyDisplayName(tier, 5), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(17))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(ExternalPtt, True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(62))
        mainSelectorTable.AddBodyRow(CreateThreeWaySelectorTableRow(tier))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(7))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(Key_Tk0_ & ": ", 1) & ResolveFunctionKeyDisplayName(tier, 1), False))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(13))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(Key_Tk0_ & ": ", 2) & ResolveFunctionKeyDisplayName(tier, 2), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(25))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(TerminalSupportSoftwareResources.Properties.Resources.Ptt, True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(21))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(Key_Tk0_ & ": ", 3) & ResolveFunctionKeyDisplayName(tier, 3), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(6))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(Right_Selection_Key & ": " & ResolveSoftKeyDisplayName(tier, qrc_softKey_t.RightSelectionKey), False))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(Key_Tk0_ & ": ", 4) & ResolveFunctionKeyDisplayName(tier, 4), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(4))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(Up_Down_Keys & ": " & ResolveSoftKeyDisplayName(tier, qrc_softKey_t.Up_Down_Key), False))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(Left_Selection_Key & ": " & ResolveSoftKeyDisplayName(tier, qrc_softKey_t.LeftSelectionKey), True))

        page.AddChild(mainSelectorTable)
    End Sub

    ''' <summary>
    ''' Same layout as the Tpd card, with an extra row for key 6 and different spacer heights
    ''' for its picture.
    ''' </summary>
    Private Sub CreateMainTpaSection(ByVal tier As Itier, ByVal page As A4Page)
        Dim columnWidths() As Integer = {200, 144, 200}
        Dim mainSelectorTable As New FoTable(columnWidths)

        mainSelectorTable.AddAttribute("table-layout", "fixed").AddAttribute("space-after", "5mm").AddAttribute("font-size", "8pt")

        Dim firstRow As New FoTableRow()
        firstRow.AddCell(EmptyBlock)

        Dim tpa As New FoExternalGraphic(ResolveImagePath(_tpaPortableImageFileName))
        tpa.AddAttribute("background-color", "white").AddAttribute("height", "400px")

        firstRow.AddCell(
            New FoBlock().AddChild(tpa).AddAttribute("background-color", "white")).AddAttribute("number-rows-spanned", "22")

        firstRow.AddCell(EmptyBlock)

        mainSelectorTable.AddAttribute("background-color", "white")
        mainSelectorTable.AddBodyRow(firstRow)

        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(46))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(Key_Tk0_ & ": ", 5) & ResolveFunctionKeyDisplayName(tier, 5), True))
        ' Key 6 is listed only on this card and carries the custom accessory note.
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(Key_Tk0_ & " [" & OnCustomAcc & "]: ", 6) & ResolveFunctionKeyDisplayName(tier, 6), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(9))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(ExternalPtt, True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(43))
        mainSelectorTable.AddBodyRow(CreateThreeWaySelectorTableRow(tier))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(28))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(Key_Tk0_ & ": ", 1) & ResolveFunctionKeyDisplayName(tier, 1), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(20))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(Key_Tk0_ & ": ", 2) & ResolveFunctionKeyDisplayName(tier, 2), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(6))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(Key_Tk0_ & ": ", 3) & ResolveFunctionKeyDisplayName(tier, 3), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(22))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(TerminalSupportSoftwareResources.Properties.Resources.Ptt, True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(9))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(Right_Selection_Key & ": " & ResolveSoftKeyDisplayName(tier, qrc_softKey_t.RightSelectionKey), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(11))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(Left_Selection_Key & ": " & ResolveSoftKeyDisplayName(tier, qrc_softKey_t.LeftSelectionKey), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(15))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(Up_Down_Keys & ": " & ResolveSoftKeyDisplayName(tier, qrc_softKey_t.Up_Down_Key), True))


        page.AddChild(mainSelectorTable)
    End Sub

    ''' <summary>
    ''' Prints the sixteen-way selector either as one line naming its assignment or as a table
    ''' of names for each position, with one column per three-way position in use.
    ''' </summary>
    Private Sub Create16x3WsSection(ByVal tier As Itier, ByVal page As A4Page)

        Dim sixteenWsAssignmentField As IdbItem
        Dim sixteenWaySelectorUiid As String

        If IsTrunked(tier) Then
            ' Trunked and conventional programming read the assignment from different items
            ' and fields. The item and field name must be changed as a pair.
            sixteenWsAssignmentField = tier.CurrentProvider.Items(2009)
            sixteenWaySelectorUiid = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"
        Else
            sixteenWsAssignmentField = tier.CurrentProvider.Items(220)
            sixteenWaySelectorUiid = "DSDBM_16WAY_SELECTOR_ASSIGNMENT"
        End If

        Dim using16WsAndThreeWs As Boolean

        If IsTrunked(tier) Then
            ' Trunked radios show the three-way selector columns only when both selectors use
            ' zones or workgroups. Conventional radios check only the three-way selector.
            using16WsAndThreeWs = IsThreeWaySelectorUsingZonesOrWorkgroups(tier) And Is16WsUsingZonesOrWorkgroups(tier)
        Else
            using16WsAndThreeWs = IsThreeWaySelectorUsingZonesOrWorkgroups(tier)
        End If

        ' When the assignment value is 0, only one line naming the assignment is printed and
        ' no position table is built.
        If sixteenWsAssignmentField.Fields(sixteenWaySelectorUiid).ValueLong(1) = 0 Then

            page.AddChild(New FoBlock().AddText(SixteenWaySelector & ": " & ResolveUiidDisplayName(tier.CurrentProvider, sixteenWaySelectorUiid, 1)))
        Else
            Dim columnWidths() As Integer

            If using16WsAndThreeWs Then
                columnWidths = {100, 100, 100, 100}
            Else
                columnWidths = {100, 100}
            End If

            ' Has 4 columns when the three-way positions are shown, otherwise 2.
            Dim threeColumnTable As New FoTable(columnWidths)

            For Each column In threeColumnTable.Columns
                column.AddAttribute("border-left", "solid black 1px")
            Next

            Dim headerRow As New FoTableRow()
            Dim headerBlock As New FoBlock

            headerBlock.AddText(Position)
            headerRow.AddCell(headerBlock)
            ' The header names one column per three-way position, in the order the body cells
            ' are filled.
            headerRow.AddCell(New FoBlock().AddText(Resolve3wsPositionDisplayName(tier, 1)))
            If using16WsAndThreeWs Then
                headerRow.AddCell(New FoBlock().AddText(Resolve3wsPositionDisplayName(tier, 2)))
                headerRow.AddCell(New FoBlock().AddText(Resolve3wsPositionDisplayName(tier, 3)))
            End If
            headerRow.AddAttribute("font-weight", "bold")

            threeColumnTable.AddHeaderRow(headerRow)
            threeColumnTable.AddHeaderAttribute("border", "solid black 1px").AddAttribute("border", "solid black 1px").AddAttribute("text-align", "center").AddAttribute("table-layout", "fixed").AddAttribute("font-family", "Arial").AddAttribute("font-size", "10pt")

            Dim np As Integer

            ' The number of value cells per row must match the columns chosen above: 3 gives 1
            ' + 3 = 4 cells, 1 gives 1 + 1 = 2. A mismatch leaves rows short or overfull.
            If using16WsAndThreeWs Then
                np = 3
            Else
                np = 1
            End If

            ' One row per selector position, 1 to 16. Each row starts with the position
            ' number.
            For index As Integer = 1 To 16

                Dim bodyRow As New FoTableRow

                bodyRow.AddCell(New FoBlock().AddText(index.ToString))
                For selectorPosition As Integer = 1 To np
                    bodyRow.AddCell(New FoBlock().AddText(Resolve16WsPositionDisplayName(tier, index, selectorPosition)))
                Next

                threeColumnTable.AddBodyRow(bodyRow)
            Next

            ' The empty 70-wide first column indents the title and table. The title goes in
            ' the header row.
            Dim layout As New FoTable({70, 400})
            Dim row As New FoTableRow()
            row.AddCell(EmptyBlock)
            row.AddCell(New FoBlock().AddText(SixteenWaySelector))
            layout.AddHeaderAttribute("font-size", "18pt").AddHeaderAttribute("font-weight", "bold").AddHeaderAttribute("text-align", "left").AddHeaderAttribute("space-after", "3mm")
            layout.AddHeaderRow(row)

            row = New FoTableRow()
            row.AddCell(EmptyBlock)
            row.AddCell(New FoBlock().AddChild(threeColumnTable))
            layout.AddBodyRow(row)
            page.AddChild(layout)
        End If
    End Sub

    ''' <summary>
    ''' Used as a spacer between label rows.
    ''' </summary>
    Private Function CreateEmptyTableRow(ByVal height As Integer) As FoTableRow

        Dim emptyTableRow As New FoTableRow

        ' An example: a height of 45 gives "45px". The row has no cells and only adds vertical
        ' space.
        emptyTableRow.AddAttribute("height", String.Format("{0}px", height))

        Return emptyTableRow
    End Function

    ''' <summary>
    ''' Always builds two cells, with the text in only one of them. In the portrait tables the
    ''' middle column is held by the spanned picture, so these two cells land in the outer
    ''' columns. With rightAlign True the text sits left of the picture, pushed against it; with
    ''' False it sits right of the picture with a 2px gap.
    ''' </summary>
    Private Function CreateTextTableRow(ByVal text As String, ByVal rightAlign As Boolean) As FoTableRow
        Dim alignRight As New FoBlock()
        Dim alignLeft As New FoBlock()

        If rightAlign Then
            alignRight.AddText(text)
            alignRight.AddAttribute("text-align", "right")
        Else
            alignLeft.AddText(text)
            alignLeft.AddAttribute("text-align", "left")
            alignLeft.AddAttribute("margin-left", "2px")
        End If

        Dim row As New FoTableRow()
        row.AddCell(alignRight)
        row.AddCell(alignLeft)

        Return row
    End Function

    Private Function CreateCenteredTextBlock(ByVal text As String) As FoBlock
        Dim block As New FoBlock
        block.AddText(text)
        block.AddAttribute("text-align", "center")
        ' Wrapping keeps long key names inside their fixed-width column rather than running
        ' into the next label.
        block.AddAttribute("wrap-option", "wrap")
        Return block
    End Function

    Private Function GenerateTmbStandardQRC(ByVal tier As Itier, ByVal outFilename As String, ByVal page As A4Page) As Boolean
        Dim columnWidths() As Integer
        Dim outerLayoutTable As New FoBlock
        ' The large top space pushes the card down the page, with the header, soft-key labels,
        ' picture and function-key labels stacked in that order.
        outerLayoutTable.AddAttribute("space-before", "7cm").
            AddAttribute("display-align", "center").
            AddChild(CreateQuickReferenceCardHeader(_mobileTitle))

        Dim emptyLayoutTable As FoTable
        Dim emptyLayoutRow As FoTableRow

        ' The narrow first and third columns are gaps that place the three soft-key labels
        ' over their keys in the picture below.
        columnWidths = {10, 160, 12, 140, 138}
        emptyLayoutTable = New FoTable(columnWidths)

        emptyLayoutTable.AddAttribute("table-layout", "fixed")
        emptyLayoutRow = New FoTableRow
        emptyLayoutRow.AddAttribute("display-align", "after")
        emptyLayoutRow.AddCell(EmptyBlock)
        emptyLayoutRow.AddCell(CreateCenteredTextBlock(ResolveSoftKeyDisplayName(tier, qrc_softKey_t.LeftSelectionKey)))
        emptyLayoutRow.AddCell(EmptyBlock)
        emptyLayoutRow.AddCell(CreateCenteredTextBlock(ResolveSoftKeyDisplayName(tier, qrc_softKey_t.Up_Down_Key)))
        emptyLayoutRow.AddCell(CreateCenteredTextBlock(ResolveSoftKeyDisplayName(tier, qrc_softKey_t.RightSelectionKey)))
        emptyLayoutTable.AddBodyRow(emptyLayoutRow)
        outerLayoutTable.AddChild(emptyLayoutTable)

        Dim mainSelectorImage As FoExternalGraphic
        Dim mainSelectorImageBlock As FoBlock
        Dim imageTable As FoTable

        Dim columnWidths2() As Integer = {40, 400}
        imageTable = New FoTable(columnWidths2)
        imageTable.AddAttribute("table-layout", "fixed")
        Dim imageRow As New FoTableRow
        imageRow.AddCell(EmptyBlock)

        mainSelectorImage = New FoExternalGraphic(ResolveImagePath(_mobileImageFileName))
        mainSelectorImage.AddAttribute("background-color", "white")
        mainSelectorImageBlock = New FoBlock
        mainSelectorImageBlock.AddChild(mainSelectorImage)
        imageRow.AddCell(mainSelectorImageBlock)
        imageTable.AddBodyRow(imageRow)
        outerLayoutTable.AddChild(imageTable)

        Dim emptyLayoutTable2 As FoTable
        Dim emptyLayoutRow2 As FoTableRow

        ' The empty third and fifth columns are gaps that place the labels for function keys 1
        ' to 4 under their keys in the picture above.
        columnWidths = {100, 100, 15, 105, 50, 110}

        emptyLayoutTable2 = New FoTable(columnWidths)
        emptyLayoutTable2.AddAttribute("table-layout", "fixed")
        emptyLayoutRow2 = New FoTableRow
        emptyLayoutRow2.AddCell(CreateCenteredTextBlock(ResolveFunctionKeyDisplayName(tier, 1)))
        emptyLayoutRow2.AddCell(CreateCenteredTextBlock(ResolveFunctionKeyDisplayName(tier, 2)))
        emptyLayoutRow2.AddCell(EmptyBlock)
        emptyLayoutRow2.AddCell(CreateCenteredTextBlock(ResolveFunctionKeyDisplayName(tier, 3)))
        emptyLayoutRow2.AddCell(EmptyBlock)
        emptyLayoutRow2.AddCell(CreateCenteredTextBlock(ResolveFunctionKeyDisplayName(tier, 4)))
        emptyLayoutTable2.AddBodyRow(emptyLayoutRow2)
        outerLayoutTable.AddChild(emptyLayoutTable2)

        page.AddChild(outerLayoutTable)
        Return page.WritePage(outFilename)
    End Function

    Private Function GenerateTmbHandHeldQRC(ByVal tier As Itier, ByVal outFileName As String, ByVal page As A4Page) As Boolean
        Dim outerLayoutTable As New FoBlock
        ' The whole layout sits in one block so the top space moves header and picture
        ' together.
        outerLayoutTable.AddAttribute("space-before", "6cm").AddAttribute("display-align", "center").AddChild(CreateQuickReferenceCardHeader(_hhchTitle))

        Dim mainSelectorImage As FoExternalGraphic
        Dim columnWidths() As Integer
        Dim mainSelectorTable As FoTable

        columnWidths = {240, 5, 163}
        mainSelectorTable = New FoTable(columnWidths)
        mainSelectorTable.AddAttribute("table-layout", "fixed").AddAttribute("space-after", "5mm").AddAttribute("font-size", "10pt")
        Dim firstRow As New FoTableRow
        Dim powerBlock As New FoBlock
        powerBlock.AddText(TerminalSupportSoftwareResources.Properties.Resources.Power_OnOff)
        firstRow.AddCell(powerBlock).AddAttribute("text-align", "right")
        firstRow.AddCell(EmptyBlock)
        mainSelectorImage = New FoExternalGraphic(ResolveImagePath(_hhchImageFileName))
        mainSelectorImage.AddAttribute("background-color", "white")
        ' The handset picture is in the third column and spans the rows below it. Labels in
        ' later rows therefore fill the first two columns, and the 5-wide middle column is the
        ' gap before the picture.
        firstRow.AddCell(New FoBlock().AddChild(mainSelectorImage).AddAttribute("background-color", "white")).AddAttribute("number-rows-spanned", "24").AddAttribute("padding-top", "2px")
        mainSelectorTable.AddBodyRow(firstRow)

        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(6))
        ' The key number fills placeholder {0} of the resource text, and the display name
        ' fills {1}.
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Key_Tk0_ & ": {1}", 1, ResolveFunctionKeyDisplayName(tier, 1)), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(8))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Key_Tk0_ & ": {1}", 2, ResolveFunctionKeyDisplayName(tier, 2)), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(10))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Key_Tk0_ & ": {1}", 3, ResolveFunctionKeyDisplayName(tier, 3)), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(10))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(TerminalSupportSoftwareResources.Properties.Resources.Ptt, True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(3))
        ' This resource text has no key number, so the display name is passed as {0}.
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Right_Selection_Key & ": {0}", ResolveSoftKeyDisplayName(tier, qrc_softKey_t.RightSelectionKey)), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(6))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Left_Selection_Key & ": {0}", ResolveSoftKeyDisplayName(tier, qrc_softKey_t.LeftSelectionKey)), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(6))
        ' The resource text is passed as an argument here rather than used as the format
        ' string.
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format("{0}: {1}", TerminalSupportSoftwareResources.Properties.Resources.Up_Down_Keys, ResolveSoftKeyDisplayName(tier, qrc_softKey_t.Up_Down_Key)), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(4))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(TerminalSupportSoftwareResources.Properties.Resources.VolumeControl, True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(50))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Key_Tk0_ & ": {1}", 4, ResolveFunctionKeyDisplayName(tier, 4)), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(11))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Key_Tk0_ & ": {1}", 5, ResolveFunctionKeyDisplayName(tier, 5)), True))
        mainSelectorTable.AddBodyRow(CreateEmptyTableRow(16))
        mainSelectorTable.AddBodyRow(CreateTextTableRow(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Key_Tk0_ & ": {1}", 6, ResolveFunctionKeyDisplayName(tier, 6)), True))

        outerLayoutTable.AddChild(mainSelectorTable)
        page.AddChild(outerLayoutTable)
        Return page.WritePage(outFileName)
    End Function

End Class
