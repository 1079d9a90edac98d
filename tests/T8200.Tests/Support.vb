Imports System.IO
Imports Types

''' <summary>
''' What the host hands the TM8200 tier. The messenger creates the TM8100 tier the chain delegates to
''' (a real T9000.clsT9000Tier), records message boxes and answers them from a script, answers the
''' radio's feature licence read from a script, and does nothing for UI refreshes.
''' </summary>
Friend Class Host
    Public ReadOnly Prompts As New List(Of String)
    Public ReadOnly Answers As New Queue(Of MsgBoxResult)
    Public ReadOnly TodoLists As New List(Of String)
    Public ReadOnly Messenger As ITransMessage
    ''' <summary>The reply to ReadFLC: status (a radio result) and the "code,enabler,x" list.</summary>
    Public FlcStatus As Integer = 0
    Public FlcList As String = String.Empty
    Public RadioTierName As String = "TM8200"
    Public RadioDatabaseVersion As String = "1"

    Sub New()
        Messenger = Make(Of ITransMessage)(AddressOf Handle)
    End Sub

    Private Function Handle(name As String, args As Object()) As Object
        Select Case name
            Case "MsgBox"
                Dim values = If(CType(args(2), Object()), New Object() {})
                Prompts.Add(String.Format(CStr(args(0)), values))
                Return If(Answers.Count > 0, Answers.Dequeue(), MsgBoxResult.Ok)
            Case "CreateTier"
                Return If(CStr(args(0)) = "TM8100", New T9000.clsT9000Tier(), Nothing)
            Case "GetFieldLabel" : Return args(0)
            Case "get_DisplayMessages" : Return True
            Case "ShowTodoList"
                TodoLists.Add(CStr(args(0)))
                Return Nothing
            Case "ReadFLC" : Return New ReadFlcResponse(FlcStatus, FlcList)
            Case "GetLastDecodedConfigData"
                Return Make(Of IRadioInfo)(Function(n, a)
                                               Select Case n
                                                   Case "get_TierName" : Return RadioTierName
                                                   Case "get_DatabaseVersion" : Return RadioDatabaseVersion
                                               End Select
                                               Return NotCalled(n)
                                           End Function)
            Case "RefreshGridByUIID", "RefreshUIByUIID", "RefreshUI", "ClearLastDecodedConfig", "UpdateUIField" : Return Nothing
        End Select
        Return NotCalled(name)
    End Function
End Class

