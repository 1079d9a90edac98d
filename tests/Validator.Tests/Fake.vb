Imports Castle.DynamicProxy
Imports Types

''' <summary>
''' Interface fakes for the tests (the real provider and tiers come with 006 and the tier parts):
''' each answers only the members named in its table, by method name.
''' </summary>
Friend Module Fake

    ''' <summary>
    ''' One generator is shared by all the fakes, so Castle builds each proxy type once and reuses
    ''' it for later proxies of the same interface.
    ''' </summary>
    Private ReadOnly Generator As New ProxyGenerator()

    ''' <summary>
    ''' Of is a keyword and so is bracketed; each table key is the method name the proxy receives,
    ''' so a property getter is answered by "get_" plus its name and a setter by "set_" plus its
    ''' name.
    ''' </summary>
    Public Function [Of](Of T As Class)(ByVal members As Dictionary(Of String, Func(Of Object(), Object))) As T
        Return Generator.CreateInterfaceProxyWithoutTarget(Of T)(New Members(members))
    End Function

    ''' <summary>
    ''' A field with its bounds and one Long value per record (record numbers count from 1).
    ''' </summary>
    Public Function Field(ByVal vectorType As VType, ByVal min As Double, ByVal max As Double, ByVal stepSize As Double,
                          ByVal validation As String, Optional ByVal units As String = "units", Optional ByVal values As Integer() = Nothing) As IdbField
        ' The lambdas capture the parameters, and the values array stays the caller's own, so
        ' writes through set_ValueLong appear in the caller's array, as ValidatorTests reads back
        ' for ANR; a field made without values fails on any ValueLong access.
        Return [Of](Of IdbField)(New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"get_VectorType", Function(a) vectorType},
            {"get_Min", Function(a) min},
            {"get_Max", Function(a) max},
            {"get_Step", Function(a) stepSize},
            {"get_Validation", Function(a) validation},
            {"get_Units", Function(a) units},
            {"get_ValueLong", Function(a) values(CInt(a(0)) - 1)},
            {"set_ValueLong", Function(a)
                                  ' For the setter, the new value follows the record number in the
                                  ' argument array.
                                  values(CInt(a(0)) - 1) = CInt(a(1))
                                  Return Nothing
                              End Function}})
    End Function

    ''' <summary>
    ''' A tier whose provider holds the fields and item 1, whose messenger writes each message,
    ''' formatted, to messages (and answers Yes), and whose tier validator writes each call it
    ''' receives to calls and allows it.
    ''' </summary>
    Public Function Tier(ByVal fields As Dictionary(Of String, IdbField), ByVal item As IdbItem,
                         ByVal messages As List(Of String), ByVal calls As List(Of String)) As Itier
        ' Item answers with the one given item whatever the index, so every record lookup reaches
        ' the same item.
        Dim items = [Of](Of IcolDbItems)(New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"get_Item", Function(a) item}})
        ' Fields are looked up by name, so a name missing from the dictionary throws
        ' KeyNotFoundException.
        Dim provider = [Of](Of Iprovider)(New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"get_Field", Function(a) fields(CStr(a(0)))},
            {"get_Items", Function(a) items}})
        Dim messenger = [Of](Of ITransMessage)(New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"GetFieldLabel", Function(a) CStr(a(0)) & " label"},
            {"MsgBox", Function(a)
                           ' The first argument is the format text and the third its arguments;
                           ' the second is not used, and the Yes answer accepts every confirmation
                           ' the validator asks for.
                           messages.Add(String.Format(CStr(a(0)), CType(a(2), Object())))
                           Return MsgBoxResult.Yes
                       End Function}})
        ' Both of these answers are False for every uiid asked about.
        Dim owner = [Of](Of IproviderOwner)(New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"GetComboItemsByUIID", Function(a) False}})
        Dim userInterface = [Of](Of ItierUserInterface)(New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"GetDecimalSymbolByUIID", Function(a) False}})
        ' Each call is written down as text and allowed; for DeleteRecords the record list is
        ' joined first, so DeleteRecords(3, {2, 3}) is written as "DeleteRecords(3,2,3)".
        Dim tierValidator = [Of](Of ItierValidator)(New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"AddRecord", Function(a) Called(calls, "AddRecord", a)},
            {"DeleteRecords", Function(a) Called(calls, "DeleteRecords", a(0), String.Join(",", CType(a(1), IEnumerable(Of Integer))))},
            {"RunFinalValidation", Function(a) Called(calls, "RunFinalValidation", a)}})
        Dim tierInfo = [Of](Of ItierInfo)(New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"get_Description", Function(a) "TM8200 mobile radio"}})
        ' Every part of the tier is reached through a property getter, so each one is answered
        ' with a fixed object built above.
        Return [Of](Of Itier)(New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"get_CurrentProvider", Function(a) provider},
            {"get_Messenger", Function(a) messenger},
            {"get_ProviderOwner", Function(a) owner},
            {"get_UserInterface", Function(a) userInterface},
            {"get_Validator", Function(a) tierValidator},
            {"get_CurrentTierInfo", Function(a) tierInfo}})
    End Function

    ''' <summary>
    ''' An item with its description, record limits and record count.
    ''' </summary>
    Public Function Item(ByVal description As String, ByVal minRecords As Integer, ByVal maxRecords As Integer, ByVal recordCount As Integer) As IdbItem
        Return [Of](Of IdbItem)(New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"get_Description", Function(a) description},
            {"get_MinRecords", Function(a) minRecords},
            {"get_MaxRecords", Function(a) maxRecords},
            {"get_RecordCount", Function(a) recordCount}})
    End Function

    ''' <summary>
    ''' The arguments are joined with commas, so a call with none is written as
    ''' "RunFinalValidation()"; the True result lets every tier validation pass.
    ''' </summary>
    Private Function Called(ByVal calls As List(Of String), ByVal name As String, ParamArray ByVal args As Object()) As Object
        calls.Add(name & "(" & String.Join(",", args) & ")")
        Return True
    End Function

    ''' <summary>
    ''' Members routes each call on a proxy to the lambda named for its method and passes it the
    ''' call's arguments.
    ''' </summary>
    Private Class Members
        Implements IInterceptor

        Private ReadOnly _members As Dictionary(Of String, Func(Of Object(), Object))

        Public Sub New(ByVal members As Dictionary(Of String, Func(Of Object(), Object)))
            _members = members
        End Sub

        Public Sub Intercept(ByVal invocation As IInvocation) Implements IInterceptor.Intercept
            Dim member As Func(Of Object(), Object) = Nothing
            ' A method missing from the table throws NotSupportedException, so a test fails at
            ' once if the validator uses a member the fake does not answer.
            If Not _members.TryGetValue(invocation.Method.Name, member) Then
                Throw New NotSupportedException(invocation.Method.Name)
            End If
            ' For a Sub the returned object is set as the return value but is not used.
            invocation.ReturnValue = member(invocation.Arguments)
        End Sub
    End Class

End Module
