Imports Types
Imports XpaCore
Imports DorteTia.VB6Library.VB6ArrayMethods

''' <summary>
''' Keeps the MPT conventional mode presets in two tables: item 135 holds the presets of every
''' network, and item 1135 holds only the current network's presets for the form. Read, validate,
''' write, delete and renumber steps must keep both tables consistent.
''' </summary>
Friend Class clsMPTConvChannels
#Region "Public Methods"
    ''' <summary>
    '''  populate the combo with access numbers that are available for selection
    ''' </summary>
    ''' <param name="objProvider">the table provider</param>
    ''' <param name="lngRec">record num for which the values are collected</param>
    ''' <param name="xComboItems"></param>
    ''' <remarks></remarks>
    Public Sub GetAccessNums(ByVal objProvider As Iprovider, ByVal lngRec As Integer, ByVal xComboItems As Generic.List(Of String))
        'frmMPTConvMode
        Dim intLoop As Integer
        Dim intNumOfOptions, lngAccNum As Integer
        Dim vecListOfOptions As ComVectorLib1.VLong
        Dim lngMPTNetworkID As Integer
        Dim objDbField As Types.IdbField
        Dim lngDiallingScheme As Integer

        lngMPTNetworkID = objProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        lngDiallingScheme = objProvider.Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngMPTNetworkID)

        objDbField = objProvider.Items(1135).Fields("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI")
        ' Only unused access numbers are offered, which keeps the numbers unique across the
        ' presets.
        vecListOfOptions = objDbField.UnusedIDs
        'for the MPT 1327 network we only have to let user pick from armchair channels available
        '- also from the ones that will be used, as there are not so many available
        intNumOfOptions = vecListOfOptions.Count
        ' Count converts to Boolean here, so any nonzero count takes the first branch.
        If intNumOfOptions Then
            xComboItems.Clear()
            For intLoop = 0 To intNumOfOptions - 1
                lngAccNum = vecListOfOptions(intLoop)
                ' Under dialling scheme 3 (ZVEI), access number 110 is reserved and is never
                ' offered, even when it is unused.
                If lngAccNum = 110 And lngDiallingScheme = 3 Then Continue For 'ZVEI

                xComboItems.Add(lngAccNum)
            Next
        Else
            xComboItems.Clear()
            ' When no access number is unused, the list still holds the record's own value, so the
            ' combo is never empty and the current value stays selectable.
            xComboItems.Add(objDbField.ValueLong(lngRec))
        End If
    End Sub

    ''' <summary>
    ''' get the zones where dedicated ch / group exists
    ''' </summary>
    ''' <param name="objProvider"></param>
    ''' <param name="lngRec"></param>
    ''' <param name="xComboItems"></param>
    ''' <remarks></remarks>
    Public Sub GetZones(ByVal objProvider As Iprovider, ByVal lngRec As Integer, ByVal xComboItems As Generic.List(Of String))
        Dim ePresetChanType As pscmgp_globalPresetsChannelType_t

        ePresetChanType = objProvider.Items.Item(1135).Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE").ValueLong(lngRec)
        ' Passing True asks for the zones that have groups. Every other channel type gets the
        ' zones that have channels.
        gobjLocalTier.ZoneUtilities.GetZones(objProvider, xComboItems, ePresetChanType = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall, False, False, False)
    End Sub

    ''' <summary>
    ''' get either channels or groups (depends on ch type) for the zone
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="objProvider"></param>
    ''' <param name="lngRec"></param>
    ''' <param name="xComboItems"></param>
    ''' <remarks></remarks>
    Public Sub GetChannelsOrGroups(ByVal objTier As Itier, ByVal objProvider As Iprovider, ByVal lngRec As Integer, ByVal xComboItems As Generic.List(Of String))
        Dim lngZoneNr As Integer
        Dim eConvChanType As pscmgp_globalPresetsChannelType_t

        With objProvider.Items.Item(1135)
            eConvChanType = .Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE").ValueLong(lngRec)
            lngZoneNr = .Fields("DSDBM_MPT_CONV_CHAN_ZONE_ID").ValueLong(lngRec)
        End With

        gobjLocalTier.ChannelUtils.GetChannelsOrGroupsInZone(objTier, objProvider, lngZoneNr, eConvChanType, xComboItems, False)
    End Sub

#End Region

