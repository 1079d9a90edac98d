Imports XpaCore
Imports TerminalSupportSoftwareResources.Properties

''' <summary>
''' Each validator takes the tier, UIID, new value and record number, and returns True to accept the
''' change or False to reject it.
''' </summary>
Module modvalSIBT

    ''' <summary>
    ''' Check that SIBT is not enabled for the channel before allowing RX subaudible On.
    ''' </summary>
    ''' <remarks>C2009-10-349</remarks>
    Public Function ValidateRXSignalling(ByVal objTier As Types.Itier, _
                                         ByVal UIID As String, _
                                         ByVal value As Object, _
                                         ByVal RecordNr As Integer) As Boolean

        Dim bAllowChangeOLD As Boolean = True
        Dim sMsgSIBT As String = String.Empty
        ' Any non-empty value counts as turning RX subaudible on. An empty value always passes, so
        ' subaudible can still be cleared while SIBT is enabled.
        With objTier
            ' return TRUE if successful.
            If CStr(value) <> String.Empty And _
                .CurrentProvider.Items.Field(Config_Descriptors.ChannelSIBTEnabled_t9k).ValueLong(RecordNr) = 1 Then
                sMsgSIBT = Resources.SubaudibleSignallingCannotBeUsedWhenSibtIsEnabledOnTheChannelYouMustClearTheSenddecodeSibtOnChannelC
                .Messenger.MsgBox(sMsgSIBT, MsgBoxStyle.Exclamation)
                ' Rejecting leaves the channel's SIBT setting untouched, so the user has to clear
                ' SIBT first.
                bAllowChangeOLD = False
            End If
        End With
        ValidateRXSignalling = bAllowChangeOLD
    End Function

    ''' <summary>
    ''' Check that SIBT is not enabled for the channel before allowing TX subaudible On.
    ''' </summary>
    ''' <remarks>C2009-10-349</remarks>
    Public Function ValidateTXSignalling(ByVal objTier As Types.Itier, _
                                         ByVal UIID As String, _
                                         ByVal value As Object, _
                                         ByVal RecordNr As Integer) As Boolean

        Dim bAllowChangeOLD As Boolean = True
        Dim sMsgSIBT As String = String.Empty
        ' Same rule as RX. Only the SIBT flag of the record being edited is checked.
        With objTier
            ' return TRUE if successful.
            If CStr(value) <> String.Empty And _
                .CurrentProvider.Items.Field(Config_Descriptors.ChannelSIBTEnabled_t9k).ValueLong(RecordNr) = 1 Then
                sMsgSIBT = Resources.SubaudibleSignallingCannotBeUsedWhenSibtIsEnabledOnTheChannelYouMustClearTheSenddecodeSibtOnChannelC
                .Messenger.MsgBox(sMsgSIBT, MsgBoxStyle.Exclamation)
                bAllowChangeOLD = False
            End If
        End With

        Return bAllowChangeOLD
    End Function

    ''' <summary>
    ''' If the SIBT TX Cycling is enabled on the network setting and the network setting is disabled then disable it on all channels
    ''' </summary>
    ''' <param name="objTier">The objTier</param>
    ''' <param name="UIID">Not used</param>
    ''' <param name="value">The value being changed to</param>
    ''' <param name="RecordNr">Not used</param>
    ''' <remarks>C2009-10-018</remarks>
    Public Function ValidateEnableDisableSIBT(ByVal objTier As Types.Itier, _
                                              ByVal UIID As String, _
                                              ByVal value As Object, _
                                              ByVal RecordNr As Integer) As Boolean

        Dim bIsSibtTxCyclingSetting As Boolean = False
        Dim bAllowToChange As Boolean = True
        Dim iRecordNr As Integer
        Dim iNetworkNr As Integer
        Dim sMsgSIBT As String = String.Empty

        With objTier
            ' Only switching the network setting off does any work. A True value returns True and
            ' changes nothing.
            If Not CBool(value) Then
                ' The network number comes from record 1 of CurrentNetworkNr and selects which
                ' channels are affected.
                iNetworkNr = .CurrentProvider.Field(Config_Descriptors.CurrentNetworkNr).ValueLong(1)

                ' Check if SIBT is enabled on any channels associated with the network
                For iRecordNr = 1 To .CurrentProvider.Field(Config_Descriptors.ChannelID_t9k).RecordCount() Step 1
                    ' One prompt covers every matching channel. The first match asks, and either
                    ' answer ends the scan.
                    If .CurrentProvider.Field(Config_Descriptors.ChannelNetworkId_t9k).ValueLong(iRecordNr) = iNetworkNr And _
                    .CurrentProvider.Field(Config_Descriptors.ChannelSIBTEnabled_t9k).ValueLong(iRecordNr) = 1 Then
                        sMsgSIBT = Resources.SibtIsCurrentlyBeingUsedOnAnAssociatedChannelContinuingWillDisableSibtOnAllChannelsAssociatedWithThi
                        If .Messenger.MsgBox(sMsgSIBT, MsgBoxStyle.Information Or vbYesNo) = MsgBoxResult.Yes Then
                            bIsSibtTxCyclingSetting = True
                            Exit For
                        Else
                            bAllowToChange = False
                            Exit For
                        End If

                    End If
                Next

                If bAllowToChange Then
                    .CurrentProvider.Field(Config_Descriptors.SIBTTxCyclingEnabled_t9k).ValueLong(iNetworkNr) = 0
                End If

                ' This runs only after Yes. If no channel on the network had SIBT on, there is no
                ' prompt and nothing to clear.
                If bIsSibtTxCyclingSetting Then

                    ' turn off all SIBT TX Cycling on the channels attached to this network
                    For iRecordNr = 1 To .CurrentProvider.Field(Config_Descriptors.ChannelID_t9k).RecordCount() Step 1
                        If .CurrentProvider.Field(Config_Descriptors.ChannelNetworkId_t9k).ValueLong(iRecordNr) = iNetworkNr And _
                        .CurrentProvider.Field(Config_Descriptors.ChannelSIBTEnabled_t9k).ValueLong(iRecordNr) = 1 Then
                            .CurrentProvider.Field(Config_Descriptors.ChannelSIBTEnabled_t9k).ValueLong(iRecordNr) = 0
                        End If
                    Next
                End If
            End If
        End With

        ' False only when the user answered No.
        Return bAllowToChange

    End Function

End Module
