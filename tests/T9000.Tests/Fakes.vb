Imports System.IO
Imports Castle.DynamicProxy
Imports Types

''' <summary>
''' What the host hands a tier, made for the tests with Castle DynamicProxy: an in-memory provider
''' (numbered items of records, fields found by "item.field" or by name), the tier repository with
''' its tier and version info, and the messenger. Each fake answers the members the tier calls and
''' refuses any other.
''' </summary>
Friend Module Fakes

    ''' <summary>
    ''' One generator is shared by every fake, so Castle builds each proxy type once and reuses it
    ''' for later proxies of the same interface.
    ''' </summary>
    Private ReadOnly Generator As New ProxyGenerator()

    ''' <summary>
    ''' Builds a proxy of interface T with no target object: every member call, including property
    ''' reads and writes as get_X and set_X, goes to handle with the member name and its arguments,
    ''' and whatever handle returns becomes the result of the call. T must be an interface for
    ''' CreateInterfaceProxyWithoutTarget to accept it.
    ''' </summary>
    Friend Function Make(Of T As Class)(handle As Func(Of String, Object(), Object)) As T
        Return Generator.CreateInterfaceProxyWithoutTarget(Of T)(New Handler(handle))
    End Function

    Private Class Handler
        Implements IInterceptor
        Private ReadOnly _handle As Func(Of String, Object(), Object)

        Sub New(handle As Func(Of String, Object(), Object))
            _handle = handle
        End Sub

        Public Sub Intercept(invocation As IInvocation) Implements IInterceptor.Intercept
            ' With no target there is nothing to proceed to, so the handler's answer is the whole
            ' behaviour of the member; handlers return Nothing for members that give no value.
            invocation.ReturnValue = _handle(invocation.Method.Name, invocation.Arguments)
        End Sub
    End Class

    ''' <summary>
    ''' Typed As Object but it always throws, so it can sit in a Return or in an If(...) branch; a
    ''' member the tier calls that a fake does not list fails the test with the member's name as the
    ''' message.
    ''' </summary>
    Friend Function NotCalled(name As String) As Object
        Throw New NotSupportedException(name)
    End Function

    ''' <summary>
    ''' A repository whose tier info names tierName and holds provider; ReadProviders answers
    ''' readable. The user-interface data files are read from Data/ beside the tests.
    ''' </summary>
    Friend Function Repository(provider As Iprovider, tierName As String, Optional readable As Boolean = True) As ITierRepository
        ' If(...) evaluates only the chosen branch, so NotCalled runs only for members other than
        ' Provider.
        Dim version = Make(Of IversionInfo)(Function(n, a) If(n = "get_Provider", provider, NotCalled(n)))
        Dim info = Make(Of ItierInfo)(Function(n, a)
                                          Select Case n
                                              Case "get_TierName" : Return tierName
                                              Case "get_CurrentVersion" : Return version
                                          End Select
                                          Return NotCalled(n)
                                      End Function)
        ' The repository answers just these three members; the tier info and version info above
        ' are reached through get_TierInfo.
        Return Make(Of ITierRepository)(Function(n, a)
                                            Select Case n
                                                Case "ReadProviders" : Return readable
                                                Case "get_TierInfo" : Return info
                                                ' Resolves to a Data folder under the test output
                                                ' directory, so the data files must be copied there
                                                ' with the build.
                                                Case "get_SourceDatPath" : Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
                                            End Select
                                            Return NotCalled(n)
                                        End Function)
    End Function

End Module

''' <summary>
''' The messenger: message boxes are recorded and answered from Answers (OK when it is empty);
''' CreateTier gives Nothing, as TM8100 is the end of the delegate chain.
''' </summary>
Friend Class FakeMessenger
    ''' <summary>
    ''' Each message the tier shows, formatted, in the order shown; tests count these to tell
    ''' whether the tier warned or asked.
    ''' </summary>
    Public ReadOnly Prompts As New List(Of String)
    ''' <summary>
    ''' Replies are consumed one per message box in queue order; an answer left unused stays queued
    ''' for a later prompt.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of MsgBoxResult)
    Public ReadOnly Messenger As ITransMessage

    Sub New()
        Messenger = Make(Of ITransMessage)(AddressOf Handle)
    End Sub

    Private Function Handle(name As String, args As Object()) As Object
        Select Case name
            Case "MsgBox"
                ' The first argument is the format text and the third its arguments; the second
                ' argument is not recorded.
                Prompts.Add(String.Format(CStr(args(0)), CType(args(2), Object())))
                Return If(Answers.Count > 0, Answers.Dequeue(), MsgBoxResult.Ok)
            Case "CreateTier" : Return Nothing
            ' Labels come back as the field name passed in, so prompts hold raw names.
            Case "GetFieldLabel" : Return args(0)
            Case "get_DisplayMessages" : Return True
            Case "RefreshGridByUIID" : Return Nothing
        End Select
        Return NotCalled(name)
    End Function