#Region "Transaction Methods : Write"

    ''' <summary>
    ''' DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID is actually the record of either chan/group book at this stage
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <remarks></remarks>
    Public Sub OnPostRead(ByVal objTier As Itier)
        Dim objProvider As Iprovider
        Dim IdDbItemConv As IdbItem, IdDbItemMPTconv As IdbItem
        Dim lngNumOfRecs As Integer
        Dim lngFldAccNo As IdbField, lngFldCh As IdbField, lngFldNet As IdbField, lngFldZn As IdbField, lngFldGrpZn As IdbField
        Dim lngChGroupRec As Integer
        Dim lngCurrentMPTNetworkID As Integer

        ' Nothing is converted when no trunked network exists. In that case 135 and 1135 keep
        ' their raw stored values.
        If gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) = False Then Exit Sub

        objProvider = objTier.CurrentProvider
        lngCurrentMPTNetworkID = objProvider.Items.Item(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(1)
        If objProvider.Items.Exists(135) Then
            IdDbItemConv = objProvider.Items.Item(135)
            IdDbItemMPTconv = objProvider.Items.Item(1135)

            'let's distribute the record nums into their correct records!
            With objProvider.Items(7).Fields
                lngFldCh = .Item("DSDBM_CIB_CHANNEL_NUMBER")
                lngFldZn = .Item("DSDBM_CIB_ZONE_ID")
            End With
            With objProvider.Items(16).Fields
                lngFldAccNo = .Item("DSDBM_GROUP_GROUP_NUMBER_UI")
                lngFldGrpZn = .Item("ZoneID")
            End With

            lngNumOfRecs = IdDbItemConv.RecordCount
            With IdDbItemConv
                lngFldNet = .Fields("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID")
                Dim RIdx As Integer

                ' The first pass after reading turns stored record references into the channel or
                ' group number and zone the form shows. OnPreWrite reverses every step here, so
                ' any change must be mirrored there.
                For RIdx = 1 To lngNumOfRecs
                    ' Stored network ids are one lower than the ids used while editing, and
                    ' OnPreWrite subtracts the 1 again. For example, a stored 0 becomes 1 here and
                    ' goes back to 0 before writing.
                    lngFldNet.ValueLong(RIdx) += 1  'the network id is by default increased with 1

                    ' The stored channel or group value is a zero-based record position, while
                    ' book records are one-based. For example, a stored 4 reads record 5 of the
                    ' channel or group book.
                    lngChGroupRec = .Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_OR_GROUP").ValueLong(RIdx) + 1
                    ' Only type 1 (channel) and type 2 (group) are converted. A record of any
                    ' other type keeps its previous channel or group id and zone.
                    Select Case .Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE").ValueLong(RIdx)
                        Case 1 'channel
                            .Fields("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID").ValueLong(RIdx) = lngFldCh.ValueLong(lngChGroupRec)
                            .Fields("DSDBM_MPT_CONV_CHAN_ZONE_ID").ValueLong(RIdx) = lngFldZn.ValueLong(lngChGroupRec)

                        Case 2 'group
                            .Fields("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID").ValueLong(RIdx) = lngFldAccNo.ValueLong(lngChGroupRec)
                            .Fields("DSDBM_MPT_CONV_CHAN_ZONE_ID").ValueLong(RIdx) = lngFldGrpZn.ValueLong(lngChGroupRec)
                    End Select

                    'put the access number into another hiden field
                    .Fields("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI").ValueLong(RIdx) = .Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM").ValueLong(RIdx)
                Next RIdx
            End With

            'fill master table dsdbm_mpt_conventional_modes on this same network
            IdDbItemMPTconv.EmptyItem(True)
            ' 1135 is emptied first so it ends up holding only the records whose network id, after
            ' the +1 above, equals the tracker value read from record 1 of item 106.
            IdDbItemConv.CopyToItemByFilterLong(IdDbItemMPTconv, "DSDBM_MPT_CONV_CHANNELS_NETWORK_ID", lngCurrentMPTNetworkID)
        End If

        objProvider = Nothing
    End Sub

    ''' <summary>
    ''' now equipped with the correct (the same network) data in the master table, let's copy back its contents to master
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Function OnPreWrite(ByVal objTier As Itier) As Boolean
        Dim IdDbItemGroups As IdbItem, IdDbItemConv As IdbItem
        Dim lngRecNum, lngZoneID, lngChGroupRec, lngChGroupAccId As Integer
        Dim objProvider As Iprovider
        Dim lngFldAccNo() As IdbField = {Nothing, Nothing}
        Dim lngFldNet As IdbField

        objProvider = objTier.CurrentProvider

        If objProvider.Items.Exists(135) And objProvider.Items.Exists(1135) Then
            IdDbItemConv = objProvider.Items.Item(135)
            IdDbItemGroups = objProvider.Items.Item(16)

            With IdDbItemConv
                lngFldNet = .Fields("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID")

                For lngRecNum = 1 To IdDbItemConv.RecordCount
                    ' Undoes the +1 from OnPostRead. This must run exactly once per write or the
                    ' stored network ids drift.
                    lngFldNet.ValueLong(lngRecNum) += -1 'the network id is by default increased with 1 and should be decreased for the master table

                    lngZoneID = .Fields("DSDBM_MPT_CONV_CHAN_ZONE_ID").ValueLong(lngRecNum)
                    lngChGroupAccId = .Fields("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID").ValueLong(lngRecNum)

                    Select Case .Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE").ValueLong(lngRecNum)
                        Case 1 'channel
                            ' Channels are located by zone and displayed channel number. The
                            ' record found here is stored as the channel or group reference.
                            lngChGroupRec = gobjLocalTier.CibTable.FindCibRec(objTier, lngZoneID, lngChGroupAccId, 0)

                        Case 2 'group
                            With IdDbItemGroups
                                ' Groups are matched on the UI group number. OnPostRead filled the
                                ' id from DSDBM_GROUP_GROUP_NUMBER_UI, so the same field is
                                ' searched for a preset to be found again.
                                lngChGroupRec = .FindMatch(New String() {"ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI"}, New Object() {lngZoneID, lngChGroupAccId}, 0)
                                ' Turns the one-based match into the zero-based position that
                                ' OnPostRead adds 1 back to. A result of zero or below is stored
                                ' unchanged.
                                If lngChGroupRec > 0 Then lngChGroupRec -= 1
                            End With
                    End Select
                    .Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_OR_GROUP").ValueLong(lngRecNum) = lngChGroupRec

                    'put the access number into the real access number field
                    .Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM").ValueLong(lngRecNum) = .Fields("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI").ValueLong(lngRecNum)

                Next lngRecNum
            End With

            '------- SORT

            'sorting directions for fields
            lngFldAccNo(0) = lngFldNet
            lngFldAccNo(1) = IdDbItemConv.Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM")

            ' Records are ordered by network id first and access number second, so each network's
            ' presets are written as one block sorted by access number.
            IdDbItemConv.SortValuesByField(lngFldAccNo, -1)
        End If
        objProvider = Nothing

        Return True
    End Function
#End Region

#Region "Field Change Events"
    '.OnChange.MPTAccessNum.CodeSegment
    ''' <summary>
    ''' not setting 110 when using zvei dialling scheme
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="lngValue"></param>
    ''' <param name="lngRec"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnChangeAccessNumber(ByVal objTier As Itier, ByVal lngValue As Integer, ByVal lngRec As Integer) As Boolean
        Dim lngCurrentMPTNetworkID As Integer
        Dim blnRetVal As Boolean
        Dim strMessage As String = String.Empty

        blnRetVal = True

        lngCurrentMPTNetworkID = objTier.CurrentProvider.Items.Item(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

        ' AndAlso means the dialling scheme is read only when the value is 110.
        If lngValue = 110 AndAlso objTier.CurrentProvider.Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetworkID) = 3 Then 'ZVEI
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.AValueOf110IsInvalidWhenUsingTheZveiDiallingScheme
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            Return False
        End If
        Return blnRetVal
    End Function
    '.OnChange.MPTAccessNum.CodeSegment

    '.OnChange.MPTZoneID.CodeSegment
    ''' <summary>
    ''' if there is a ch/group in the newly selected zone then set the zone, channel alsoo. if no ch/group <> message. but even onaddrecord: where below zone is probably invisible
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="lngValue"></param>
    ''' <param name="lngRec"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Function OnChangeChannelType(ByVal objTier As Itier, ByVal lngValue As Integer, ByVal lngRec As Integer, Optional ByVal blnOnAddRecord As Boolean = False) As Boolean
        Dim intLoop As Integer
        Dim blnOKtoSet As Boolean
        Dim lngCurrentZoneID As Integer
        Dim strMessage As String = String.Empty
        Dim objZoneLst, objChGroupLst As New Generic.List(Of String)

        Dim objDbItem As IdbItem

        objDbItem = objTier.CurrentProvider.Items(1135)
        Select Case lngValue
            Case pscmgp_globalPresetsChannelType_t.pscmgp_gpct_channel 'dedicated channel
                gobjLocalTier.ZoneUtilities.GetZones(objTier.CurrentProvider, objZoneLst, False, False, False, False)
                ' Count converts to Boolean here. Zero zones means no dedicated channel or group
                ' can be set.
                blnOKtoSet = objZoneLst.Count
                If blnOKtoSet Then
                    For intLoop = 0 To objZoneLst.Count - 1
                        lngCurrentZoneID = objZoneLst.Item(intLoop)

                        'there is no zone id in the ModeChCib book so the returned lngCurrentZoneID from GetZones should be the zone_id from CIB book as well
                        gobjLocalTier.ChannelUtils.GetChannelsInAZone(objTier, objTier.CurrentProvider, lngCurrentZoneID, objChGroupLst, False)

                        ' Stops at the first zone that has an entry of the requested type. That
                        ' zone and its first entry become the preset's new values.
                        blnOKtoSet = objChGroupLst.Count
                        If blnOKtoSet Then Exit For
                    Next intLoop
                End If

            Case pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall 'dedicated group
                gobjLocalTier.ZoneUtilities.GetZones(objTier.CurrentProvider, objZoneLst, True, False, False, False)
                blnOKtoSet = objZoneLst.Count
                If blnOKtoSet Then
                    For intLoop = 0 To objZoneLst.Count - 1
                        lngCurrentZoneID = objZoneLst.Item(intLoop)

                        gobjLocalTier.ChannelUtils.GetGroupsInAZone(objTier.CurrentProvider, lngCurrentZoneID, objChGroupLst, False)

                        blnOKtoSet = objChGroupLst.Count
                        If blnOKtoSet Then Exit For
                    Next intLoop
                End If
        End Select

        ' On success the zone and the channel or group id are set together, so the preset never
        ' points at an entry outside its zone.
        If blnOKtoSet Then
            objDbItem.Fields("DSDBM_MPT_CONV_CHAN_ZONE_ID").ValueLong(lngRec) = lngCurrentZoneID
            objDbItem.Fields("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID").ValueLong(lngRec) = objChGroupLst.Item(0)
        Else
            Select Case lngValue
                Case pscmgp_globalPresetsChannelType_t.pscmgp_gpct_channel 'dedicated channel
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheChannelTypeCannotBeSetToDedicatedChannelForZone_AsAllChannelSAreHiddenInThisZonePleaseCreateAVisi
                Case pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall 'dedicated group
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheChannelTypeCannotBeSetToDedicatedGroupForZone_AsThereIsNoGroupDefinedInThisZonePleaseCreateAGroup
            End Select

            ' On failure the record's existing zone is read only to fill the message. The record
            ' itself is left unchanged.
            lngCurrentZoneID = objDbItem.Fields("DSDBM_MPT_CONV_CHAN_ZONE_ID").ValueLong(lngRec)
            ' When a record is being added, the message is suppressed, so the caller can quietly
            ' try the other channel type first.
            If blnOnAddRecord = False Then objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, lngCurrentZoneID.ToString(), gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngCurrentZoneID))
        End If

        objDbItem = Nothing

        Return blnOKtoSet
    End Function
    '.OnChange.MPTZoneID.CodeSegment
    ''' <summary>
    ''' not adding a record if dialling scheme is ZVEI
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CanAddConvModePreset(ByVal objTier As Itier) As Boolean
        Dim lngCurrentMPTNetworkID, lngDiallingScheme As Integer
        Dim blnCanAdd As Boolean
        Dim strMessage As String = String.Empty

        lngCurrentMPTNetworkID = objTier.CurrentProvider.Items.Item(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        With objTier.CurrentProvider
            lngDiallingScheme = .Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetworkID)

            If lngDiallingScheme = 3 Then 'ZVEI
                ' With 110 reserved under ZVEI, adding is allowed only while fewer than 9 presets
                ' exist. For example, with 8 presets one more can be added, and with 9 none can.
                blnCanAdd = .Items.Item(1135).RecordCount < 9
                If Not blnCanAdd Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.ForZveiDiallingSchemeOnly9ConventionalModePresetsAreAllowedAsAccessNumber110IsReserved
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                End If
            Else
                blnCanAdd = True
            End If
        End With

        Return blnCanAdd
    End Function

    ''' <summary>
    ''' Not changing the dialling scheme when there is a conv. mode preset already with 110 
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="lngValue"></param>
    ''' <param name="lngRec"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnChangeDiallingScheme(ByVal objTier As Itier, ByVal lngValue As Integer, ByVal lngRec As Integer) As Boolean
        '.OnChange.Network.CodeSegment
        Dim blnOKtoSet As Boolean
        Dim strMessage As String = String.Empty

        With objTier.CurrentProvider
            If lngValue = 3 Then 'ZVEI
                ' FindLong returns -1 when no preset uses 110, so ZVEI is allowed only then. Only
                ' the presets loaded in 1135 are checked.
                blnOKtoSet = (.Items.Item(1135).Fields("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI").FindLong(110) = -1)
                If Not blnOKtoSet Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheDiallingSchemeSettingOfZveiWouldInvalidateAConventionalModePresetForTheMptNetworkPleaseRemoveTheC
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                End If
            Else
                blnOKtoSet = True
            End If
        End With

        Return blnOKtoSet
    End Function
    '.OnChange.Network.CodeSegment

    '.OnChange.MPTZoneID.CodeSegment
    ''' <summary>
    ''' automatically select a channel/group in the changed zone
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="lngValue"></param>
    ''' <param name="lngRec"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Function OnChangeZoneID(ByVal objTier As Itier, ByVal lngValue As Integer, ByVal lngRec As Integer) As Boolean
        Dim eConvChnType As pscmgp_globalPresetsChannelType_t
        Dim objList As List(Of String)
        Dim objDbItem As IdbItem

        objList = New List(Of String)()

        With objTier.CurrentProvider
            If .Items.Exists(1135) Then

                objDbItem = .Items(1135)
                eConvChnType = objDbItem.Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE").ValueLong(lngRec)

                gobjLocalTier.ChannelUtils.GetChannelsOrGroupsInZone(objTier, objTier.CurrentProvider, lngValue, eConvChnType, objList, False)
                ' If the new zone has no entry of the current type, the type is switched between
                ' channel and group and the list is fetched again.
                If objList.Count = 0 Then
                    If eConvChnType = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_channel Then
                        eConvChnType = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall
                    ElseIf eConvChnType = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall Then
                        eConvChnType = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_channel
                    End If

                    ' The switched type is written to the record before the list is fetched again,
                    ' so the stored type always matches the entry picked below.
                    objDbItem.Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE").ValueLong(lngRec) = eConvChnType
                    gobjLocalTier.ChannelUtils.GetChannelsOrGroupsInZone(objTier, objTier.CurrentProvider, lngValue, eConvChnType, objList, False)
                End If
                ' Always takes the first entry of the list. This expects at least one channel or
                ' group of either type in the zone.
                objDbItem.Fields("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID").ValueLong(lngRec) = objList(0)

                objDbItem = Nothing
            End If
        End With

        ' Always returns True, so a zone change is never refused here.
        Return True
    End Function
    '.OnChange.MPTZoneID.CodeSegment
