Imports TerminalSupportSoftwareResources
Imports Types
Imports XpaCore
Imports ComVectorLib1
Imports Garteno.Utilities


''' <summary>
''' Zone rules: id changes, delete checks with reference cleanup, and final validation of hidden
''' channels and reserved frequencies.
''' </summary>
Public Class clsZones
    Inherits T8200.clsZones

#Region "Constructor"
    Public Sub New()
    End Sub
#End Region

    Public Function GetCurrentZoneId(ByVal provider As Iprovider) As Integer

        Dim xCurrentZoneNr As Integer
        Dim xCurrentZoneId As Integer

        ' CurrentZoneNr in record 1 of item 1107 is a record number into item 1119, not a zone id.
        xCurrentZoneNr = provider.Items(1107).Fields("CurrentZoneNr").ValueLong(1)
        xCurrentZoneId = provider.Items(1119).Fields("ZoneID").ValueLong(xCurrentZoneNr)
        Return xCurrentZoneId

    End Function

    Public Function OnChangeZoneId(ByVal tier As Itier, _
                               ByVal delegateTier As Itier, _
                               ByVal uiid As String, _
                               ByVal value As Object, _
                               ByVal recordNr As Integer) As Boolean


        ' This is read before the validator runs, so it holds the id in force before this change.
        ' Scan groups and dynamic-regrouping entries are moved from it to the new value.
        Dim zoneId As Integer = tier.CurrentProvider.Field("1119.ZoneID").ValueLong(recordNr)
        ' let validator accept the new id
        If Not delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr) Then
            ' A rejected id returns before any dependent table is touched.
            Return False
        End If

        ' perform change
        gobjLocalTier.ScanGroups.OnChangeZoneId(tier, zoneId, CInt(value))

        Dim vectorIndices() As Integer

        ' and also update 230.DynamicRegrouping
        Dim itemDynReGroup As IdbItem = tier.CurrentProvider.Items(230)
        ' The regrouping zone is stored as text, so the old id is matched, and the new one
        ' written, as strings.
        If itemDynReGroup.FindMatchesString("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE", CStr(zoneId), vectorIndices) Then
            For Each index As Integer In vectorIndices
                itemDynReGroup.Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE").ValueString(index) = CStr(value)
            Next
        End If

        Return True

    End Function

    ''' <summary>
    ''' The order matters. Blocking checks run first, then the confirmations, then the deletion.
    ''' Regrouping and failsoft references are cleared only after a successful deletion, so a
    ''' refused deletion leaves them intact. Any refusal or cancellation returns False.
    ''' </summary>
    Public Function OnValidateDeleteZone(ByVal lngItemNr As Integer, _
                                         ByVal lngRecordNr As Integer, _
                                         ByVal objTier As Itier, _
                                         ByVal delegateTier As Itier) As Boolean

        Dim xChannelId As Integer
        Dim xZoneChannelIndices() As Integer
        Dim xChannelIdField As IdbField
        Dim xZoneId As Integer
        Dim xGroupChannelField As IdbField
        Dim xGroupIdField As IdbField
        Dim xDynRegroupIndices() As Integer
        Dim xGroupChannelIndex As Integer
        Dim xGroupChannelIndices() As Integer
        Dim xGroupId As Integer
        Dim xGroupIndex As Integer
        Dim xItem1016 As IdbItem
        Dim xMessage As String = String.Empty
        Dim xFailsoftIndices() As Integer
        Dim xUsedForDynRegroup As Boolean
        Dim xUsedForFailsoft As Boolean
        Dim xGroupZoneId As Integer
        Dim xChannelIndex As Integer
        Dim xDynRegroupIndex As Integer
        Dim xFailsoftIndex As Integer
        Dim xCurrentFailsoftIndex As Integer

        With objTier.CurrentProvider

            ' The zone id is read before anything changes, because the delete removes its record.
            xZoneId = .Field("ZoneID").ValueLong(lngRecordNr)
            xChannelIdField = .Items(1123).Fields("ChannelIDTracker")
            xGroupIdField = .Items(1018).Fields("GroupIdTracker")
            xGroupChannelField = .Items(1018).Fields("GroupChannelUI")
            xItem1016 = .Items(1016)

            ' channels of this zone must not be used by scan groups of other zones
            If .Items(1123).Fields("ZoneID").FindMatchesLong(xZoneId, xZoneChannelIndices) Then
                For Each xChannelIndex In xZoneChannelIndices
                    xChannelId = xChannelIdField.ValueLong(xChannelIndex)
                    If xGroupChannelField.FindMatchesLong(xChannelId, xGroupChannelIndices) Then
                        For Each xGroupChannelIndex In xGroupChannelIndices
                            xGroupId = xGroupIdField.ValueLong(xGroupChannelIndex)
                            xGroupIndex = xItem1016.Fields("GroupIdTracker").FindLong(xGroupId)
                            xGroupZoneId = xItem1016.Fields("ZoneID").ValueLong(xGroupIndex)
                            If xGroupZoneId <> xZoneId Then
                                xMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCannotDeleteThisZoneBecauseItContainsChannelsUsedByScanGroupsInOtherZones
                                objTier.Messenger.MsgBox(xMessage, MsgBoxStyle.Exclamation)
                                Return False
                            End If
                        Next
                    End If
                Next
            End If

            ' zone must not be used by an address book entry
            If gobjLocalTier.AddressBookEntry.IsZoneUsedByP25ConvAddressBookEntry(objTier.CurrentProvider, xZoneId) Then
                xMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisZoneIsInUseByAnAddressBookEntryYouMustRemoveAllReferencesToThisChannelListBeforeIt
                objTier.Messenger.MsgBox(xMessage, MsgBoxStyle.Exclamation)
                Return False
            End If

            ' dynamic regrouping
            xUsedForDynRegroup = .Items(230).FindMatchesString("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE", CStr(xZoneId), xDynRegroupIndices)
            If xUsedForDynRegroup Then
                xMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisZoneIsInUseForDynamicRegroupingDeletingThisZoneWillResultInTheDynamicRegroupingZoneAndChannelBei
                ' Here the deletion continues only when the answer is No. Any other answer
                ' cancels.
                If objTier.Messenger.MsgBox(xMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.No Then
                    Return False
                End If
            End If

            ' talkgroup failsoft
            xUsedForFailsoft = .Items(202).FindMatchesString("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE", CStr(xZoneId), xFailsoftIndices)
            ' The prompt appears only while global infrastructure failsoft is 0. Otherwise the
            ' references are cleared below without asking.
            If xUsedForFailsoft And .Items(210).Fields("DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT").ValueLong(1) = 0 Then
                xMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisZoneIsUsedAsTalkgroupFailsoftZoneDeletingThisZoneWillResultInTalkgroupFailsoftZonechannelBeingSe
                ' Only a No answer cancels here.
                If objTier.Messenger.MsgBox(xMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                    Return False
                End If
            End If

            ' delete the zone
            If Not delegateTier.Validator.DeleteRecords(lngItemNr, New Integer() {lngRecordNr}) Then
                Return False
            End If

            ' clear dynamic regrouping references
            If xUsedForDynRegroup Then
                For Each xDynRegroupIndex In xDynRegroupIndices
                    ' Zone and channel are cleared together, so no entry keeps a channel without
                    ' its zone.
                    .Items(230).Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE").ValueString(xDynRegroupIndex) = String.Empty
                    .Items(230).Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL").ValueString(xDynRegroupIndex) = String.Empty
                Next
            End If

            ' clear failsoft references
            If xUsedForFailsoft Then
                For Each xFailsoftIndex In xFailsoftIndices
                    .Items(202).Fields("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE").ValueString(xFailsoftIndex) = String.Empty
                    .Items(202).Fields("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL").ValueString(xFailsoftIndex) = String.Empty
                Next
                ' Item 1200 is searched with the same text id, and its matches are cleared the
                ' same way. This happens only when item 202 had a match.
                If .Items(1200).FindMatchesString("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE", CStr(xZoneId), xFailsoftIndices) Then
                    For Each xCurrentFailsoftIndex In xFailsoftIndices
                        .Items(1200).Fields("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE").ValueString(xCurrentFailsoftIndex) = String.Empty
                        .Items(1200).Fields("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL").ValueString(xCurrentFailsoftIndex) = String.Empty
                    Next
                End If
            End If

        End With

        Return True

    End Function

    Public Function OnPostDeleteProcessingZone(ByVal objTier As Itier, _
                                               ByVal delegateTier As Itier, _
                                               ByVal strGridID As String, _
                                               ByVal strUIID As String, _
                                               ByVal lngDeletedRecordNr As Integer) As Boolean

        ' Key settings and emergency settings are updated before the provider owner's post-delete
        ' processing. The method always returns True.
        gobjLocalTier.KeySettings.OnDeleteZone(objTier)
        gobjLocalTier.Emergency.OnZonePostDeleteProcessing(objTier)
        delegateTier.ProviderOwner.PostDeleteProcessing(objTier.CurrentProvider, strGridID, strUIID, lngDeletedRecordNr)
        Return True

    End Function

    Public Function OnValidateForm(ByVal objTier As Itier, ByVal delegateTier As Itier, ByVal blnClosingForm As Boolean) As Boolean
        Return delegateTier.Validator.FormValidationByFormName("usrctlZones", blnClosingForm, False)
    End Function

    Public Function FinalValidateDistressFrequencies(ByVal objTier As Itier) As Boolean

        Dim xResult As Boolean
        Dim xRecordNr As Integer
        Dim xMessage As String = String.Empty
        Dim blnMaritimeWarned As Boolean = False

        xResult = True

        With objTier.CurrentProvider
            With .Items(1123)
                For xRecordNr = 1 To .RecordCount
                    ' The Tx frequency text is in MHz. It is parsed with the current culture and
                    ' converted to whole Hz, e.g. 156.8 gives 156800000. Empty or non-numeric text
                    ' throws FormatException, and values above 2147.483647 MHz overflow Int32 and
                    ' throw.
                    xMessage = GetMaritimeFrequencyWarning(Convert.ToInt32(Convert.ToDouble(objTier.CurrentProvider.Items(1123).Fields("ChannelTxFreqUI").ValueString(xRecordNr)) * 1000000.0))
                    ' In Visual Basic an empty string equals Nothing, so String.Empty from the
                    ' check means no match.
                    If xMessage <> Nothing AndAlso Not blnMaritimeWarned Then
                        ' The maritime range only warns, once, and does not make validation fail.
                        objTier.Messenger.MsgBox(xMessage, MsgBoxStyle.Information)
                        blnMaritimeWarned = True
                    End If

                    xMessage = GetDistressBeaconFrequencyError(Convert.ToInt32(Convert.ToDouble(.Fields("ChannelTxFreqUI").ValueString(xRecordNr)) * 1000000.0))
                    If xMessage <> Nothing Then
                        ' A beacon frequency fails validation at the first offending record.
                        objTier.Messenger.MsgBox(xMessage, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                Next
            End With
        End With

        Return xResult

    End Function

    ''' <summary>
    ''' Checks whether every channel is hidden: first the current-zone channels in item 5, then the
    ''' other zones' channels in item 1123. Only when all are hidden are Stop-scan-on-PTT and
    ''' function keys with parameter 10 or 30 rejected. With no channel records at all, xAllHidden
    ''' stays True and these checks apply.
    ''' </summary>
    Public Function FinalValidateHiddenChannels(ByVal objTier As Itier) As Boolean

        Dim xAllHidden As Boolean
        Dim xCurrentZoneId As Integer
        Dim xFunction As Integer
        Dim xRecordNr As Integer
        Dim xChannelItem As IdbItem
        Dim xScanItem As IdbItem
        Dim xFieldName As String = String.Empty
        Dim xMessage As String = String.Empty
        Dim xParameter As String = String.Empty

        With objTier.CurrentProvider

            xChannelItem = .Items(5)
            xScanItem = .Items(16)
            xAllHidden = True
            ' The current zone is the ZoneID of record 1 of item 5.
            xCurrentZoneId = xChannelItem.Fields("ZoneID").ValueLong(1)

            ' channels of the current zone
            With xChannelItem.Fields("HiddenChannel")
                For xRecordNr = 1 To .RecordCount
                    xAllHidden = (.ValueLong(xRecordNr) = 1)
                    If Not xAllHidden Then
                        Exit For
                    End If
                Next
            End With

            ' channels of the other zones
            If xAllHidden Then
                xChannelItem = .Items(1123)
                With xChannelItem.Fields("HiddenChannel")
                    For xRecordNr = 1 To .RecordCount
                        ' Item 1123 channels of the current zone are skipped, because item 5
                        ' already covered them.
                        If xChannelItem.Fields("ZoneID").ValueLong(xRecordNr) <> xCurrentZoneId Then
                            xAllHidden = (.ValueLong(xRecordNr) = 1)
                            If Not xAllHidden Then
                                Exit For
                            End If
                        End If
                    Next
                End With
            End If

            If xAllHidden Then
                For xRecordNr = 1 To xScanItem.RecordCount
                    If xScanItem.Fields("StopScanOnPTT").ValueLong(xRecordNr) = 1 Then
                        xMessage = TerminalSupportSoftwareResources.Properties.Resources.IfAllChannelsAreHiddenChannelsThenStopScanOnPttReleaseCannotBeSelected
                        objTier.Messenger.MsgBox(xMessage, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                Next
            End If

            If xAllHidden Then
                With .Items(1099)
                    ' There is one field per function key, FK1Parameter1 to FKnParameter1, in
                    ' record 1 of item 1099, where n is the record count of item 15.
                    For xRecordNr = 1 To objTier.CurrentProvider.Items(15).RecordCount
                        xFieldName = "FK" & CStr(xRecordNr) & "Parameter1"
                        xParameter = .Fields(xFieldName).ValueString(1)
                        ' Unassigned keys hold empty text and are skipped. Any other text must
                        ' convert with CInt, or it throws.
                        If StrComp(xParameter, "", CompareMethod.Binary) <> 0 Then
                            xFunction = CInt(xParameter)
                            If xFunction = 10 Or xFunction = 30 Then
                                xMessage = TerminalSupportSoftwareResources.Properties.Resources.FunctionKeysCanNotBeAssignedToActivateScanningOrScanningnuisanceDeleteAndEditWhenAllOfTheChannelsAre
                                objTier.Messenger.MsgBox(xMessage, MsgBoxStyle.Exclamation)
                                Return False
                            End If
                        End If
                    Next
                End With
            End If

        End With

        Return True

    End Function

    Public Function GetMaritimeFrequencyWarning(ByVal frequency As Integer) As String
        Dim xWarning As String = String.Empty

        ' The range is 156.425 to 157.175 MHz inclusive, given in Hz. Outside it the result is an
        ' empty string.
        If frequency >= 156425000 And frequency <= 157175000 Then
            Return TerminalSupportSoftwareResources.Properties.Resources.DistressAndSafetyFrequencies & Environment.NewLine & Environment.NewLine & _
                   TerminalSupportSoftwareResources.Properties.Resources.TheFrequencyRange1568Mhz375KhzAreReservedWorldwideForUseAsMaritimeDistressFrequenciesDoNotProgramTran
        End If

        Return xWarning
    End Function

    Public Function GetDistressBeaconFrequencyError(ByVal frequency As Integer) As String
        Dim xError As String = String.Empty

        ' The ranges are 242.995 to 243.005 MHz and 406.0 to 406.1 MHz, both inclusive, given in
        ' Hz.
        If (frequency >= 242995000 And frequency <= 243005000) Or (frequency >= 406000000 And frequency <= 406100000) Then
            Return TerminalSupportSoftwareResources.Properties.Resources.DistressAndSafetyFrequencies & Environment.NewLine & Environment.NewLine & _
                   TerminalSupportSoftwareResources.Properties.Resources.TheFrequencyRanges243Mhz5KhzAnd4060To4061MhzAreReservedWorldwideForUseByDistressBeaconsYouCannotProgr
        End If

        Return xError
    End Function

    Public Sub GetZonesForCombo(ByVal objProvider As Iprovider, ByVal xComboItems As List(Of String))
        ' A Nothing list is left alone. Otherwise its previous contents are replaced by every zone
        ' id as text, in record order.
        If xComboItems IsNot Nothing Then
            Dim xRecordNr As Integer

            With objProvider.Items(1119)
                xComboItems.Clear()
                For xRecordNr = 1 To .RecordCount
                    xComboItems.Add(CStr(.Fields("ZoneID").ValueLong(xRecordNr)))
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Fails at the first CibChannelBlockRec value in item 7 that reaches limit, since num &gt;
    ''' limit is the same as value &gt;= limit. For example, with limit 16 a value of 15 passes
    ''' and 16 fails.
    ''' </summary>
    Public Overridable Function CheckMaxZonesBackwardsCompatibility(ByVal provider As Iprovider, ByVal messenger As ITransMessage, ByVal limit As Integer) As Boolean
        With provider.Items(7).Fields("CibChannelBlockRec")
            'check overall channels
            For Each channelIndex As Integer In .RecordNumbers
                Dim num As Integer = .ValueLong(channelIndex) + 1
                If num > limit Then
                    messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheTargetDatabaseVersionOnlySupportsUpTo_ZonesPleaseDeleteTheExtraZones, MsgBoxStyle.Exclamation, limit.ToString)
                    Return False
                End If

            Next
        End With
        Return True
    End Function

    ''' <summary>
    ''' Find out if a zone contains at least 1 conventional
    ''' </summary>
    ''' <param name="provider">The provider</param>
    ''' <param name="zoneId">The zone Id</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HasConventionalChannel(ByVal provider As Iprovider, ByVal zoneId As Integer) As Boolean
        ' True as soon as one channel of the zone uses a conventional profile.
        Dim conventionalProfiles As IEnumerable(Of Integer) = gobjLocalTier.ChannelProfile.GetConventionalChannelProfileIds(provider, False)
        Return Me.HasChannelForProfiles(provider, zoneId, conventionalProfiles)
    End Function

    ''' <summary>
    ''' Checks if the zone has channels of the provided category.
    ''' </summary>
    ''' <param name="provider">The provider</param>
    ''' <param name="zoneId">The zoneId</param>
    ''' <param name="profileIds">The profiles to for which to check the existance of channels.</param>
    ''' <returns></returns>
    Public Function HasChannelForProfiles(ByVal provider As Iprovider, ByVal zoneId As Integer, ByVal profileIds As IEnumerable(Of Integer)) As Boolean
        Dim channelListItem As IdbItem = provider.Items(1123)
        ' A channel counts when its ZoneId matches and its ChannelNetworkIdUI is one of
        ' profileIds. An empty profileIds always gives False. Any() stops at the first match.
        Dim zoneChannels As IEnumerable(Of Integer) = From recordNumber In channelListItem.RecordNumbers _
                                                      Where channelListItem.Fields("ZoneId").ValueLong(recordNumber) = zoneId _
                                                      Where profileIds.Contains(channelListItem.Fields("ChannelNetworkIdUI").ValueLong(recordNumber))
        Return zoneChannels.Any()
    End Function
End Class