End Class

''' <summary>
''' A provider of numbered items; each item has named fields holding one value per record.
''' </summary>
Friend Class FakeDb
    ''' <summary>
    ''' Keyed by item number; tests read records and fields straight from here after the tier has
    ''' run.
    ''' </summary>
    Public ReadOnly Items As New Dictionary(Of Integer, FakeItem)
    Public ReadOnly Provider As Iprovider
    ''' <summary>
    ''' A single collection proxy, handed out on every get_Items call.
    ''' </summary>
    Private ReadOnly _items As IcolDbItems
    ''' <summary>
    ''' Only stored and read back; nothing in the fake reacts to it.
    ''' </summary>
    Private _updateUi As Boolean = True

    Sub New()
        Provider = Make(Of Iprovider)(AddressOf HandleProvider)
        _items = Make(Of IcolDbItems)(AddressOf HandleItems)
    End Sub

    ''' <summary>
    ''' Adds item number with the named fields and records records, every value empty.
    ''' </summary>
    Function AddItem(number As Integer, records As Integer, ParamArray fieldNames() As String) As FakeItem
        ' Dictionary.Add throws on a duplicate item number, so each number can be added once per
        ' FakeDb.
        Dim item As New FakeItem(number, records, fieldNames)
        Items.Add(number, item)
        Return item
    End Function

    ''' <summary>
    ''' A field by "item.field" or by its name in any item.
    ''' </summary>
    Function Field(id As String) As FakeField
        Dim dot = id.IndexOf("."c)
        ' A numeric prefix before a dot selects the item, for example "1107.CurrentSelcallNumber"
        ' gives item 1107 and field CurrentSelcallNumber; dot > 0 keeps a leading dot out of this
        ' path.
        If dot > 0 AndAlso IsNumeric(id.Substring(0, dot)) Then
            Return Items(CInt(id.Substring(0, dot))).Field(id.Substring(dot + 1))
        End If
        ' Without a prefix the first item holding the name wins, so a name present in two items
        ' needs the "item.field" form; names match case-insensitively.
        For Each item In Items.Values
            If item.Fields.ContainsKey(id) Then Return item.Fields(id)
        Next
        Throw New KeyNotFoundException(id)
    End Function

    Private Function HasField(id As String) As Boolean
        ' Matches plain names only; an "item.field" id is not recognised here.
        Return Items.Values.Any(Function(i) i.Fields.ContainsKey(id))
    End Function

    Private Function HandleProvider(name As String, args As Object()) As Object
        Select Case name
            Case "get_Field" : Return Field(CStr(args(0))).Proxy
            Case "get_Items" : Return _items
            Case "DoesFieldExist" : Return HasField(CStr(args(0)))
            Case "get_UpdateUIOnFieldChange" : Return _updateUi
            Case "set_UpdateUIOnFieldChange" : _updateUi = CBool(args(0)) : Return Nothing
            Case "get_TierName" : Return "TM8100"
            Case "ClearItemValues"
                ' The item must exist; records are removed from the last one back until none
                ' remain.
                Dim item = Items(CInt(args(0)))
                Do While item.RecordCount > 0
                    item.DeleteRecord(item.RecordCount)
                Loop
                Return Nothing
            ' Does nothing, so records keep the order in which they were added.
            Case "SortByUIID" : Return Nothing
        End Select
        Return NotCalled(name)
    End Function

    Private Function HandleItems(name As String, args As Object()) As Object
        Select Case name
            Case "get_Item" : Return Items(CInt(args(0))).Proxy
            Case "Exists" : Return Items.ContainsKey(CInt(args(0)))
            Case "Field" : Return Field(CStr(args(0))).Proxy
            ' First throws when no item has the field.
            Case "GetItemByUiid" : Return Items.Values.First(Function(i) i.Fields.ContainsKey(CStr(args(0)))).Proxy
            Case "DoesUiidExist" : Return HasField(CStr(args(0)))
            Case "get_Count" : Return Items.Count
        End Select
        Return NotCalled(name)
    End Function
End Class

Friend Class FakeItem
    ''' <summary>
    ''' Case-insensitive, so "ChannelNetworkId_t9k" and "ChannelNetworkID_t9k" name the same field.
    ''' </summary>
    Public ReadOnly Fields As New Dictionary(Of String, FakeField)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Proxy As IdbItem
    Public ReadOnly Number As Integer
    ''' <summary>
    ''' Kept equal to the length of every field's Values list; AddRecord, DeleteRecord and
    ''' InsertRecord change both together.
    ''' </summary>
    Public RecordCount As Integer
    Private ReadOnly _fields As IcolDbFields

    Sub New(number As Integer, records As Integer, fieldNames() As String)
        Me.Number = number
        ' Fields are created before the records, so each AddRecord call appends one empty value to
        ' every field; no field can be added later.
        For Each name In fieldNames
            Fields.Add(name, New FakeField(Me, name))
        Next
        For r = 1 To records
            AddRecord()
        Next
        Proxy = Make(Of IdbItem)(AddressOf Handle)
        _fields = Make(Of IcolDbFields)(AddressOf HandleFields)
    End Sub

    Function Field(name As String) As FakeField
        Return Fields(name)
    End Function

    ''' <summary>
    ''' Returns the number of the new record, which is the new count, since records are numbered
    ''' from 1.
    ''' </summary>
    Function AddRecord() As Integer
        RecordCount += 1
        For Each f In Fields.Values
            f.Values.Add(Nothing)
        Next
        Return RecordCount
    End Function

    Sub DeleteRecord(record As Integer)
        ' record is 1-based; later records shift down one place, so record 3 becomes record 2.
        RecordCount -= 1
        For Each f In Fields.Values
            f.Values.RemoveAt(record - 1)
        Next
    End Sub

    Private Function Handle(name As String, args As Object()) As Object
        Select Case name
            Case "get_RecordCount" : Return RecordCount
            Case "get_Fields" : Return _fields
            Case "get_Item" : Return Fields(CStr(args(0))).Proxy
            Case "get_ItemID" : Return Number
            ' The fake has no defaults, so both calls add an all-empty record.
            Case "AddRecord", "AddRecordWithoutDefaults" : Return AddRecord()
            ' Yields 1 to RecordCount, or nothing when the item has no records.
            Case "get_RecordNumbers" : Return Enumerable.Range(1, RecordCount)
            Case "EmptyItemByFilterLong"
                ' Walks backwards so a deletion does not shift an unchecked record into the index
                ' just passed; empty values never match. With values {2, 1, 2} and filter 2,
                ' records 3 and then 1 go, leaving {1}.
                For r = RecordCount To 1 Step -1
                    If Fields(CStr(args(0)))(r) IsNot Nothing AndAlso CInt(Fields(CStr(args(0)))(r)) = CInt(args(1)) Then DeleteRecord(r)
                Next
                Return Nothing
            Case "InsertRecord"
                ' Inserts an empty value before the given 1-based position in every field;
                ' InsertRecord(1) makes the new record the first.
                RecordCount += 1
                For Each f In Fields.Values
                    f.Values.Insert(CInt(args(0)) - 1, Nothing)
                Next
                Return Nothing
            Case "DeleteRecord" : DeleteRecord(CInt(args(0))) : Return True
        End Select
        Return NotCalled(name)
    End Function

    Private Function HandleFields(name As String, args As Object()) As Object
        Select Case name
            Case "get_Item" : Return Fields(CStr(args(0))).Proxy
            Case "Exists" : Return Fields.ContainsKey(CStr(args(0)))
            Case "get_Count" : Return Fields.Count
        End Select
        Return NotCalled(name)
    End Function