#End Region
#Region "Form Methods"

    ''' <summary>
    ''' converting from access num(s) to correct rec (id) in the mptnetid order
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Function OnFormValidate(ByVal objTier As Itier) As Boolean
        Dim IdDbItemMPTconv As IdbItem, IdDbItemConv As IdbItem
        Dim lngMPTNetworkIDTracker, lngCurrentMPTNetworkID As Integer
        Dim objProvider As Iprovider

        objProvider = objTier.CurrentProvider

        IdDbItemConv = objProvider.Items(135)
        IdDbItemMPTconv = objProvider.Items(1135)

        lngCurrentMPTNetworkID = objProvider.Items.Item(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        ' The tracker value, not the network id itself, is the key stored in
        ' DSDBM_MPT_CONV_CHANNELS_NETWORK_ID. OnPostAddConvMpdePreset stamps new records with the
        ' same value.
        lngMPTNetworkIDTracker = (objProvider.Items.Item(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngCurrentMPTNetworkID))

        ' Before copying, the current network's records are removed from 135. Without this, every
        ' validate would add another copy of the edited presets.
        IdDbItemConv.EmptyItemByFilterLong("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID", lngMPTNetworkIDTracker, True)
        ' Copies every record of 1135 back into 135. 1135 must contain only the current network's
        ' presets, and OnPostRead and OnChangeMPTNetwork keep it that way.
        IdDbItemMPTconv.CopyToItem(IdDbItemConv)

        Return True
    End Function

#End Region

#Region "Delete Methods"
    Public Sub OnDeleteZone(ByVal objTier As Itier, ByVal lngZoneId As Integer)
        Dim lngRecNum As Integer, lngChGrpTbRecs() As Integer
        Dim objProvider As Iprovider

        objProvider = objTier.CurrentProvider
        If objProvider.Items.Exists(135) And objProvider.Items.Exists(1135) Then

            '-------------MPT map book 
            With objProvider.Items.Item(135)
                If .FindMatchesLong("DSDBM_MPT_CONV_CHAN_ZONE_ID", lngZoneId, lngChGrpTbRecs) Then
                    ' Deletes from the highest index down. If deleting a record renumbers the
                    ' records after it, the record numbers still to be deleted stay valid.
                    For lngRecNum = UBound6(lngChGrpTbRecs, 1) To 0 Step -1
                        .DeleteRecord(lngChGrpTbRecs(lngRecNum))
                    Next lngRecNum
                End If
            End With

            '-----master
            With objProvider.Items.Item(1135)
                ' The same zone is removed from 1135, so the form no longer shows presets for the
                ' deleted zone.
                If .FindMatchesLong("DSDBM_MPT_CONV_CHAN_ZONE_ID", lngZoneId, lngChGrpTbRecs) Then
                    For lngRecNum = UBound6(lngChGrpTbRecs, 1) To 0 Step -1
                        .DeleteRecord(lngChGrpTbRecs(lngRecNum))
                    Next lngRecNum
                End If
            End With

        End If
        objProvider = Nothing
    End Sub

    '.OnDeleteChannel.MPT.CodeSegment
    <CLSCompliant(False)>
    Public Function OnDeleteChannel(ByVal tier As Itier, ByVal lngZoneId As Integer, ByVal lngChannelNr As Integer) As Boolean
        Dim intRow As Integer
        Dim lngRecs() As Integer
        Dim blnDeleteMPTModeRecord As Boolean
        Dim strMessage As String
        Dim aValueTypes As Object() = Nothing
        Dim strChannelName As String
        Dim strChannelNameMaster As String

        strMessage = String.Empty

        Dim provider As Iprovider = tier.CurrentProvider
        If provider.Items.Exists(135) And provider.Items.Exists(1135) Then
            With provider.Items.Item(135)
                If .FindMatches(New String() {"DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID"}, New Object() {lngZoneId, lngChannelNr}, lngRecs) Then
                    aValueTypes = .GetValuesAtRecNums(lngRecs, "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE")
                    ' A single Yes covers both tables. If the user confirms here, the matching
                    ' master records below are deleted without asking again.
                    blnDeleteMPTModeRecord = False
                    For intRow = UBound6(lngRecs, 1) To 0 Step -1
                        ' Only presets of channel type are removed. A group preset with the same
                        ' zone and number stays.
                        If CInt(aValueTypes(intRow)) = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_channel Then
                            If blnDeleteMPTModeRecord = False Then
                                strMessage = TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_IsUsedInTheMptConventionalModePresets_DoYouWantToRemoveTheMptConventional
                                strChannelName = gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(tier.CurrentProvider, lngZoneId, lngChannelNr)
                                blnDeleteMPTModeRecord = tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngChannelNr.ToString, strChannelName, lngZoneId.ToString, gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, lngZoneId), System.Environment.NewLine) = MsgBoxResult.Yes
                                If blnDeleteMPTModeRecord = False Then
                                    ' On No the whole delete is refused and nothing is deleted.
                                    ' The prompt comes before the first deletion in this table.
                                    Return False
                                End If
                            End If
                            If blnDeleteMPTModeRecord = True Then
                                .DeleteRecord(lngRecs(intRow))
                            End If
                        End If
                    Next
                End If
            End With

            With provider.Items.Item(1135)
                If .FindMatches(New String() {"DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID"}, New Object() {lngZoneId, lngChannelNr}, lngRecs) Then
                    aValueTypes = .GetValuesAtRecNums(lngRecs, "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE")
                    For intRow = UBound6(lngRecs, 1) To 0 Step -1
                        If CInt(aValueTypes(intRow)) = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_channel Then
                            ' The master table asks only when the map book had no matching channel
                            ' preset, so the user is asked at most once.
                            If blnDeleteMPTModeRecord = False Then
                                strMessage = TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_IsUsedInTheMptConventionalModePresets_DoYouWantToRemoveTheMptConventional
                                strChannelNameMaster = gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(tier.CurrentProvider, lngZoneId, lngChannelNr)
                                blnDeleteMPTModeRecord = tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngChannelNr.ToString, strChannelNameMaster, lngZoneId.ToString, gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, lngZoneId), System.Environment.NewLine) = MsgBoxResult.Yes
                                If blnDeleteMPTModeRecord = False Then
                                    Return False
                                End If
                            End If
                            If blnDeleteMPTModeRecord = True Then
                                .DeleteRecord(lngRecs(intRow))
                            End If
                        End If
                    Next
                End If
            End With
        End If
        provider = Nothing
        Return True
    End Function
    '.OnDeleteChannel.MPT.CodeSegment

    '.OnDeleteGroup.MPT.CodeSegment
    ''' <summary>
    ''' removing the dedicated group from the mpt network if exists
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="lngGrpRec"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Function OnDeleteScanGroup(ByVal objTier As Itier, ByVal lngGrpRec As Integer) As Boolean
        Dim intRow, lngZoneID, lngAccNo As Integer
        Dim lngRecs() As Integer
        Dim blnDeleteMPTModeRecord As Boolean
        Dim strMessage, strGroupName, strGroupNameMaster As String
        Dim aValueTypes As Object() = Nothing

        strMessage = String.Empty

        Dim objProvider As Iprovider = objTier.CurrentProvider
        With objProvider.Items.Item(16)
            ' The preset stores the UI group number, so the zone and number are read from the
            ' group record before it is deleted.
            lngZoneID = .Fields("ZoneID").ValueLong(lngGrpRec)
            lngAccNo = .Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngGrpRec)
        End With

        If objProvider.Items.Exists(135) And objProvider.Items.Exists(1135) Then

            'for the MAP BOOK
            With objProvider.Items.Item(135)
                If .FindMatches(New String() {"DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID"}, New Object() {lngZoneID, lngAccNo}, lngRecs) Then
                    aValueTypes = .GetValuesAtRecNums(lngRecs, "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE")
                    blnDeleteMPTModeRecord = False
                    For intRow = UBound6(lngRecs, 1) To 0 Step -1
                        ' Only group presets are removed. A channel preset with the same zone and
                        ' number stays.
                        If CInt(aValueTypes(intRow)) = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall Then
                            If blnDeleteMPTModeRecord = False Then
                                strMessage = TerminalSupportSoftwareResources.Properties.Resources.Group_IsUsedInTheMptConventionalModePresets_DoYouWantToRemoveTheMptConventionalModePresetEnt
                                strGroupName = objTier.CurrentProvider.Items.Item(16).Fields("GroupLabel").ValueString(lngGrpRec)
                                blnDeleteMPTModeRecord = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngAccNo.ToString, strGroupName, System.Environment.NewLine) = MsgBoxResult.Yes
                                ' On No the delete is refused before any preset record is removed
                                ' from this table.
                                If blnDeleteMPTModeRecord = False Then Return False
                            End If
                            If blnDeleteMPTModeRecord = True Then .DeleteRecord(lngRecs(intRow))
                        End If
                    Next
                End If
            End With

            'for the MASTER TABLE
            With objProvider.Items.Item(1135)
                If .FindMatches(New String() {"DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID"}, New Object() {lngZoneID, lngAccNo}, lngRecs) Then
                    aValueTypes = .GetValuesAtRecNums(lngRecs, "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE")
                    For intRow = UBound6(lngRecs, 1) To 0 Step -1
                        If CInt(aValueTypes(intRow)) = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall Then
                            ' The master table asks only when the map book had no matching group
                            ' preset, so the user is asked at most once.
                            If blnDeleteMPTModeRecord = False Then
                                strMessage = TerminalSupportSoftwareResources.Properties.Resources.Group_IsUsedInTheMptConventionalModePresets_DoYouWantToRemoveTheMptConventionalModePresetEnt
                                strGroupNameMaster = objTier.CurrentProvider.Items.Item(16).Fields("GroupLabel").ValueString(lngGrpRec)

                                blnDeleteMPTModeRecord = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngAccNo.ToString, strGroupNameMaster, System.Environment.NewLine) = MsgBoxResult.Yes
                                If blnDeleteMPTModeRecord = False Then Return False
                            End If
                            If blnDeleteMPTModeRecord = True Then .DeleteRecord(lngRecs(intRow))
                        End If
                    Next
                End If
            End With
        End If

        objProvider = Nothing
        Return True
    End Function
    '.OnDeleteGroup.MPT.CodeSegment
