Option Explicit On
Imports DorteTia.VB6Library
Imports TerminalSupportSoftwareResources
Imports Types
Imports XpaCore
''' <summary>
''' Holds calibration state across calls; only one radio session at a time is tracked by these
''' module-level fields.
''' </summary>
Friend Module modvalCalHPMClampPower

    ''' <summary>
    ''' 0 means no slider chosen yet; 1 to 5 map to TxDriverBias0 to TxDriverBias4, and field
    ''' suffixes use this minus one (slider 3 writes F2).
    ''' </summary>
    Private mintCurrentSlider As Short
    ''' <summary>
    ''' True means command 32 was sent last, so command 33 must go out before the next 304.
    ''' </summary>
    Private mblnReceiveMode As Boolean

    Private Sub DisplayOpeningWarning(ByVal tier As ICalTier)

        Dim Dib As IdbItem
        Dib = DirectCast(tier, Itier).CurrentProvider.Items(41)
        ' Or evaluates all five fields; any zero only warns, and the test still goes on.
        If Dib.Fields("DB_FINAL_BIAS1a").ValueLong(ToolStripOption.IgnoreWarning) = 0 Or _
           Dib.Fields("DB_FINAL_BIAS1d").ValueLong(ToolStripOption.IgnoreWarning) = 0 Or _
           Dib.Fields("DB_FINAL_BIAS2a").ValueLong(ToolStripOption.IgnoreWarning) = 0 Or _
           Dib.Fields("DB_FINAL_BIAS2d").ValueLong(ToolStripOption.IgnoreWarning) = 0 Or _
           Dib.Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(ToolStripOption.IgnoreWarning) = 0 Then
            tier.Messenger.MsgBox(Properties.Resources.Info_BiasTestPerformedBeforeClampPowerTest, MsgBoxStyle.Exclamation)
        End If
        Dib = Nothing

    End Sub

    Public Sub TestInitialisation(ByVal tier As ICalTier)

        Dim vntReturn As Object = Nothing
        Dim intValue As Integer
        Dim dctRXTestFreqsTx As Dictionary(Of String, String)

        With tier.CurrentProvider
            Call DisplayOpeningWarning(tier)

            dctRXTestFreqsTx = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets")
            For s As Short = 1 To 5

                ' Subtraction binds tighter than &, so s = 1 builds
                ' "DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL".
                .Field("DB_TX_DRIVER_BIAS_LIMIT_F" & s - 1 & "_CUR_VAL").ValueLong(ToolStripOption.IgnoreWarning) = .Field("DB_TX_DRIVER_BIAS_LIMIT_F" & s - 1).ValueLong(ToolStripOption.IgnoreWarning)
                .Field("TxDriverBias" & s - 1).ValueLong(ToolStripOption.IgnoreWarning) = .Field("DB_TX_DRIVER_BIAS_LIMIT_F" & s - 1).ValueLong(ToolStripOption.IgnoreWarning)

                If Not dctRXTestFreqsTx Is Nothing Then
                    ' Without the table, target power fields keep their old text; with it, every
                    ' key MaxPowerLevelF0 to F4 must exist or the indexer throws.
                    .Field("HPM_CLAMP_TARGET_POWER_F" & s - 1).ValueString(ToolStripOption.IgnoreWarning) = dctRXTestFreqsTx("MaxPowerLevelF" & s - 1) & " W"
                End If
            Next s

            ' Get out of receive mode and reset
            mblnReceiveMode = True
            ' The flag is set before sending, so even if 32 fails the next SendDACToRadio still
            ' sends 33.
            vntReturn = tier.Messenger.PhoenixCommand(32)
            If Not IsArray6(vntReturn) Then Exit Sub

            ' Turn tx on.
            vntReturn = tier.Messenger.PhoenixCommand(304, "0")
            ' A failure here or at 32 exits before the bias commands and leaves mintCurrentSlider
            ' unchanged.
            If Not IsArray6(vntReturn) Then Exit Sub

            ' Turn bias 1 and 2 to off
            intValue = .Field("DB_FINAL_BIAS1e").ValueLong(ToolStripOption.IgnoreWarning)
            ' Results of 331 and 332 are not checked.
            Call tier.Messenger.PhoenixCommand(331, intValue)

            intValue = .Field("DB_FINAL_BIAS2e").ValueLong(ToolStripOption.IgnoreWarning)
            Call tier.Messenger.PhoenixCommand(332, intValue)
        End With

        ' Forces the first SendDACToRadio to run SelectHPMClampPowerSlider.
        mintCurrentSlider = 0

    End Sub

    Public Function TestShutdown(ByVal objTier As ICalTier) As Boolean

        Dim blnReturn As Boolean = False

        With objTier.Messenger

            .EndPhoenixSlider()

            ' On failure the flag and slider are left as they were and False is returned;
            ' EndPhoenixSlider has already run either way.
            If Not IsArray6(.PhoenixCommand(32, "")) Then

                ' Do nothing extra

            Else ' OK

                ' Successfully gone out of receive mode and turned off the 2nd bias
                mblnReceiveMode = True

                mintCurrentSlider = 0
                blnReturn = True

            End If

        End With

        TestShutdown = blnReturn

    End Function

    ''' <summary>
    ''' vntValue is ByRef so the caller sees the clamped value.
    ''' </summary>
    Public Function SendDACToRadio(ByVal tier As ICalTier, ByRef vntValue As Object, ByVal strUIID As String) As Boolean

        Dim intValue As Integer = vntValue
        Dim blnUpdateUIOnFieldChange As Boolean
        Dim intDBFlashLimitDac As Integer
        Dim intDBMaxPABias As Integer

        intDBFlashLimitDac = tier.CurrentProvider.Items(41).Fields(strUIID).ValueLong(ToolStripOption.IgnoreWarning)
        intDBMaxPABias = tier.CurrentProvider.Items(41).Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(ToolStripOption.IgnoreWarning)

        ' Clamped whenever above the max, and then to the max.
        If intValue > intDBMaxPABias Then
            vntValue = intDBMaxPABias

        End If

        ' Captured so the field write below can't leave the caller's setting changed.
        blnUpdateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange

        ' Select correct slider if selected DAC is changing
        If StrComp(strUIID, "TxDriverBias" & mintCurrentSlider - 1, CompareMethod.Text) <> 0 Then
            ' A slider not selected yet, or another slider, is selected and the radio retuned.
            If Not SelectHPMClampPowerSlider(tier, strUIID, vntValue.ToString) Then
                SendDACToRadio = False
                Exit Function
            End If
        End If

        ' Update selected slider in PPM
        tier.CurrentProvider.Field("DB_TX_DRIVER_BIAS_LIMIT_F" & mintCurrentSlider - 1).ValueLong(ToolStripOption.IgnoreWarning) = CInt(vntValue)
        tier.CurrentProvider.UpdateUIOnFieldChange = blnUpdateUIOnFieldChange

        With tier.Messenger

            ' Ensure receive mode
            If mblnReceiveMode Then
                ' After a successful selection the flag is already False, so 33 is skipped.
                If Not IsArray6(.PhoenixCommand(33)) Then
                    SendDACToRadio = False
                    Exit Function
                End If

                mblnReceiveMode = False
            End If

            ' Now set the actual value
            If Not IsArray6(.PhoenixCommand(304, vntValue)) Then
                SendDACToRadio = False
                Exit Function
            End If
        End With

        SendDACToRadio = True

    End Function

    ''' <summary>
    ''' Retunes the radio for one slider and sends its first value. mintCurrentSlider is set only if
    ''' every step succeeds, so a failure leaves it 0 and the next call retries.
    ''' </summary>
    Public Function SelectHPMClampPowerSlider(ByVal tier As ICalTier, ByVal strUIID As String, ByVal strValue As String) As Boolean

        Dim dctRXFreq As Dictionary(Of String, String)
        Dim dctTXFreq As Dictionary(Of String, String)
        Dim intSlider As Short
        Dim strRXFrequency As String = String.Empty
        Dim strTXFrequency As String = String.Empty

        With tier

            ' Case-insensitive; an unknown id throws before any command is sent.
            Select Case UCase(strUIID)
                Case "TXDRIVERBIAS0" : intSlider = 1
                Case "TXDRIVERBIAS1" : intSlider = 2
                Case "TXDRIVERBIAS2" : intSlider = 3
                Case "TXDRIVERBIAS3" : intSlider = 4
                Case "TXDRIVERBIAS4" : intSlider = 5
                Case Else : Throw New System.ArgumentException(String.Format(NotTranslated.cal_UnknownSlider_Tk0_InitialisationNotSet, strUIID))
            End Select

            ' Ensure receive mode
            If mblnReceiveMode = False Then
                If Not IsArray6(.Messenger.PhoenixCommand(32)) Then
                    SelectHPMClampPowerSlider = False
                    Exit Function
                End If
                mblnReceiveMode = True
            End If

            dctRXFreq = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")
            If Not dctRXFreq Is Nothing Then
            strRXFrequency = dctRXFreq.Item("F0")
            End If

            ' RX always uses F0, TX uses the slider's entry (slider 3 reads F2). A missing table
            ' sends an empty string in "tx rx 0", and the 101 result is not checked.
            dctTXFreq = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs")
            If Not dctTXFreq Is Nothing Then strTXFrequency = dctTXFreq.Item("F" & intSlider - 1)

            ' Set rx and tx frequencies
            tier.Messenger.PhoenixCommand(101, strTXFrequency & " " & strRXFrequency & " 0")

            ' set up tx
            If Not RunTxSetup(tier) Then
                SelectHPMClampPowerSlider = False
                Exit Function
            End If

            ' Get into receive mode
            If Not IsArray6(.Messenger.PhoenixCommand(33)) Then
                SelectHPMClampPowerSlider = False
                Exit Function
            End If
            mblnReceiveMode = False

            'set repeat tx only for TPA 4_6
            If CommonGlobals.IsRepeatTxSetupRequired(tier) Then
                ' Second setup after command 33, only for radios that require it.
                If Not RunTxSetup(tier) Then
                    SelectHPMClampPowerSlider = False
                    Exit Function
                End If
            End If

            If Not IsArray6(.Messenger.PhoenixCommand(304, strValue)) Then
                SelectHPMClampPowerSlider = False
                Exit Function
            End If

        End With

        ' Keep the slider for raw value setting
        mintCurrentSlider = intSlider

        SelectHPMClampPowerSlider = True

    End Function

    ''' <summary>
    ''' Success here is judged by IsArray, not IsArray6 as elsewhere in this module.
    ''' </summary>
    Private Function RunTxSetup(ByVal tier As Itier) As Boolean

        If Not IsArray(tier.Messenger.PhoenixCommand(114, 1023)) Then
            RunTxSetup = False
            Exit Function
        End If

        RunTxSetup = True

    End Function


End Module