End Class

Friend Class FakeField
    ''' <summary>
    ''' Index 0 holds record 1.
    ''' </summary>
    Public ReadOnly Values As New List(Of Object)
    Public ReadOnly Proxy As IdbField
    Public ReadOnly Name As String
    ''' <summary>
    ''' Defaults to 0; tests set it to the mapping the tier reads through get_MappingID.
    ''' </summary>
    Public MappingID As Integer
    Private ReadOnly _item As FakeItem

    Sub New(item As FakeItem, name As String)
        _item = item
        Me.Name = name
        Proxy = Make(Of IdbField)(AddressOf Handle)
    End Sub

    ''' <summary>
    ''' The value of a record (from 1); records past the last read as empty.
    ''' </summary>
    Default Property Value(record As Integer) As Object
        Get
            ' Record 0, negatives and records past the end read as Nothing rather than throwing.
            Return If(record >= 1 AndAlso record <= Values.Count, Values(record - 1), Nothing)
        End Get
        Set(v As Object)
            ' No range check here: the record must already exist, or the List indexer throws.
            Values(record - 1) = v
        End Set
    End Property

    Private Function Handle(name As String, args As Object()) As Object
        Select Case name
            ' An empty value reads as 0, otherwise the stored value converted with CInt.
            Case "get_ValueLong", "get_ValueLongUnsafe" : Return If(Value(CInt(args(0))) Is Nothing, 0, CInt(Value(CInt(args(0)))))
            Case "get_ValueString", "get_ValueStringUnsafe" : Return If(Value(CInt(args(0))) Is Nothing, "", CStr(Value(CInt(args(0)))))
            ' Stored exactly as given with no conversion, so a string written through ValueLong
            ' stays a string; tests compare through CInt or CStr.
            Case "set_ValueLong", "set_ValueString", "set_ValueLongUnsafe", "set_ValueStringUnsafe"
                Value(CInt(args(0))) = args(1) : Return Nothing
            Case "get_RecordCount" : Return _item.RecordCount
            Case "get_FieldName", "get_UIID" : Return Me.Name
            Case "get_ItemID" : Return _item.Number
            Case "get_MappingID" : Return MappingID
            ' Clears the record to Nothing, which is what tests expect to find in a reset field.
            Case "ResetToDefault" : Value(CInt(args(0))) = Nothing : Return Nothing
            Case "FindLong"
                ' Returns the 1-based record of the first match, or -1 when none; with values {10,
                ' 20}, FindLong(20) gives 2.
                Dim index = Values.FindIndex(Function(v) v IsNot Nothing AndAlso CInt(v) = CInt(args(0)))
                Return If(index < 0, -1, index + 1)
        End Select
        Return NotCalled(name)
    End Function
End Class

Friend Module Tiers

    ''' <summary>
    ''' The TM8100 tier as the host starts it on its own: initialised and activated on db.
    ''' </summary>
    Friend Function PrimaryTM8100(db As FakeDb, msg As FakeMessenger) As Itier
        ' A new tier object for each test; a False result fails the test at once rather than at a
        ' later assertion.
        Dim tier As Itier = New T9000.clsT9000Tier()
        If Not tier.Initialize("TM8100", Nothing, msg.Messenger, Repository(db.Provider, "TM8100"), False, "TM8100") Then
            Throw New InvalidOperationException("Initialize")
        End If
        Return tier
    End Function

    ''' <summary>
    ''' The TM8100 tier as TM8200 uses it: created as a delegate and pointed at the primary tier,
    ''' which holds db.
    ''' </summary>
    Friend Function DelegateOfTM8200(db As FakeDb, msg As FakeMessenger) As Itier
        Dim info = Make(Of ItierInfo)(Function(n, a) If(n = "get_TierName", "TM8200", NotCalled(n)))
        Dim definitions As New clsProgIODefs()
        ' The primary tier answers only these four members, giving the delegate db's provider, a
        ' new clsProgIODefs, the messenger and tier info named TM8200.
        Dim primary = Make(Of Itier)(Function(n, a)
                                         Select Case n
                                             Case "get_CurrentProvider" : Return db.Provider
                                             Case "get_ProgIODefinitions" : Return definitions
                                             Case "get_Messenger" : Return msg.Messenger
                                             Case "get_CurrentTierInfo" : Return info
                                         End Select
                                         Return NotCalled(n)
                                     End Function)
        Dim tier As Itier = New T9000.clsT9000Tier()
        ' A delegate reads no providers: a repository that cannot read them still serves.
        If Not tier.Initialize("TM8100", Nothing, msg.Messenger, Repository(Nothing, "TM8100", False), True, "TM8200") Then
            Throw New InvalidOperationException("Initialize")
        End If
        ' Called after Initialize, pointing the delegate at the primary tier above.
        tier.InitializeAsDelegate(primary, Nothing)
        Return tier
    End Function

End Module