#End Region

#Region "Change Channel or Group Number"

    '.OnChangeChannelNumber.MPT.CodeSegment
    <CLSCompliant(False)> _
    Public Sub OnChangeChannelNumber(ByVal tier As Itier, ByVal zoneId As Integer, ByVal oldChannelNum As Integer, ByVal newChannelNum As Integer)
        Dim Records() As Integer
        Dim provider As Iprovider
        Dim CDBItem As IdbItem

        provider = tier.CurrentProvider
        If provider.Items.Exists(135) And provider.Items.Exists(1135) Then
            CDBItem = provider.Items.Item(135)
            With CDBItem
                ' The channel type is part of the match, so a group preset with the same number in
                ' the zone keeps its id.
                If .FindMatches(New String() _
       {"DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"}, New Object() {zoneId, oldChannelNum, CInt(pscmgp_globalPresetsChannelType_t.pscmgp_gpct_channel)}, Records) Then
                    .UpdateRecordsLong("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", Records, newChannelNum)
                End If
            End With

            CDBItem = provider.Items.Item(1135)
            With CDBItem
                If .FindMatches(New String() _
       {"DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"}, New Object() {zoneId, oldChannelNum, CInt(pscmgp_globalPresetsChannelType_t.pscmgp_gpct_channel)}, Records) Then
                    ' The master table is renumbered as well, so the form and the all-networks
                    ' table stay consistent until the next validate.
                    .UpdateRecordsLong("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", Records, newChannelNum)
                End If
            End With
        End If
        provider = Nothing
    End Sub
    '.OnChangeChannelNumber.MPT.CodeSegment

    '.OnChangeGroupNumber.MPT.CodeSegment
    <CLSCompliant(False)> _
    Public Sub OnChangeGroupNumber(ByVal tier As Itier, ByVal zoneId As Integer, ByVal oldGroupNum As Integer, ByVal newGroupNum As Integer)
        Dim Records() As Integer
        Dim provider As Iprovider
        Dim CDBItem As IdbItem

        provider = tier.CurrentProvider
        If provider.Items.Exists(135) And provider.Items.Exists(1135) Then

            CDBItem = provider.Items.Item(135)
            With CDBItem
                ' The group type is part of the match, so a channel preset with the same number in
                ' the zone keeps its id.
                If .FindMatches(New String() _
       {"DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"}, New Object() {zoneId, oldGroupNum, CInt(pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall)}, Records) Then
                    .UpdateRecordsLong("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", Records, newGroupNum)
                End If
            End With

            CDBItem = provider.Items.Item(1135)
            With CDBItem
                If .FindMatches(New String() _
       {"DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"}, New Object() {zoneId, oldGroupNum, CInt(pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall)}, Records) Then
                    ' The master table is renumbered as well, so the form and the all-networks
                    ' table stay consistent until the next validate.
                    .UpdateRecordsLong("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", Records, newGroupNum)
                End If
            End With
        End If
        provider = Nothing
    End Sub
    '.OnChangeGroupNumber.MPT.CodeSegment