''' <summary>
''' A TM8200 configuration: a schema written for the test (the items and fields a test names, in the
''' main partition or the control head's) read by the data provider (006), every record at its
''' defaults.
''' </summary>
Friend Class TM8200Data
    Private ReadOnly _items As New List(Of String)
    Private ReadOnly _fields As New List(Of String)
    Private ReadOnly _headItems As New List(Of String)
    Private ReadOnly _headFields As New List(Of String)
    Private _head As Boolean
    Private _uiids As Boolean
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "T8200.Tests")

    ''' <summary>Adds an item to the main partition: its number, name and record limits; its fields have no UIIDs where uiids is False.</summary>
    Function Item(id As Integer, name As String, Optional initial As Integer = 1, Optional max As Integer = 100, Optional uiids As Boolean = True) As TM8200Data
        _head = False
        _uiids = uiids
        _items.Add(String.Join(vbTab, id, name, name, 0, max, initial, 0, "ReadWrite", ""))
        Return Me
    End Function

    ''' <summary>Adds an item to the control head partition.</summary>
    Function HeadItem(id As Integer, name As String, Optional initial As Integer = 1, Optional max As Integer = 100) As TM8200Data
        _head = True
        _uiids = True
        _headItems.Add(String.Join(vbTab, id, name, name, 0, max, initial, 0, "ReadWrite", ""))
        Return Me
    End Function

    ''' <summary>Adds a number field (type 0) to the last item added.</summary>
    Function Field(uiid As String, Optional defaultValue As Integer = 0, Optional min As Integer = 0, Optional max As Integer = 65535, Optional mapping As Integer = 0) As TM8200Data
        Return Add(uiid, 0, 32, min, max, CStr(defaultValue), mapping)
    End Function

    ''' <summary>Adds a number list field (type 10) to the last item added.</summary>
    Function NumberList(uiid As String, Optional mapping As Integer = 0) As TM8200Data
        Return Add(uiid, 10, 16, 0, 65535, "0", mapping)
    End Function

    ''' <summary>Adds a text field (type 11) to the last item added.</summary>
    Function Text(uiid As String, Optional defaultValue As String = "", Optional mapping As Integer = 0) As TM8200Data
        Return Add(uiid, 11, 8, 0, 0, defaultValue, mapping)
    End Function

    Private Function Add(uiid As String, type As Integer, length As Integer, min As Integer, max As Integer, defaultValue As String, mapping As Integer) As TM8200Data
        Dim fields = If(_head, _headFields, _fields)
        Dim itemId = If(_head, _headItems, _items).Last().Split(CChar(vbTab))(0)
        Dim index = fields.Where(Function(f) f.StartsWith(itemId & vbTab)).Count()
        fields.Add(String.Join(vbTab, itemId, uiid, If(_uiids, uiid, String.Empty), index, type, length, 0, If(type = 11, 12, 0), min, max, 1, defaultValue, "", "", "", "", 0, "", mapping))
        Return Me
    End Function

    Private Shared Function Partition(items As List(Of String), fields As List(Of String)) As String
        Return String.Join(vbCrLf,
            "==ITEMS####S",
            String.Join(vbTab, "ID", "NAME", "DESCRIPTION", "MINRECORDS", "MAXRECORDS", "INITIALRECORDS", "DERIVED", "ACCESS", "CURSORFIELD"),
            String.Join(vbCrLf, items),
            "####S==FIELDS####S",
            String.Join(vbTab, "ITEM", "NAME", "UIID", "INDEX", "TYPE", "LENGTH", "MINELEMENTS", "MAXELEMENTS", "MIN", "MAX", "STEP", "DEFAULT", "UNITS", "VALIDATION", "COMBOINDEX", "COMBOITEMS", "DERIVED", "IDTRACKER", "MAPPING"),
            String.Join(vbCrLf, fields), "")
    End Function

    ''' <summary>The provider of this data, as the tier repository hands it to the tier.</summary>
    Function Provider(host As Host) As Iprovider
        Directory.CreateDirectory(Folder)
        Dim schema = Path.Combine(Folder, Guid.NewGuid().ToString("N") & ".dat")
        ' The partition read last is the provider's current one: the head comes first.
        File.WriteAllText(schema, "TM8200 configuration database schema, version 1" & vbCrLf &
            "==DEVICE==1==####D==PARTITION==1==DSDBM_HEAD_DATABASE==####P" & Partition(_headItems, _headFields) &
            "####D==DEVICE==0==####D==PARTITION==1==DSDBM_MAIN_DATABASE==####P" & Partition(_items, _fields) & "####D")
        Dim version = Make(Of IversionInfo)(Function(n, a)
                                                Select Case n
                                                    Case "get_Version" : Return "1"
                                                    Case "get_ParentVersion" : Return String.Empty
                                                    Case "get_SchemaFile" : Return schema
                                                End Select
                                                Return NotCalled(n)
                                            End Function)
        Dim result As New DataProvider.clsProvider With {.TierKey = "TM8200.1"}
        result.Initialise(host.Messenger)
        If Not result.ReadFile(version, String.Empty, "en", String.Empty) Then
            Throw New InvalidOperationException(String.Join(Environment.NewLine, host.Prompts))
        End If
        File.Delete(schema)
        Return result
    End Function
End Class

Friend Module TM8200

    ''' <summary>
    ''' The TM8200 tier as the host starts it: initialised and activated on the provider, the TM8100
    ''' tier created through the messenger as its delegate.
    ''' </summary>
    Friend Function Tier(provider As Iprovider, host As Host) As Itier
        Dim result As Itier = New Global.T8200.clsT8200Tier()
        If Not result.Initialize("TM8200", Nothing, host.Messenger, Repository(provider, "TM8200"), False, "TM8200") Then
            Throw New InvalidOperationException("Initialize")
        End If
        Return result
    End Function

End Module
