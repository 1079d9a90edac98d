Imports System.IO
Imports System.Xml.Linq
Imports Garteno.FleetData.Reader
Imports Resources = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' The fleet configuration of a data file: a worksheet of a workbook (read by 034's reader) whose
''' rows are radios, picked by the serial number column, and whose columns set the fields mapped
''' to them. It travels in the data file's "Fleet Data" section.
''' </summary>
Friend Class FleetPro
    Implements IFleetPro

    ''' <summary>
    ''' The data file section that CanRead and Read fetch through ReadFileSection.
    ''' </summary>
    Private Const SectionTitle As String = "Fleet Data"

    Private ReadOnly _engine As clsTransformer
    Private ReadOnly _reader As IReader = New Garteno.FleetData.Xlml.XlmlReader()
    ''' <summary>
    ''' Keys compare ignoring case, so headers "Serial" and "SERIAL" are one column. This matches
    ''' the ignore-case comparisons in SetSpreadsheet and ColumnIndex.
    ''' </summary>
    Private _columns As New Dictionary(Of String, IFleetColumn)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' The worksheet's cells indexed by row, then column. Row 0 is the header row and radios start
    ''' at row 1. It stays Nothing until SetSpreadsheet succeeds.
    ''' </summary>
    Private _data As String(,)
    ''' <summary>
    ''' The workbook path. A non-empty value is what puts the object in fleet configuration mode.
    ''' </summary>
    Private _spreadsheet As String = String.Empty

    Friend Sub New(engine As clsTransformer)
        _engine = engine
        ' ResetToDefaults also writes the shared IsFleetProInContext flag, so creating an instance
        ' sets that flag to False.
        ResetToDefaults()
    End Sub

    Friend Property WorksheetName As String = String.Empty
    Public Property FleetConfigurationFleetType As FleetType Implements IFleetPro.FleetConfigurationFleetType
    Public Property FleetConfigurationAutoAddTerminal As Boolean Implements IFleetPro.FleetConfigurationAutoAddTerminal
    Public Property SerialNumberColumn As String Implements IFleetPro.SerialNumberColumn
    Public Property GroupName As String Implements IFleetPro.GroupName
    Public Property GroupNameColumn As String Implements IFleetPro.GroupNameColumn
    Public Property IsMultiGroupSpreadSheet As Boolean Implements IFleetPro.IsMultiGroupSpreadSheet

    Public ReadOnly Property Columns As IDictionary(Of String, IFleetColumn) Implements IFleetPro.Columns
        Get
            Return _columns
        End Get
    End Property

    ''' <summary>
    ''' A fleet configuration is held (a worksheet is chosen).
    ''' </summary>
    Public ReadOnly Property InFleetConfigurationMode As Boolean Implements IFleetPro.InFleetConfigurationMode
        Get
            Return Not String.IsNullOrEmpty(_spreadsheet)
        End Get
    End Property

    Public Sub ResetToDefaults() Implements IFleetPro.ResetToDefaults
        ' A new dictionary replaces the old one, so a Columns reference taken before the reset
        ' keeps the old columns.
        _columns = New Dictionary(Of String, IFleetColumn)(StringComparer.OrdinalIgnoreCase)
        _data = Nothing
        _spreadsheet = String.Empty
        WorksheetName = String.Empty
        FleetConfigurationFleetType = FleetType.Normal
        FleetConfigurationAutoAddTerminal = False
        SerialNumberColumn = String.Empty
        GroupName = String.Empty
        GroupNameColumn = String.Empty
        IsMultiGroupSpreadSheet = False
        ' Keeps the shared flag in step with the mode. It is always False here, because
        ' _spreadsheet was just emptied.
        XpaCore.CommonGlobals.IsFleetProInContext = InFleetConfigurationMode
    End Sub

    Public Function GetWorkSheets(path As String) As IEnumerable(Of String) Implements IFleetPro.GetWorkSheets
        Return _reader.GetWorksheets(path)
    End Function

    ''' <summary>
    ''' Takes the worksheet: its header row gives the columns; a column mapped before that the
    ''' worksheet no longer has is marked missing.
    ''' </summary>
    Public Function SetSpreadsheet(path As String, worksheetName As String) As ValidationResult Implements IFleetPro.SetSpreadsheet
        Dim data As String(,)
        Try
            ' Only these four exception types become a failure result. Any other exception from
            ' the reader reaches the caller.
            data = _reader.GetData(path, worksheetName)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is Xml.XmlException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is UnauthorizedAccessException
            Return ValidationResult.Failure(Resources.CouldNotLoadSpreadSheet & " " & ex.Message)
        End Try
        ' The fields are assigned only after a successful read, so a failed load keeps the
        ' previous worksheet and data.
        _data = data
        _spreadsheet = path
        Me.WorksheetName = worksheetName
        XpaCore.CommonGlobals.IsFleetProInContext = InFleetConfigurationMode
        ' Reads header names from row 0 and drops blank cells. For example, headers "Serial", ""
        ' and "Name" give ["Serial", "Name"].
        Dim headers = Enumerable.Range(0, data.GetLength(1)).Select(Function(c) data(0, c)).Where(Function(h) Not String.IsNullOrEmpty(h)).ToList()
        ' The cast holds because every column in the dictionary is created by this class. Mapped
        ' columns absent from the new headers are marked missing but kept with their mappings.
        ' Columns that are present again have the mark cleared.
        For Each column In _columns.Values.Cast(Of FleetColumn)()
            column.Missing = Not headers.Contains(column.Name, StringComparer.OrdinalIgnoreCase)
        Next
        ' Each header not yet known gets a new column, which is used by default. A header repeated
        ' in the sheet is added once, because AddHeader checks for it too.
        For Each header In headers.Where(Function(h) Not _columns.ContainsKey(h))
            AddHeader(header)
        Next
        Return ValidationResult.Success()
    End Function

    Public Function FleetConfigurationSpreadsheetExists() As Boolean Implements IFleetPro.FleetConfigurationSpreadsheetExists
        ' A path read from a data file can be held after the workbook is gone, so the file itself
        ' is checked as well.
        Return InFleetConfigurationMode AndAlso File.Exists(_spreadsheet)
    End Function

    Public Sub AddHeader(columnName As String) Implements IFleetPro.AddHeader
        ' A name already present, ignoring case, keeps its existing column and mappings.
        If Not _columns.ContainsKey(columnName) Then
            _columns.Add(columnName, New FleetColumn(Me, columnName))
        End If
    End Sub

    Public Sub AddMapping(columnName As String, fieldMappingInfo As String()) Implements IFleetPro.AddMapping
        ' Creating the column first lets a mapping be added for a column the worksheet has not
        ' supplied yet, for example before SetSpreadsheet runs.
        AddHeader(columnName)
        ' No duplicate check is made: adding the same mapping info twice stores two mappings.
        DirectCast(_columns(columnName), FleetColumn).Add(New clsMapping(fieldMappingInfo))
    End Sub

    Public Function FleetConfigurationFieldIsMapped(fieldMappingInfo As String()) As Boolean Implements IFleetPro.FleetConfigurationFieldIsMapped
        ' Matches by value across all columns, not by object reference.
        Return _columns.Values.SelectMany(Function(c) c.Mappings).Any(Function(m) SameMapping(m, fieldMappingInfo))
    End Function

    Public Sub FleetConfigurationRemoveMapping(fieldMappingInfo As String()) Implements IFleetPro.FleetConfigurationRemoveMapping
        For Each column In _columns.Values
            ' ToList takes a snapshot, so RemoveMapping can change the column's list while this
            ' loop runs.
            For Each mapping In column.Mappings.Where(Function(m) SameMapping(m, fieldMappingInfo)).ToList()
                column.RemoveMapping(mapping)
            Next
        Next
    End Sub

    Private Shared Function SameMapping(mapping As IFleetMapping, fieldMappingInfo As String()) As Boolean
        ' Both sides go through clsMapping.ToInfo and are compared element by element, in order.
        ' The DirectCast requires every stored mapping to be a clsMapping.
        Return New clsMapping(fieldMappingInfo).ToInfo().SequenceEqual(DirectCast(mapping, clsMapping).ToInfo())
    End Function

    ''' <summary>
    ''' The serial numbers of the radios, the serial number column's values.
    ''' </summary>
    Public Function GetSerialNumbers() As ValidationResult(Of IEnumerable(Of Integer)) Implements IFleetPro.GetSerialNumbers
        ' ColumnIndex gives -1 when there is no data, or when the name is empty or is not a
        ' header. Each of these cases returns the load failure.
        Dim column = ColumnIndex(SerialNumberColumn)
        If _data Is Nothing OrElse column < 0 Then
            Return ValidationResult(Of IEnumerable(Of Integer)).Failure(Resources.CouldNotLoadSpreadSheet)
        End If
        Dim serials As New List(Of Integer)
        ' Row 0 holds the headers and is skipped. A worksheet with only a header row succeeds with
        ' an empty list.
        For row = 1 To _data.GetLength(0) - 1
            Dim serial As Integer
            ' The first cell that is not an integer fails the whole call. A value such as "12A",
            ' or a blank cell, is reported with that value, the column name and the worksheet
            ' name.
            If Not Integer.TryParse(_data(row, column), serial) Then
                Return ValidationResult(Of IEnumerable(Of Integer)).Failure(String.Format(Resources._IsAnInvalidValueFor_InThe_Worksheet, _data(row, column), SerialNumberColumn, WorksheetName))
            End If
            serials.Add(serial)
        Next
        Return ValidationResult(Of IEnumerable(Of Integer)).Success(serials)
    End Function

    Private Function ColumnIndex(name As String) As Integer
        If _data Is Nothing OrElse String.IsNullOrEmpty(name) Then
            Return -1
        End If
        For column = 0 To _data.GetLength(1) - 1
            ' The comparison ignores case, and the leftmost matching header wins when names
            ' repeat.
            If String.Equals(_data(0, column), name, StringComparison.OrdinalIgnoreCase) Then
                Return column
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The mapped values of a row of the worksheet.
    ''' </summary>
    Private Function RowValues(row As Integer) As IEnumerable(Of Pair(Of IFleetMapping, String))
        ' Leaves out columns that are unused or not in the worksheet. Each mapping of a used
        ' column is paired with the same cell, so a column mapped to two fields gives two pairs.
        ' ToList evaluates this once, because ForEachRadio walks the result twice.
        Return (From column In _columns.Values
                Where column.IsUsed AndAlso ColumnIndex(column.Name) >= 0
                From mapping In column.Mappings
                Select New Pair(Of IFleetMapping, String)(mapping, _data(row, ColumnIndex(column.Name)))).ToList()
    End Function

    ''' <summary>
    ''' Whether each radio's values can be set: each row is tried on the data and undone.
    ''' </summary>
    Public Function ValidateFleetProData() As ValidationResult Implements IFleetPro.ValidateFleetProData
        ' The action always succeeds, so the result shows only whether SetValues accepted every
        ' row. Each row is rolled back, so the data ends as it started.
        Return ForEachRadio(Function(serial) ValidationResult.Success())
    End Function

    ''' <summary>
    ''' Saves a data file for each radio of the worksheet, its values set, into folder; the host
    ''' is told of the row that fails.
    ''' </summary>
    Friend Function GenerateFiles(folder As String, save As Func(Of String, Boolean)) As Boolean
        ' Unlike ForEachRadio, which reports success without a configuration, this returns False
        ' and writes nothing.
        If Not InFleetConfigurationMode Then
            Return False
        End If
        ' CreateDirectory does nothing when the folder already exists.
        Directory.CreateDirectory(folder)
        Dim extension = DirectCast(_engine, Itransformer).DataFileExtension()
        ' Each file is named after the row's serial cell plus the engine's extension: serial
        ' "1234" with extension "dat" gives folder\1234.dat. save runs while that row's values are
        ' set, before they are rolled back.
        Dim result = ForEachRadio(Function(serial) New ValidationResult(save(Path.Combine(folder, serial & "." & extension))))
        If Not result.Successful Then
            ' Only the first failing row is reported, because ForEachRadio stops there.
            DirectCast(_engine, Itransformer).OnMsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation)
        End If
        Return result.Successful
    End Function

    Private Function ForEachRadio(action As Func(Of String, ValidationResult)) As ValidationResult
        ' Having no configuration counts as success, so data files without fleet data pass.
        If Not InFleetConfigurationMode Then
            Return ValidationResult.Success()
        End If
        Dim serialColumn = ColumnIndex(SerialNumberColumn)
        If _data Is Nothing OrElse serialColumn < 0 Then
            Return ValidationResult.Failure(Resources.CouldNotLoadSpreadSheet)
        End If
        Dim engine = DirectCast(_engine, Itransformer)
        For row = 1 To _data.GetLength(0) - 1
            ' The commit marks the state that the Rollback below returns to, so every row is
            ' applied to the same starting data.
            engine.Commit()
            Dim values = RowValues(row)
            ' When SetValues fails, the action is skipped, but the rollback still runs.
            Dim result = engine.SetValues(values)
            If result.Successful Then
                result = action(_data(row, serialColumn))
            End If
            ' The rollback runs on both success and failure, so no row's values stay in the data.
            ' An empty form name is passed.
            engine.Rollback(String.Empty)
            ' The host shows the values the rollback put back.
            For Each uiid In values.SelectMany(Function(pair) pair.First.Uiids)
                ' Each field a mapping touches is redisplayed by UIID and record number, using the
                ' value read back after the rollback.
                DirectCast(_engine, ITransMessage).UpdateUIField(uiid.Uiid, uiid.RecordNumber, engine.GetValueByUIID(uiid.Uiid, uiid.RecordNumber))
            Next
            If Not result.Successful Then
                ' Prefixes the error with the row's serial cell, for example "1234: message". Rows
                ' after the first failure are not tried.
                Return ValidationResult.Failure(String.Format("{0}: {1}", _data(row, serialColumn), result.ErrorMessage))
            End If
        Next
        Return ValidationResult.Success()
    End Function

#Region "Serialisation"

    ''' <summary>
    ''' The configuration as the data file carries it (one line); empty when none is held.
    ''' </summary>
    Friend Function Serialise() As String
        If Not InFleetConfigurationMode Then
            Return String.Empty
        End If
        ' DisableFormatting writes the XML on a single unindented line. CanRead and Read join the
        ' section's lines with no separator before parsing it.
        Return ToXml().ToString(SaveOptions.DisableFormatting)
    End Function

    Private Function ToXml() As XElement
        ' XAttribute writes enums by name and Booleans as "true" or "false". These are the forms
        ' Read turns back with Enum.Parse and CBool. Mapping values are written as Value elements
        ' in ToInfo order.
        Return New XElement("Fleet",
            New XAttribute("Spreadsheet", _spreadsheet), New XAttribute("Worksheet", WorksheetName),
            New XAttribute("Type", FleetConfigurationFleetType), New XAttribute("AutoAddTerminal", FleetConfigurationAutoAddTerminal),
            New XAttribute("SerialNumberColumn", SerialNumberColumn), New XAttribute("GroupName", GroupName),
            New XAttribute("GroupNameColumn", GroupNameColumn), New XAttribute("MultiGroup", IsMultiGroupSpreadSheet),
            _columns.Values.Select(Function(c) New XElement("Column",
                New XAttribute("Name", c.Name), New XAttribute("Type", c.Type), New XAttribute("Used", c.IsUsed),
                New XAttribute("Displayed", c.IsDisplayedInClient), New XAttribute("Editable", c.IsEditableInClient),
                New XAttribute("Searchable", c.IsSearchable),
                c.Mappings.Select(Function(m) New XElement("Mapping", DirectCast(m, clsMapping).ToInfo().Select(Function(v) New XElement("Value", v)))))))
    End Function

    Public Sub SaveSerializationFormat(fileName As String) Implements IFleetPro.SaveSerializationFormat
        ' Writes the same XML as Serialise, but formatted and to a file of its own, even when no
        ' configuration is held.
        ToXml().Save(fileName)
    End Sub

    ''' <summary>
    ''' Whether the data file's fleet data (where it has any) can be read.
    ''' </summary>
    Friend Function CanRead(fileName As String) As Boolean
        ' Nothing means the file has no fleet section, which counts as readable.
        Dim lines = DataProvider.clsProvider.ReadFileSection(fileName, SectionTitle)
        If lines Is Nothing Then
            Return True
        End If
        Try
            ' Only checks that the XML is well formed. Missing or invalid attribute values can
            ' still make Read throw.
            XElement.Parse(String.Join(String.Empty, lines))
            Return True
        Catch ex As Xml.XmlException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Takes the data file's fleet configuration (none where it has no fleet data), and the
    ''' worksheet where it is at hand.
    ''' </summary>
    Friend Sub Read(fileName As String)
        ' Resetting first ensures that a file without fleet data leaves no earlier configuration
        ' behind.
        ResetToDefaults()
        Dim lines = DataProvider.clsProvider.ReadFileSection(fileName, SectionTitle)
        If lines Is Nothing Then
            Return
        End If
        Dim fleet = XElement.Parse(String.Join(String.Empty, lines))
        ' Enum.Parse throws when the Type attribute is missing or is not a FleetType name.
        FleetConfigurationFleetType = DirectCast([Enum].Parse(GetType(FleetType), fleet.@Type), FleetType)
        FleetConfigurationAutoAddTerminal = CBool(fleet.@AutoAddTerminal)
        SerialNumberColumn = fleet.@SerialNumberColumn
        GroupName = fleet.@GroupName
        GroupNameColumn = fleet.@GroupNameColumn
        IsMultiGroupSpreadSheet = CBool(fleet.@MultiGroup)
        For Each element In fleet.Elements("Column")
            ' Columns are built here rather than through AddHeader, so the saved flags replace the
            ' IsUsed default.
            Dim column As New FleetColumn(Me, element.@Name) With {
                .Type = DirectCast([Enum].Parse(GetType(FleetColumnType), element.@Type), FleetColumnType),
                .IsUsed = CBool(element.@Used), .IsDisplayedInClient = CBool(element.@Displayed),
                .IsEditableInClient = CBool(element.@Editable), .IsSearchable = CBool(element.@Searchable)}
            For Each mapping In element.Elements("Mapping")
                column.Add(New clsMapping(mapping.Elements("Value").Select(Function(v) v.Value).ToArray()))
            Next
            ' Assigning through the indexer means a later Column element with the same name,
            ' ignoring case, replaces the earlier one instead of throwing.
            _columns(column.Name) = column
        Next
        _spreadsheet = fleet.@Spreadsheet
        WorksheetName = fleet.@Worksheet
        ' The mode turns on once the saved path is set, even if the workbook cannot be found.
        XpaCore.CommonGlobals.IsFleetProInContext = InFleetConfigurationMode
        ' If the workbook still exists, its headers are rechecked, which marks missing columns and
        ' adds new ones. The result is ignored, so a failed load keeps the configuration without
        ' data, and GetSerialNumbers then fails.
        If File.Exists(_spreadsheet) Then
            SetSpreadsheet(_spreadsheet, WorksheetName)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' A column of the worksheet and the fields mapped to it.
    ''' </summary>
    Private Class FleetColumn
        Implements IFleetColumn

        Private ReadOnly _owner As FleetPro
        Private ReadOnly _mappings As New List(Of IFleetMapping)

        Public Sub New(owner As FleetPro, name As String)
            _owner = owner
            Me.Name = name
            ' New columns are used by default, so RowValues applies their cells.
            IsUsed = True
        End Sub

        Public ReadOnly Property Name As String Implements IFleetColumn.Name
        Public Property Type As FleetColumnType Implements IFleetColumn.Type
        Public Property IsUsed As Boolean Implements IFleetColumn.IsUsed
        Public Property IsDisplayedInClient As Boolean Implements IFleetColumn.IsDisplayedInClient
        Public Property IsEditableInClient As Boolean Implements IFleetColumn.IsEditableInClient
        Public Property IsSearchable As Boolean Implements IFleetColumn.IsSearchable
        ''' <summary>
        ''' Only SetSpreadsheet sets this, so it stays False for columns read from a file whose
        ''' workbook is not found.
        ''' </summary>
        Friend Property Missing As Boolean

        Public ReadOnly Property IsMissing As Boolean Implements IFleetColumn.IsMissing
            Get
                Return Missing
            End Get
        End Property

        Public ReadOnly Property Mappings As IEnumerable(Of IFleetMapping) Implements IFleetColumn.Mappings
            Get
                Return _mappings
            End Get
        End Property

        Friend Sub Add(mapping As IFleetMapping)
            _mappings.Add(mapping)
        End Sub

        ''' <summary>
        ''' The serial number column's mapping to the data's serial number field stays.
        ''' </summary>
        Public Function IsSerialNumberMapping(mapping As IFleetMapping) As Boolean Implements IFleetColumn.IsSerialNumberMapping
            ' The answer depends on the column alone: it is True for every mapping of the column
            ' named by SerialNumberColumn, ignoring case.
            Return String.Equals(Name, _owner.SerialNumberColumn, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Sub RemoveMapping(mapping As IFleetMapping) Implements IFleetColumn.RemoveMapping
            ' Removes by reference, and only the first occurrence.
            _mappings.Remove(mapping)
        End Sub
    End Class

End Class