#End Region
#Region "Change of MPT Network"

    ''' <summary>
    '''  The ‘Network Id’ is the number that is shown on the first tab of the Network Group. When the selected network changes, update the channels and groups shown in the ‘Map a Dedicated Channel’ tabbed group.
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="lngNewMPTNetworkID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnChangeMPTNetwork(ByVal objTier As Itier, ByVal lngNewMPTNetworkID As Integer) As Boolean
        Dim IdDbItemConv As IdbItem, IdDbItemMPTconv As IdbItem

        IdDbItemConv = objTier.CurrentProvider.Items.Item(135)
        IdDbItemMPTconv = objTier.CurrentProvider.Items.Item(1135)
        ' 1135 is emptied first so it ends up holding only the new network's presets.
        IdDbItemMPTconv.EmptyItem(True)
        ' The filter takes the id passed in as it stands, without the tracker lookup or the +1
        ' used elsewhere.
        IdDbItemConv.CopyToItemByFilterLong(IdDbItemMPTconv, "DSDBM_MPT_CONV_CHANNELS_NETWORK_ID", lngNewMPTNetworkID)

        ' The grid is refreshed so the access numbers shown match the reloaded presets.
        objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI")

        Return True
    End Function
#End Region

    ''' <summary>
    '''  set the network ID and the next access number and the auto channel type and if possible then the channel/group av in the selected zone
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Function OnPostAddConvMpdePreset(ByVal objTier As Itier) As Boolean
        Dim lngCurrChannelType As pscmgp_globalPresetsChannelType_t
        Dim lngMPTNetworkID As Integer
        Dim blnRetVal As Boolean = True

        With objTier.CurrentProvider
            lngMPTNetworkID = .Items.Item(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            ' The current network id is turned into its tracker value, which is the key that
            ' OnFormValidate filters 135 by.
            lngMPTNetworkID = .Items.Item(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngMPTNetworkID)
        End With

        With objTier.CurrentProvider.Items(1135)
            With .Fields("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID")
                ' The new preset is the last record, so RecordCount addresses it.
                .ValueLong(.RecordCount) = lngMPTNetworkID
            End With

            With .Fields("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI")
                ' Starts the new preset on the next free access number, which keeps access numbers
                ' unique.
                .ValueLong(.RecordCount) = objTier.CurrentProvider.Field("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI").GetNextAvailableId(-1, -1)
            End With

            With .Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE")
                lngCurrChannelType = .ValueLong(.RecordCount)
                ' The first attempt runs silently with blnOnAddRecord set. A failure here only
                ' means the default type has no entry yet.
                blnRetVal = Me.OnChangeChannelType(objTier, lngCurrChannelType, .RecordCount, True)

                'if no channel/group is available in yet the initial channel type then change it
                If blnRetVal = False Then
                    If lngCurrChannelType = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_channel Then
                        lngCurrChannelType = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall
                        ' The second attempt shows the message if it also fails, so the user is
                        ' told only when neither type works.
                        blnRetVal = Me.OnChangeChannelType(objTier, lngCurrChannelType, .RecordCount, False)
                    ElseIf lngCurrChannelType = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_groupCall Then
                        lngCurrChannelType = pscmgp_globalPresetsChannelType_t.pscmgp_gpct_channel
                        blnRetVal = Me.OnChangeChannelType(objTier, lngCurrChannelType, .RecordCount, False)
                    End If

                    ' The type is written only when the other type succeeded. After a first-try
                    ' success, the default type already stored is correct.
                    If blnRetVal = True Then
                        .ValueLong(.RecordCount) = lngCurrChannelType
                    End If
                End If
            End With
        End With

        Return blnRetVal
    End Function
End Class
