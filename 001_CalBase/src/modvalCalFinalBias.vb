Option Explicit On
Option Strict On

Imports Types.Extensions
Imports System.Collections.Generic
Imports DorteTia.VB6Library.VB6Methods

''' <summary>
''' Reads and writes final bias values under names built from a bias number and a band/PA letter.
''' </summary>
Friend Module modvalCalFinalBias
    ' This  file contains the Final Bias tests (TPA and EXT).

    Private Const UIID_DB_BIAS As String = "DB_FINAL_BIAS"


    ''' <summary>
    ''' Sends a fixed command sequence and stops at the first reply that is not an array, skipping
    ''' the rest. Nothing is returned, so the caller cannot tell whether every command ran.
    ''' </summary>
    Public Sub TestInitialisation(ByVal objTier As Types.ICalTier)
        Dim varReply As Object

        varReply = objTier.Messenger.PhoenixCommand(334, "0", "")
        If Not IsArray6(varReply) Then Exit Sub

        varReply = objTier.Messenger.PhoenixCommand(335, "0", "")
        If Not IsArray6(varReply) Then Exit Sub

        varReply = objTier.Messenger.PhoenixCommand(331, "1", "")
        If Not IsArray6(varReply) Then Exit Sub

        varReply = objTier.Messenger.PhoenixCommand(332, "1", "")
        If Not IsArray6(varReply) Then Exit Sub

        varReply = objTier.Messenger.PhoenixCommand(304, "1", "")
        If Not IsArray6(varReply) Then Exit Sub

        varReply = objTier.Messenger.PhoenixCommand(383, "", "")
        If Not IsArray6(varReply) Then Exit Sub

        varReply = objTier.Messenger.PhoenixCommand(31, "", "")
        If Not IsArray6(varReply) Then Exit Sub

    End Sub

    ''' <summary>
    ''' The fifth character of the slider ID is the bias number and the last character is the
    ''' band/PA letter. For a slider ID with "1" fifth and "a" last, DB_FINAL_BIAS1a is copied into
    ''' Bias1CurrentValueA and into the slider field.
    ''' </summary>
    Public Sub InitialiseDAC(ByVal objTier As Types.ICalTier, ByVal strUIIDSlider As String)
        Dim intTempVal As Integer
        Dim strTempID As String
        Dim strTempFld As String
        Dim objDB As Types.Iprovider

        strTempID = String.Empty
        strTempFld = String.Empty

        ' The letter is upper case in the UI field name and lower case in the DB field name.
        Dim strTempBandPASelect As String = UCase$(Right$(strUIIDSlider, 1))
        Dim strTempBiasNum As String = Mid$(strUIIDSlider, 5, 1)
        strTempID = "Bias" & strTempBiasNum & "CurrentValue" & strTempBandPASelect
        strTempFld = UIID_DB_BIAS & strTempBiasNum & LCase$(strTempBandPASelect)

        objDB = objTier.CurrentProvider

        intTempVal = objDB.Field(strTempFld).ValueLong(1)
        objDB.Field(strTempID).ValueLong(1) = intTempVal
        objDB.Field(strUIIDSlider).ValueLong(1) = intTempVal
        objDB = Nothing
    End Sub

    ''' <summary>
    ''' Target currents A to D are the standby current plus per-power offsets from the connected
    ''' radio's table. Example: standby 200 with HiPowerOffset "50" gives TargetCurrentD 250. If
    ''' there is no table, the targets are left unchanged. A missing key or non-numeric offset
    ''' throws.
    ''' </summary>
    Public Sub SetStandbyCurrent(ByVal tier As Types.ICalTier, ByVal intBiasNum As Short)
        Dim BiasOffsets As Dictionary(Of String, String)
        Dim std_current As Integer

        std_current = tier.CurrentProvider.Field("Bias" & intBiasNum & "StandbyCurrent").ValueLong(1)
        BiasOffsets = tier.CalParameters.GetTableForConnectedRadio(tier, "cfbFinalBiasOffsets")
        If BiasOffsets Is Nothing Then Exit Sub

        tier.CurrentProvider.Field("Bias" & intBiasNum & "TargetCurrentA").ValueLong(1) = std_current + CInt(BiasOffsets("VeryLoPowerOffset"))
        tier.CurrentProvider.Field("Bias" & intBiasNum & "TargetCurrentB").ValueLong(1) = std_current + CInt(BiasOffsets("LoPowerOffset"))
        tier.CurrentProvider.Field("Bias" & intBiasNum & "TargetCurrentC").ValueLong(1) = std_current + CInt(BiasOffsets("MedPowerOffset"))
        tier.CurrentProvider.Field("Bias" & intBiasNum & "TargetCurrentD").ValueLong(1) = std_current + CInt(BiasOffsets("HiPowerOffset"))
    End Sub

    ''' <summary>
    ''' Stores the value in the DB bias field for the slider's bias number and letter, then sends it
    ''' to the radio. Command 331 is used for bias "1" and 332 for any other digit.
    ''' </summary>
    Public Sub SendDACToRadio(ByVal objTier As Types.ICalTier, _
                              ByVal strUIIDSlider As String, _
                              ByVal Value As Object)
        Dim strTempBiasNum As String = String.Empty
        Dim strTempBandPASelect As String
        Dim strTempFld As String = String.Empty
        Dim intTempCmnd As Short

        strTempFld = String.Empty

        strTempBiasNum = Mid$(strUIIDSlider, 5, 1)
        strTempBandPASelect = LCase$(Right$(strUIIDSlider, 1))
        strTempFld = UIID_DB_BIAS & strTempBiasNum & strTempBandPASelect

        objTier.CurrentProvider.Field(strTempFld).ValueLong(1) = CInt(Value)

        ' Writing "a" also writes "b" and "c", and writing "d" also writes "e". Any other letter
        ' updates only its own field.
        If strTempBandPASelect = "a" Then 'A 1 set the B 1 and C 1 values to be the same
            objTier.CurrentProvider.Field(UIID_DB_BIAS & strTempBiasNum & "b").ValueLong(1) = CInt(Value)
            objTier.CurrentProvider.Field(UIID_DB_BIAS & strTempBiasNum & "c").ValueLong(1) = CInt(Value)
        End If

        If strTempBandPASelect = "d" Then 'D 1 set the E 1 value to be the same
            objTier.CurrentProvider.Field(UIID_DB_BIAS & strTempBiasNum & "e").ValueLong(1) = CInt(Value)
        End If

        If strTempBiasNum = "1" Then
            intTempCmnd = 331
        Else
            intTempCmnd = 332
        End If

        ' When the slider's own stored value is 0, "0" is sent before the real value. This check
        ' reads the slider field, not the bias field written above.
        If objTier.CurrentProvider.Field(strUIIDSlider).ValueLong(1) = 0 Then
            objTier.Messenger.PhoenixSliderCommand(strUIIDSlider, intTempCmnd, "0")
        End If

        objTier.Messenger.PhoenixSliderCommand(strUIIDSlider, intTempCmnd, CStr(Value))
    End Sub

    ''' <summary>
    ''' Ends the slider, then sends a fixed command sequence. Returns True only if every reply is an
    ''' array; the first failed reply returns False and skips the rest.
    ''' </summary>
    Public Function TestShutdown(ByVal objTier As Types.ICalTier) As Boolean
        'Do a sanity check that we have some semblance of a radio attached

        Dim tempVal As Object

        TestShutdown = False

        objTier.Messenger.EndPhoenixSlider(Nothing)

        tempVal = objTier.Messenger.PhoenixCommand(331, "1", "")
        If Not IsArray6(tempVal) Then Exit Function

        tempVal = objTier.Messenger.PhoenixCommand(332, "1", "")
        If Not IsArray6(tempVal) Then Exit Function

        tempVal = objTier.Messenger.PhoenixCommand(30, "", "")
        If Not IsArray6(tempVal) Then Exit Function

        tempVal = objTier.Messenger.PhoenixCommand(334, "1", "")
        If Not IsArray6(tempVal) Then Exit Function

        tempVal = objTier.Messenger.PhoenixCommand(384, "", "")
        If Not IsArray6(tempVal) Then Exit Function

        Return True
    End Function
End Module
