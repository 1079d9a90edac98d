Option Explicit On

Imports DorteTia.VB6Library.VB6Methods

Friend Module modValCalAD6521

    ''' <summary>
    ''' The reference supply is 7.5 for the tier named "TPA" and 13.8 for any other. It is stored as
    ''' a string, which CalibrateAD6521VoltageRef parses back with CDbl.
    ''' </summary>
    Public Sub TestInitialisation(ByVal tier As Types.Itier)
        Dim refVolts As String

        refVolts = If(tier.CurrentTierInfo.TierName = "TPA", 7.5, 13.8).ToString
        tier.CurrentProvider.Field("AD6521_Vsupply_ref").ValueString(1) = refVolts
    End Sub

    ''' <summary>
    ''' Two-point calibration: measure with the register at 0, step it by 16, work out the reading
    ''' change per register step, then set the register that should reach supplyVoltage*1000. The
    ''' early Exit Subs on a non-array reply show no message and store nothing.
    ''' </summary>
    Public Sub CalibrateAD6521VoltageRef(ByVal tier As Types.Itier)
        Dim absVal As Double
        Dim delta As Double
        Dim target As Double
        Dim supplyVoltage As Double
        Dim regOffset As Short
        Dim val0 As Integer
        Dim val1 As Integer
        Dim measVal As Integer
        Dim varReply As Object = Nothing

        supplyVoltage = CDbl(tier.CurrentProvider.Field("AD6521_Vsupply_ref").ValueString(1))

        'Turn off the receive path voltage reference
        varReply = tier.Messenger.PhoenixCommand(45, CStr(0))
        If Not IsArray6(varReply) Then Exit Sub

        'Measure the first value
        varReply = tier.Messenger.PhoenixCommand(46)
        If Not IsArray6(varReply) Then Exit Sub

        val0 = varReply(0)

        'If target is greater than the off value then step the reference up
        'else step the reference down
        If (val0 <= (supplyVoltage * 1000)) Then
            varReply = tier.Messenger.PhoenixCommand(45, CStr(16))
        Else
            varReply = tier.Messenger.PhoenixCommand(45, CStr(-16))
        End If
        If Not IsArray6(varReply) Then Exit Sub

        'Measure the next value
        varReply = tier.Messenger.PhoenixCommand(46)
        If Not IsArray6(varReply) Then Exit Sub

        val1 = varReply(0)

        'Calculate measured change
        absVal = Abs6(val0 - val1)

        ' Example: val0 13600, val1 13760 gives delta 10. A 13.8 target then gives Int(200/10) =
        ' 20. Int rounds toward minus infinity, so -12.5 becomes -13.
        delta = absVal / 16
        ' Zero means the register step did not change the reading. Dividing by it would give an
        ' infinite value that cannot convert to Short.
        If (delta = 0) Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.cal_Command46FailureDuringAd6521VoltageReferenceCalibrationTest, MsgBoxStyle.Critical)
            Return
        End If

        Dim stepCount As Double = Int(((supplyVoltage * 1000) - val0) / delta)
        ' Register values outside -24 to 25 are rejected before anything is written to the radio.
        If ((stepCount < -24) Or (stepCount > 25)) Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.cal_Ad6521VoltageReferenceCalibrationFailedBecauseOfAnOutOfRangeReferenceCalibrationRegisterValueThe, MsgBoxStyle.Critical)
            Return
        End If
        regOffset = CShort(stepCount)

        'Set Reference Calibration Register and turn on Reference
        varReply = tier.Messenger.PhoenixCommand(45, CStr(regOffset))
        If Not IsArray6(varReply) Then Exit Sub

        'measure ref voltage
        varReply = tier.Messenger.PhoenixCommand(46)
        If Not IsArray6(varReply) Then Exit Sub

        measVal = varReply(0)


        ' The tolerance is 1% of the target reading: 138 either side of 13800 for a 13.8 supply.
        target = supplyVoltage * 1000 * 0.01

        If ((measVal < ((supplyVoltage * 1000) - (target))) Or (measVal > ((supplyVoltage * 1000) + (target)))) Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.cal_Ad6521VoltageReferenceCalibrationFailedBecauseTheInternalVoltageMeasurementWasNotCloseToTheEnter, MsgBoxStyle.Critical)
            Return
        End If

        ' The offset is stored only after the final reading passes. Every failure path returns
        ' before this, leaving the field's previous value.
        tier.CurrentProvider.Field("70.CAL_AD6521_VOLTAGE_REFERENCE_OFFSET").ValueLong(1) = regOffset
        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.cal_Ad6521VoltageReferenceCalibrationComplete, MsgBoxStyle.Information)
    End Sub
End Module
