Imports Types

''' <summary>
''' What the host hands the TM9000 tier: the TM8200 host of the TM8200 tests, whose messenger
''' also creates the TM8200 tier the chain delegates to (a real T8200.clsT8200Tier) and answers
''' the encryption calls and the radio's data from a script.
''' </summary>
Friend Class TM9000Host
    Inherits Host

    Public Shadows ReadOnly Messenger As ITransMessage
    ''' <summary>The radio on the link: its serial number, band and build date.</summary>
    Public RadioSerialNumber As Integer = 12345678
    Public ReadOnly Radio As IRadioInfo

    Sub New()
        Messenger = Make(Of ITransMessage)(AddressOf Handle)
        Radio = Make(Of IRadioInfo)(Function(n, a)
                                        Select Case n
                                            Case "get_TierName" : Return RadioTierName
                                            Case "get_DatabaseVersion" : Return RadioDatabaseVersion
                                            Case "get_SerialNumber" : Return RadioSerialNumber
                                            Case "get_BandDescription" : Return "B1"
                                            Case "get_ProductCode" : Return "TMAB32"
                                            Case "get_BuildDate" : Return New DateTime(2012, 6, 1)
                                            Case "get_HardwareRevision" : Return "104"
                                        End Select
                                        Return NotCalled(n)
                                    End Function)
    End Sub

    Private Function Handle(name As String, args As Object()) As Object
        Select Case name
            Case "CreateTier"
                Select Case CStr(args(0))
                    Case "TM8200" : Return New Global.T8200.clsT8200Tier()
                    Case "TM8100" : Return New T9000.clsT9000Tier()
                End Select
                Return Nothing
            Case "TEAEncryptString", "TEADecryptString"
                ' The "encrypted" form of a text is the text itself, reversed.
                Return StrReverse(CStr(args(0)))
            Case "GetSetting" : Return args(1)
            Case "GetLastDecodedConfigData" : Return Radio
        End Select
        ' Everything else is the TM8200 host's answer.
        Dim method = GetType(ITransMessage).GetMethods().First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length)
        Return method.Invoke(MyBase.Messenger, args)
    End Function
End Class

Friend Module TM9000

    ''' <summary>
    ''' The TM9000 tier as the host starts it: initialised and activated on the provider, the
    ''' TM8200 tier (and through it the TM8100 tier) created through the messenger as its delegate.
    ''' </summary>
    Friend Function Tier(provider As Iprovider, host As TM9000Host, Optional tierName As String = "TM9000") As Itier
        Dim result As Itier = New Global.TM9000.clsTM9000Tier()
        If Not result.Initialize(tierName, Nothing, host.Messenger, Repository(provider, tierName), False, tierName) Then
            Throw New InvalidOperationException("Initialize")
        End If
        Return result
    End Function

End Module
