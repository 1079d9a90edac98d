Imports DorteTia.VB6Library.VB6Methods
Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports XpaCore.CommonGlobals
Imports System.Collections.Generic

Module modvalPorCalFinalBias

    ''' <summary>
    ''' Bias field names are this prefix, then the bias number, then a lowercase letter; for
    ''' example, DB_FINAL_BIAS1a.
    ''' </summary>
    Const UIID_DB_BIAS As String = "DB_FINAL_BIAS"

    ''' <summary>
    ''' Sets the test frequency, runs transmit setup, kills receive, and repeats transmit setup if
    ''' required. Any failed step stops silently.
    ''' </summary>
    Public Sub TestInitialisation(tier As Types.ICalTier)


        Dim strTestFreq As String = String.Empty
        Dim retObj As Object = Nothing
        Dim tcxoTestFrequency As Dictionary(Of String, String)

        tcxoTestFrequency = tier.CalParameters.GetTableForConnectedRadio(tier, "cttTCXOTestFreq")
        ' The table value is scaled by 1,000,000, so 450 becomes 450000000. It must not exceed
        ' 2147, or the Integer multiply overflows.
        If tcxoTestFrequency IsNot Nothing Then strTestFreq = CInt(tcxoTestFrequency.Item("TCXOTestFreq")) * 1000000

        ' With no test frequency, nothing is sent to the radio.
        If Len6(strTestFreq) = 0 Then Exit Sub

        tier.Messenger.PhoenixCommand(101, strTestFreq & " " & strTestFreq & " 0")

        If Not RunTxSetup(tier) Then
            Exit Sub
        End If

        retObj = tier.Messenger.PhoenixCommand(33)   ' Kill Rx

        If Not IsArray6(retObj) Then
            Exit Sub
        End If

        If IsRepeatTxSetupRequired(tier) = True Then
            If Not RunTxSetup(tier) Then
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Command 114 is sent only if 331 returns an array; a non-array reply from either means
    ''' failure.
    ''' </summary>
    Private Function RunTxSetup(tier as Types.Itier) As Boolean

        If Not IsArray(tier.Messenger.PhoenixCommand(331, "1")) Then
            Return False
        End If

        If Not IsArray(tier.Messenger.PhoenixCommand(114, "0")) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Copies the stored bias DAC into the current value field and the slider. For example,
    ''' BIAS1DACSLIDERA reads DB_FINAL_BIAS1a and writes Bias1CurrentValueA.
    ''' </summary>
    Public Sub InitialiseDAC(objTier As Types.ICalTier, strUIIDSlider As String)
        Dim intDAC As Integer
        Dim strUIIDbBias As String
        Dim strUIIDBiasValue As String
        Dim strABC As String
        Dim objProvider As Types.Iprovider
        Dim strBiasNum As String

        strUIIDbBias = String.Empty
        strUIIDBiasValue = String.Empty
        strABC = UCase(Right(strUIIDSlider, 1))
        ' The bias number is the fifth character, so slider IDs must start with "BIAS" plus one
        ' digit.
        strBiasNum = Mid(strUIIDSlider, 5, 1)

        strUIIDBiasValue = "Bias" & strBiasNum & "CurrentValue" & strABC
        strUIIDbBias = UIID_DB_BIAS & strBiasNum & LCase(strABC)

        objProvider = objTier.CurrentProvider
        intDAC = objProvider.Field(strUIIDbBias).ValueLong(1)

        'Set Bias DAC value
        objProvider.Field(strUIIDBiasValue).ValueLong(1) = intDAC

        ' A stored value of 0 makes SendDACToRadio treat the next move as the first slide.
        objProvider.Field(strUIIDSlider).ValueLong(1) = intDAC 'start value
    End Sub

    ''' <summary>
    ''' Each target is standby current plus a per-radio offset. For example, standby 200 with
    ''' HiPowerOffset 50 sets TargetCurrentD to 250. With no table, nothing changes.
    ''' </summary>
    Public Sub SetStandbyCurrent(tier as Types.ICalTier, intBiasNum As Int16)
        Dim curStandbyDAC As Integer
        Dim tcxoTestFrequency As Dictionary(Of String, String)

        curStandbyDAC = tier.CurrentProvider.Field("Bias" & intBiasNum & "StandbyCurrent").ValueLong(1)

        tcxoTestFrequency = tier.CalParameters.GetTableForConnectedRadio(tier, "cfbFinalBiasOffsets")
        If tcxoTestFrequency IsNot Nothing Then
            tier.CurrentProvider.Field("Bias" & intBiasNum & "TargetCurrentA").ValueLong(1) = curStandbyDAC + CInt(tcxoTestFrequency.Item("VeryLoPowerOffset"))
            tier.CurrentProvider.Field("Bias" & intBiasNum & "TargetCurrentC").ValueLong(1) = curStandbyDAC + CInt(tcxoTestFrequency.Item("MedPowerOffset"))
            tier.CurrentProvider.Field("Bias" & intBiasNum & "TargetCurrentD").ValueLong(1) = curStandbyDAC + CInt(tcxoTestFrequency.Item("HiPowerOffset"))
        End If

    End Sub

    ''' <summary>
    ''' Stores the value and mirrors C into b and D into e, then sends it. Bias 1 uses command 331;
    ''' any other bias uses 332.
    ''' </summary>
    Public Sub SendDACToRadio(ByRef objTier As Types.Itier, strUIIDSlider As String, ByRef Value As Object)
        Dim intCommand As Int16
        Dim strBias_num As String = String.Empty
        Dim strUIIDbBias As String
        Dim strBias_ABC As String = String.Empty


        strUIIDbBias = String.Empty
        strBias_num = Mid(strUIIDSlider, 5, 1)
        strBias_ABC = LCase(Right(strUIIDSlider, 1))
        strUIIDbBias = UIID_DB_BIAS & strBias_num & strBias_ABC

        objTier.CurrentProvider.Field(strUIIDbBias).ValueLong(1) = Value 'Field "DB_FINAL_BIASxa"

        Select Case strBias_ABC
            Case "a"
            Case "c"
                objTier.CurrentProvider.Field(UIID_DB_BIAS & strBias_num & "b").ValueLong(1) = Value
            Case "d"
                objTier.CurrentProvider.Field(UIID_DB_BIAS & strBias_num & "e").ValueLong(1) = Value
        End Select

        If strBias_num = "1" Then
            intCommand = 331
        Else
            intCommand = 332
        End If

        If objTier.CurrentProvider.Field(strUIIDSlider).ValueLong(1) = 0 Then  '0 indicates first slide of slider
            objTier.Messenger.PhoenixSliderCommand(strUIIDSlider, intCommand, "0")
        End If

        ' The new value is always sent, after the optional zero.
        objTier.Messenger.PhoenixSliderCommand(strUIIDSlider, intCommand, Value)

    End Sub


    ''' <summary>
    ''' Ends any slider session, then kills transmit. Returns True only when the kill command
    ''' returns an array.
    ''' </summary>
    Public Function TestShutdown(ByRef objTier As Types.Itier) As Boolean
        Dim retObj As Object
        Dim blnResult As Boolean = False

        objTier.Messenger.EndPhoenixSlider()

        retObj = objTier.Messenger.PhoenixCommand(32) 'kill tx

        If Not IsArray6(retObj) Then
        Else
            Return True
        End If

        Return blnResult
    End Function

End Module
