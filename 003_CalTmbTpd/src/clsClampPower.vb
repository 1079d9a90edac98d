Option Strict On
Option Explicit On

Imports Types
Imports CalBase
Imports DorteTia.VB6Library.VB6Methods


''' <summary>
''' Runs the clamp power step. A current slider of 0 means none is selected; 1 to 5 map to
''' TxDriverBias0 to TxDriverBias4. The receive flag is set only after command 32 succeeds and
''' cleared only after command 33 succeeds.
''' </summary>
Public Class clsClampPower
'================================================================================
'= Variable Declarations
'================================================================================

  Private mintCurrentSlider As Short
  Private mblnReceiveMode As Boolean

  Private mblnFinalBias2Present As Boolean

  Private Sub DisplayOpeningWarning(ByVal tier As Itier)
    Dim strMessage As String = String.Empty     'Define local variable strMessage
    Dim strTitle As String = String.Empty       'Define local variable strTitle

    Dim obj As IdbItem
    obj = CType(tier.CurrentProvider, IPartitionReader).Items(41)

    ' A zero in any field is taken to mean that test has not been run. This only warns and does
    ' not stop the step.
    If mblnFinalBias2Present = True Then
      If obj.Fields("DB_FINAL_BIAS1a").ValueLong(1) = 0 Or _
         obj.Fields("DB_FINAL_BIAS1d").ValueLong(1) = 0 Or _
         obj.Fields("DB_FINAL_BIAS2a").ValueLong(1) = 0 Or _
         obj.Fields("DB_FINAL_BIAS2d").ValueLong(1) = 0 Or _
         obj.Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(1) = 0 Then

        strMessage = TerminalSupportSoftwareResources.Properties.Resources.TxDriverBiasFinalBias1AndFinalBias2TestsMustBePerformedPriorToTheClampPowerTest
        strTitle = TerminalSupportSoftwareResources.Properties.Resources.ClampPowerTest
        tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, CStr(strTitle))
      End If
    Else
      If obj.Fields("DB_FINAL_BIAS1a").ValueLong(1) = 0 Or _
         obj.Fields("DB_FINAL_BIAS1d").ValueLong(1) = 0 Or _
         obj.Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(1) = 0 Then

        strMessage = TerminalSupportSoftwareResources.Properties.Resources.TxDriverBiasAndFinalBias1TestsMustBePerformedPriorToTheClampPowerTest
        strTitle = TerminalSupportSoftwareResources.Properties.Resources.ClampPowerTest
        tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, CStr(strTitle))
      End If
    End If

    obj = Nothing
  End Sub

  Public Sub TestInitialisation(ByVal tier As ICalTier)
    Dim dicTemp As Generic.Dictionary(Of String, String)
    Dim myLocalProvider As Iprovider
    Dim i As Short
    Dim intStepNum As Integer
    Dim vntReturn As Object = Nothing

    myLocalProvider = CType(tier, Itier).CurrentProvider

    dicTemp = CType(tier, IcalParamOwner).CalParameters.GetTableForConnectedRadio(CType(tier, Itier), "FinalBias2Required")

    ' The comparison ignores case. Any value other than TRUE leaves FinalBias2 off.
    If UCase(dicTemp("IsRequired")) = "TRUE" Then
      mblnFinalBias2Present = True
    Else
      mblnFinalBias2Present = False
    End If

    DisplayOpeningWarning(tier)

    'Gets the Calibration Parameter values associated with the specified CalParameterUsage Name.
    dicTemp = CType(tier, IcalParamOwner).CalParameters.GetTableForConnectedRadio(CType(tier, Itier), "cplTxPowerControlTargets")

    ' i runs from 1 to 5, so the field suffixes run from F0 to F4.
    For i = 1 To 5
      'Assign Bias Limit Values to Current Tier Limit UIScreen
      CType(myLocalProvider, IPartitionReader).Field("DB_TX_DRIVER_BIAS_LIMIT_F" & CType(i - 1, String) & "_CUR_VAL").ValueLong(1) = _
                                    CType(myLocalProvider, IPartitionReader).Field("DB_TX_DRIVER_BIAS_LIMIT_F" & CType(i - 1, String)).ValueLong(1)

      'Assign Bias Limit Values to Current Tier TxDriverBias UIScreen
      CType(myLocalProvider, IPartitionReader).Field("TxDriverBias" & CType(i - 1, String)).ValueLong(1) = _
                                    CType(myLocalProvider, IPartitionReader).Field("DB_TX_DRIVER_BIAS_LIMIT_F" & CType(i - 1, String)).ValueLong(1)

      'Gets max power of IUT
      CType(myLocalProvider, IPartitionReader).Field("HPM_CLAMP_TARGET_POWER_F" & CType(i - 1, String)).ValueString(1) = dicTemp("MaxPowerLevelF" & CType(i - 1, String)) & " W"
    Next

    vntReturn = CType(tier, Itier).Messenger.PhoenixCommand(32, "", "")

    If IsArray6(vntReturn) = False Then
      Exit Sub
    End If
    mblnReceiveMode = True

    vntReturn = CType(tier, Itier).Messenger.PhoenixCommand(304, "0", "")

    If IsArray6(vntReturn) = False Then
      Exit Sub
    End If

    ' The FinalBias2 value is sent only when FinalBias2 is required.
    intStepNum = CType(myLocalProvider, IPartitionReader).Field("DB_FINAL_BIAS1e").ValueLong(1)
    CType(tier, Itier).Messenger.PhoenixCommand(331, CStr(intStepNum), "")

    If mblnFinalBias2Present = True Then
      intStepNum = CType(myLocalProvider, IPartitionReader).Field("DB_FINAL_BIAS2e").ValueLong(1)
      CType(tier, Itier).Messenger.PhoenixCommand(332, CStr(intStepNum), "")
    End If

    myLocalProvider = Nothing
    mintCurrentSlider = 0
  End Sub

  Public Function TestShutdown(ByVal tier As Itier) As Boolean

    TestShutdown = False

    ' If command 32 fails, this returns False and keeps the current slider.
    tier.Messenger.EndPhoenixSlider(Nothing)

    If IsArray6(tier.Messenger.PhoenixCommand(32, "", "")) = False Then
      Exit Function
    End If
    mblnReceiveMode = True

    mintCurrentSlider = 0
    TestShutdown = True
  End Function

  Public Function SendDACToRadio(ByVal tier As ICalTier, ByRef vntValue As Object, ByVal strUIID As String) As Boolean
    Dim blnUpdate As Boolean
    Dim intUserInputValue As Integer
    intUserInputValue = CInt(vntValue)

    'Get the value of maximum allowable Bias Limit & present radio's Only Bias Limit
    Dim intBiasLimit As Integer
    Dim intBiasLimitMax As Integer

    intBiasLimit = CType(CType(tier, Itier).CurrentProvider, IPartitionReader).Items(41).Fields(strUIID).ValueLong(1)
    intBiasLimitMax = CType(CType(tier, Itier).CurrentProvider, IPartitionReader).Items(41).Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(1)

    ' The value is clamped whenever it is above the maximum. For example, with a maximum of 500,
    ' an input of 550 becomes 500. vntValue is ByRef, so the caller sees the clamped value.
    If intUserInputValue > intBiasLimitMax Then
      vntValue = intBiasLimitMax
    End If

    blnUpdate = CType(tier, Itier).CurrentProvider.UpdateUIOnFieldChange

    ' When no slider or another slider is selected, strUIID selects one and sets
    ' mintCurrentSlider, so the write below goes to that slider's field.
    If StrComp(strUIID, "TxDriverBias" & mintCurrentSlider - 1, CompareMethod.Text) <> 0 Then
      If SelectClampPowerSlider(CType(tier, ICalTier), strUIID, vntValue.ToString) = False Then
        Return False
      End If
    End If

    CType(CType(tier, Itier).CurrentProvider, IPartitionReader).Field("DB_TX_DRIVER_BIAS_LIMIT_F" & CType(mintCurrentSlider - 1, String)).ValueLong(1) = CInt(vntValue)
    ' Restores the UI update setting that was read before the field write.
    CType(tier, Itier).CurrentProvider.UpdateUIOnFieldChange = blnUpdate


    ' Command 33 is sent only once, when leaving receive, and always before the value is sent.
    If mblnReceiveMode = True Then
      If IsArray6(CType(tier, Itier).Messenger.PhoenixCommand(33, "", "")) = False Then
        Return False
      End If

      mblnReceiveMode = False
    End If

    If IsArray6(CType(tier, Itier).Messenger.PhoenixCommand(304, CStr(vntValue), "")) = False Then
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' Leaves the current slider selected, so the next SendDACToRadio sends command 33 again and
  ''' reuses that slider.
  ''' </summary>
  Public Function ExitHPMClampPowerSlider(ByVal tier As Itier) As Boolean
    If IsArray6(tier.Messenger.PhoenixCommand(32, "", "")) = False Then
      Return False
    End If

    mblnReceiveMode = True
    Return True
  End Function

  Public Function SelectClampPowerSlider(ByVal tier As ICalTier, ByVal strUIID As String, ByVal strValue As String) As Boolean
    Dim dicTemp As Generic.Dictionary(Of String, String)
    Dim strRxFreq As String = String.Empty
    Dim strTxFreq As String = String.Empty
    Dim i As Short
    Dim currentTier As ICalTier

    currentTier = tier

    ' The match ignores case. Any other ID throws, so only the five bias sliders can be selected.
    Select Case UCase(strUIID)
      Case "TXDRIVERBIAS0"
        i = 1
      Case "TXDRIVERBIAS1"
        i = 2
      Case "TXDRIVERBIAS2"
        i = 3
      Case "TXDRIVERBIAS3"
        i = 4
      Case "TXDRIVERBIAS4"
        i = 5
      Case Else
        Throw New ArgumentException("Unknown slider " & strUIID & ". Initialisation not set.")
    End Select

    If mblnReceiveMode = False Then
      If IsArray6(CType(currentTier, Itier).Messenger.PhoenixCommand(32, "", "")) = False Then
        Return False
      End If

      mblnReceiveMode = True
    End If

    'Perform Temporary Connect  
    dicTemp = CType(tier, IcalParamOwner).CalParameters.GetTableForConnectedRadio(CType(tier, Itier), "ctfRxTestFreqs")
    ' The receive frequency is always F0. The transmit frequency follows the slider, from F0 to
    ' F4.
    strRxFreq = dicTemp("F0")

    dicTemp = CType(tier, IcalParamOwner).CalParameters.GetTableForConnectedRadio(CType(tier, Itier), "ctfTxTestFreqs")
    strTxFreq = dicTemp("F" & (i - 1))

    CType(tier, Itier).Messenger.PhoenixCommand(101, strTxFreq & " " & strRxFreq & " 0", "")

    If IsArray6(CType(currentTier, Itier).Messenger.PhoenixCommand(114, "1023", "")) = False Then
      Return False
    End If

    If IsArray6(CType(currentTier, Itier).Messenger.PhoenixCommand(304, strValue, "")) = False Then
      Return False
    End If

    If IsArray6(CType(currentTier, Itier).Messenger.PhoenixCommand(33, "", "")) = False Then
      Return False
    End If

    ' The state is updated only after every command has succeeded. On an earlier failure, the
    ' previous slider stays selected.
    mblnReceiveMode = False
    mintCurrentSlider = i
    currentTier = Nothing

    Return True
  End Function
End Class
