Imports DorteTia.VB6Library
Imports Types
Imports XpaCore.CommonGlobals

Public Class clsTxDriverBiasLimit

    Public Sub TestInitialisation(ByVal tier As ICalTier)

        Dim objResult As Object = Nothing
        Dim sTestFreq As String
        Dim dctTable As Dictionary(Of String, String)
        ' Set TX mode in band at test frequency F0 and mute modulation
        dctTable = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs")
        sTestFreq = dctTable.Item("F0").ToString
        objResult = tier.Messenger.PhoenixCommand(33, String.Format("1 {0}", sTestFreq), "")
        ' Stops silently on the first failed command. The caller gets no result, and 114 is not
        ' sent if 33 fails.
        If (IsArray6(objResult) = False) Then
            Exit Sub
        End If

        'Set AGC, VCXO control and TX from RF quad to TRUE
        objResult = tier.Messenger.PhoenixCommand(114, "1023", "")
        If (IsArray6(objResult) = False) Then
            Exit Sub
        End If

    End Sub

    Public Function TestShutdown(ByVal tier As ICalTier) As Boolean

        Dim bResult As Boolean

        ' Each step runs only if the previous one replied. The first failure returns False and
        ' skips the remaining commands, including bias off if the slider step leaves it on.
        bResult = False

        ' End DAC limit slider
        tier.Messenger.EndPhoenixSlider(Nothing)

        ' Turn bias off
        If (IsArray6(tier.Messenger.PhoenixCommand(304, "0", "")) = False) Then
            Return False
        End If

        ' Turn modulation on
        If (IsArray6(tier.Messenger.PhoenixCommand(114, "0", "")) = False) Then
            Return False
        End If

        ' End Tx initialisation
        If (IsArray6(tier.Messenger.PhoenixCommand(32, "", "")) = False) Then
            Return False
        End If

        If (IsArray6(tier.Messenger.PhoenixCommand(335, "1", "")) = False) Then
            Return False
        End If
        Return True

    End Function

    Public Sub SetStandbyCurrent(ByVal tier As ICalTier)

        Dim iStandbyLimit As Integer
        Dim dctCurrentTxDriverBiasLimitOffset As Dictionary(Of String, String)
        iStandbyLimit = tier.CurrentProvider.Field("TxDriverBiasStandbyCurrent").ValueLong(1)

        ' Grab current offset for all tx driver bias limit conditions:
        dctCurrentTxDriverBiasLimitOffset = tier.CalParameters.GetTableForConnectedRadio(tier, "cdbTxDriverBiasLimitOffset")

        ' Target is the standby reading plus the table offset. For example, 40 + 15 gives 55.
        tier.CurrentProvider.Field("TxDriverBiasTargetCurrent").ValueLong(1) = iStandbyLimit + CInt(dctCurrentTxDriverBiasLimitOffset.Item("TxDriverOffset"))

    End Sub

    Public Sub InitialiseCurrentValue(ByVal tier As Itier)

        ' Initialise the current value to the highest value in the table
        Dim iInitialValue As Integer
        Dim itm As IdbItem

        itm = tier.CurrentProvider.Items(41)

        ' High-power products start from the MAX limit, all others from F0.
        If IsHighPowerProduct(tier.CurrentProvider.TierKey) Then
            iInitialValue = itm.Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(1)
        Else
            iInitialValue = itm.Fields("DB_TX_DRIVER_BIAS_LIMIT_F0").ValueLong(1)
        End If

        ' Set the values in the database
        itm.Fields("TxDriverBiasCurrentValue").ValueLong(1) = iInitialValue
        itm.Fields("TxDriverBias").ValueLong(1) = iInitialValue
        itm = Nothing

    End Sub

    Public Sub SendDACToRadio(ByVal tier As Itier, ByVal value As Integer, ByVal uiid As String)

        ' When the stored bias is 0, a 304 "0" is sent ahead of the new clamp.
        If (tier.CurrentProvider.Field("TxDriverBias").ValueLong(1) = 0) Then
            tier.Messenger.PhoenixSliderCommand(uiid, 304, "0", Nothing)
        End If

        ' Send the new clamp to the radio
        tier.Messenger.PhoenixSliderCommand(uiid, 304, CStr(value), Nothing)

        'Set the values to EEPROM mirror
        Dim itm As IdbItem
        itm = tier.CurrentProvider.Items(41)
        ' Only digital products mirror the value: MAX and F0 to F4 all get it, since i runs 1 to 5
        ' and writes F(i-1). Other products change the radio only.
        If IsDigitalProduct(ByVal6(tier.CurrentProvider.TierKey)) Then
            itm.Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(1) = value
            Dim i As Integer
            For i = 1 To 5
                itm.Fields("DB_TX_DRIVER_BIAS_LIMIT_F" & CStr(i - 1)).ValueLong(1) = value
            Next
        End If
        itm = Nothing

    End Sub

End Class
