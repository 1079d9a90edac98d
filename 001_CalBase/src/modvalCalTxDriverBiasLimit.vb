Imports DorteTia.VB6Library
Imports XpaCore

Module modvalCalTxDriverBiasLimit
#Region "Initialisation"
    ''' <summary>
    ''' Commands run in a fixed order and stop at the first reply that is not an array; later steps
    ''' are skipped and nothing reports the failure.
    ''' </summary>
    Public Sub TestInitialisation(ByVal tier As Types.ICalTier)
        Dim dicTable As Dictionary(Of String, String)
        Dim strF0Freq As String
        Dim arrReply As Object = Nothing
        strF0Freq = String.Empty

        arrReply = tier.Messenger.PhoenixCommand(32, "", "")
        If Not IsArray6(arrReply) Then Exit Sub

        'get X1 Rf default freq
        arrReply = tier.Messenger.PhoenixCommand(326, "1", "")
        If Not IsArray6(arrReply) Then Exit Sub

        dicTable = CType(tier, Types.IcalParamOwner).CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")
        ' strF0Freq stays empty when no table exists for the connected radio.
        If dicTable IsNot Nothing Then strF0Freq = dicTable.Item("F0")

        ' The F0 frequency is sent twice and followed by 0, for example F0 = X gives "X X 0".
        arrReply = tier.Messenger.PhoenixCommand(101, strF0Freq & " " & strF0Freq & " 0", "")
        If Not IsArray6(arrReply) Then Exit Sub

        If Not RunTxSetup(tier) Then Exit Sub

        arrReply = tier.Messenger.PhoenixCommand(33, "", "")
        If Not IsArray6(arrReply) Then Exit Sub

        ' The Tx setup is repeated only when the product requires it, and only after command 33.
        If CommonGlobals.IsRepeatTxSetupRequired(tier) Then
            If Not RunTxSetup(tier) Then Exit Sub
        End If

        arrReply = tier.Messenger.PhoenixCommand(334, "0", "")
        If Not IsArray6(arrReply) Then Exit Sub

        arrReply = tier.Messenger.PhoenixCommand(335, "0", "")
        If Not IsArray6(arrReply) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Sends four commands in order, returning False at the first non-array reply without sending
    ''' the rest.
    ''' </summary>
    Private Function RunTxSetup(ByVal objTier As Types.Itier) As Boolean
        If Not IsArray(objTier.Messenger.PhoenixCommand(331, "1", "")) Then Return False
        If Not IsArray(objTier.Messenger.PhoenixCommand(332, "1", "")) Then Return False
        If Not IsArray(objTier.Messenger.PhoenixCommand(304, "1", "")) Then Return False
        If Not IsArray(objTier.Messenger.PhoenixCommand(114, "1023", "")) Then Return False
        Return True
    End Function
#End Region

#Region "Shutdown"

    ''' <summary>
    ''' Ends the slider first, then returns False and skips the remaining commands at the first
    ''' non-array reply.
    ''' </summary>
    Public Function TestShutdown(ByVal objTier As Types.ICalTier) As Boolean
        Dim result As Boolean = False

        objTier.Messenger.EndPhoenixSlider(Nothing)

        If Not IsArray6(objTier.Messenger.PhoenixCommand(304, "0", "")) Then Exit Function

        If Not IsArray6(objTier.Messenger.PhoenixCommand(334, "1", "")) Then Exit Function

        If Not IsArray6(objTier.Messenger.PhoenixCommand(32, "", "")) Then Exit Function

        result = True
        Return result
    End Function
#End Region

#Region "Standby Current"

    Public Sub SetStandbyCurrent(ByVal tier As Types.ICalTier)
        Dim dicTable As Dictionary(Of String, String)
        ' The target current is standby plus TxDriverOffset, for example standby 100 and offset 20
        ' give 120.
        Dim nStdByCurrent As Integer = tier.CurrentProvider.Field("TxDriverBiasStandbyCurrent").ValueLong(1)
        dicTable = CType(tier, Types.IcalParamOwner).CalParameters.GetTableForConnectedRadio(tier, "cdbTxDriverBiasLimitOffset")
        ' When no table exists for the connected radio, the target current is left unchanged.
        If dicTable IsNot Nothing Then
            tier.CurrentProvider.Field("TxDriverBiasTargetCurrent").ValueLong(1) = nStdByCurrent + CInt(dicTable.Item("TxDriverOffset"))
        End If
    End Sub
#End Region

#Region "Send DAC to Radio"
    ''' <summary>
    ''' Low-power products start from the F0 limit and high-power products from MAX; both fields
    ''' receive the same number.
    ''' </summary>
    Public Sub InitialiseCurrentValue(ByVal objTier As Types.ICalTier)
        Dim nTxDriverBiasMax As Integer
        Dim objDBItem As Types.IdbItem = objTier.CurrentProvider.Items(41)
        If Not CommonGlobals.IsHighPowerProduct(ByVal6(objTier.CurrentProvider.TierKey)) Then
            nTxDriverBiasMax = objDBItem.Fields("DB_TX_DRIVER_BIAS_LIMIT_F0").ValueLong(1)
        Else
            nTxDriverBiasMax = objDBItem.Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(1)
        End If
        objDBItem.Fields("TxDriverBiasCurrentValue").ValueLong(1) = nTxDriverBiasMax
        objDBItem.Fields("TxDriverBias").ValueLong(1) = nTxDriverBiasMax
        objDBItem = Nothing
    End Sub

    Public Sub SendDACToRadio(ByVal objTier As Types.ICalTier, _
                              ByVal Value As Object, _
                              ByVal strUIID As String)

        ' A stored bias of 0 sends a "0" slider command before the new value.
        If objTier.CurrentProvider.Field("TxDriverBias").ValueLong(1) = 0 Then
            objTier.Messenger.PhoenixSliderCommand(strUIID, 304, "0", Nothing)
        End If

        ' The radio gets the value before the database limit fields are updated.
        objTier.Messenger.PhoenixSliderCommand(strUIID, 304, CStr(Value), Nothing)


        Dim nTxDriverBiasLimit As Short
        Dim objDBItem As Types.IdbItem = objTier.CurrentProvider.Items(41)

        If Not CommonGlobals.IsHighPowerProduct(ByVal6(objTier.CurrentProvider.TierKey)) Then
            ' Writes the same value to F0 through F4 (loop 1 to 5 minus 1); high-power products
            ' store only MAX.
            For nTxDriverBiasLimit = 1 To 5 Step 1

                objDBItem.Fields("DB_TX_DRIVER_BIAS_LIMIT_F" & nTxDriverBiasLimit - 1).ValueLong(1) = CInt(Value)

            Next
        Else
            objDBItem.Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(1) = CInt(Value)

        End If
        objDBItem = Nothing

    End Sub
#End Region
End Module
