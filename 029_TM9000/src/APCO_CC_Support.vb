Imports XpaCore
Imports T8200
Imports Types

Public Class ControlChannelLists
	Inherits ListBase

	Protected Overrides ReadOnly Property NavigatorField() As String
		Get
			Return "DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD"
		End Get
	End Property

	Protected Overrides ReadOnly Property ListItem() As dsdbm_items_main
		Get
			Return dsdbm_items_main.dsdbm_APCO_CONTROL_CHANNEL_LIST_228
		End Get
	End Property

	Protected Overrides ReadOnly Property ListIdField() As String
		Get
			Return "DSDBM_APCO_CONTROL_CHANNEL_LIST_ID"
		End Get
	End Property

	Protected Overrides ReadOnly Property ListLabelField() As String
		Get
			Return "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL"
		End Get
	End Property

	Protected Overrides ReadOnly Property ListLabelPointerField() As String
		Get
			Return "DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER"
		End Get
	End Property

	Protected Overrides ReadOnly Property ListLabelType() As dsdbm_alphaLabelType_t
		Get
			Return dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_TRUNKED_CONTROL_CHANNEL_LIST
		End Get
	End Property

	Protected Overrides ReadOnly Property MembersItem() As dsdbm_items_main
		Get
			Return dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232
		End Get
	End Property

	Protected Overrides ReadOnly Property MembersItemVirtual() As dsdbm_items_main
		Get
			Return dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332
		End Get
	End Property

	Protected Overrides ReadOnly Property MemberListIdField() As String
		Get
			Return "DSDBM_CC_CHANNEL_LIST_ID"
		End Get
	End Property

	Protected Overrides ReadOnly Property MemberIdField() As String
		Get
			' This layout has no member ID field. Any base member that reads it throws
			' NotSupportedException.
			Throw New NotSupportedException
		End Get
	End Property

	Protected Overrides ReadOnly Property MemberLabelField() As String
		Get
			Return "DSDBM_APCO_CC_VFIELD_LABEL"
		End Get
	End Property

	Protected Overrides ReadOnly Property MemberLabelPointerField() As String
		Get
			Return "DSDBM_APCO_TRUNKED_CC_LABEL_POINTER"
		End Get
	End Property

	Protected Overrides ReadOnly Property MemberLabelType() As dsdbm_alphaLabelType_t
		Get
			Return dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_TRUNKED_CONTROL_CHANNEL
		End Get
	End Property

	Protected Overrides ReadOnly Property NetworkListIdField() As String
		Get
			Return "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"
		End Get
	End Property

	Protected Overrides ReadOnly Property NetworkListPointerField() As String
		Get
			' This layout has no network list pointer. Any base member that reads it throws
			' NotSupportedException.
			Throw New NotSupportedException
		End Get
	End Property

	Protected Overrides ReadOnly Property NetworkItem() As dsdbm_items_main
		Get
			Return dsdbm_items_main.dsdbm_APCO_NETWORK_230
		End Get
	End Property

	Private Function GetListId(ByVal provider As Iprovider, ByVal listRecord As Integer) As Integer
		Return provider.Items(dsdbm_items_main.dsdbm_APCO_CONTROL_CHANNEL_LIST_228).Fields("DSDBM_APCO_CONTROL_CHANNEL_LIST_ID").ValueLong(listRecord)
	End Function

    Public Sub GetControlChannelFrequencies(ByVal provider As Iprovider, ByVal recordNumber As Integer)
        With provider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232)
            ' The UI fields hold MHz strings while the stored fields hold Hz.
            ' SetControlChannelFrequencies must convert the same field pairs back.
            .Fields("DSDBM_APCO_CC_RX_FREQ_UI").ValueString(recordNumber) = ConvertHzToMHz(.Fields("DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY").ValueLong(recordNumber))
            .Fields("DSDBM_APCO_CC_TX_FREQ_UI").ValueString(recordNumber) = ConvertHzToMHz(.Fields("DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY").ValueLong(recordNumber))
            .Fields("DSDBM_APCO_CC_CHANNEL_TYPE_UI").ValueLong(recordNumber) = .Fields("DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE").ValueLong(recordNumber)
        End With
    End Sub

    Public Sub SetControlChannelFrequencies(ByVal provider As Iprovider, ByVal recordNumber As Integer)
        With provider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232)
            .Fields("DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY").ValueLong(recordNumber) = ConvertMHzToHz(.Fields("DSDBM_APCO_CC_RX_FREQ_UI").ValueString(recordNumber))
            .Fields("DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY").ValueLong(recordNumber) = ConvertMHzToHz(.Fields("DSDBM_APCO_CC_TX_FREQ_UI").ValueString(recordNumber))
			.Fields("DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE").ValueLong(recordNumber) = .Fields("DSDBM_APCO_CC_CHANNEL_TYPE_UI").ValueLong(recordNumber)
		End With
    End Sub

    Public Function AddTrunkControlChannelList(ByVal tier As Itier) As Boolean
        Dim controlChannelsItem As IdbItem
        Dim controlChannelListItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_CONTROL_CHANNEL_LIST_228)
        Dim channelRecord, listID As Integer
        Dim recordNumber As Integer = controlChannelListItem.RecordCount
        listID = controlChannelListItem.Fields("DSDBM_APCO_CONTROL_CHANNEL_LIST_ID").GetNextAvailableId(recordNumber, -1)
        controlChannelListItem.Fields("DSDBM_APCO_CONTROL_CHANNEL_LIST_ID").ValueLong(recordNumber) = listID
        controlChannelListItem.Fields("DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL").ValueString(recordNumber) = gobjLocalTier.AlphaLabelUtil.GetNewLabel(recordNumber, controlChannelListItem, String.Format(TerminalSupportSoftwareResources.Properties.Resources.List_, listID), "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL", TerminalSupportSoftwareResources.Properties.Resources.List_, TerminalSupportSoftwareResources.Properties.Resources.List_, recordNumber)

        controlChannelsItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232)
        ' Each new list starts with one channel, so it never fails the empty-list check in
        ' FinalValidation.
        channelRecord = controlChannelsItem.AddRecord
        controlChannelsItem.Fields("DSDBM_CC_CHANNEL_LIST_ID").ValueLong(channelRecord) = listID
        Return True
    End Function

    Public Function AddTrunkControlChannel(ByVal objTier As Itier) As Boolean
        Dim controlChannelListRecord As Integer
        Dim controlChannelRecord As Integer
        Dim listId As Integer
        With objTier.CurrentProvider
            ' The grid's new row is the last record of the virtual item. It is tagged with the
            ' current list's ID and then mirrored into a new record at the end of the main item.
            controlChannelRecord = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332).RecordCount

            controlChannelListRecord = .Items(dsdbm_items_main.dsdbm_CURRENTS_1107).Fields("DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD").ValueLong(1)
            listId = GetListId(objTier.CurrentProvider, controlChannelListRecord)
            .Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332).Fields("DSDBM_CC_CHANNEL_LIST_ID").ValueLong(controlChannelRecord) = listId

            .Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232).AddRecord()

            .Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332).CopyRecordToItem(controlChannelRecord, .Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232), .Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232).RecordCount)
		End With

		Return True
	End Function

    Public Sub OnPreWrite(ByVal provider As Iprovider)
        ' Sorting must come before the labelling pass. That pass stores record positions (record -
        ' 1) as pointers and first/last ranges, and these assume each list's channels sit
        ' together.
        provider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232).SortValuesByField(New String() {"DSDBM_CC_CHANNEL_LIST_ID"})
        OnPreWriteTrunkedControlChannelLabels(provider)
    End Sub

    Public Sub OnPostRead(ByVal tier As Itier)
        GetListAndMemberLabels(tier.CurrentProvider)
        ' Fills the edit copy with the channels of list record 1, so at least one list record is
        ' expected after reading.
        OnControlChannelListChanged(tier, 1)
    End Sub

    Public Sub OnControlChannelListChanged(ByVal tier As Itier)
        ' The current list record is held in record 1 of the currents item.
        OnControlChannelListChanged(tier, tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_CURRENTS_1107).Fields("DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD").ValueLong(1))
    End Sub

    Private Sub OnControlChannelListChanged(ByVal objTier As Itier, ByVal newRecord As Integer)
        Dim trunkControlChannelItem As IdbItem = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232)
        Dim virtualTrunkControlChannelItem As IdbItem = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332)

        Dim listId As Integer = GetListId(objTier.CurrentProvider, newRecord)
        ' The virtual item is the edit copy of one list's channels. It is cleared first so that
        ' channels from the previously shown list do not remain.
        virtualTrunkControlChannelItem.EmptyItem(True)
        trunkControlChannelItem.CopyToItemByFilterLong(virtualTrunkControlChannelItem, "DSDBM_CC_CHANNEL_LIST_ID", listId)

        objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_CC_RX_FREQ_UI")
    End Sub


    Public Function FormValidation(ByVal tier As Itier) As Boolean
        If Not ValidateCrossbandControlChannelLabels(tier) Then
            Return False
        End If

        Dim controlChannelsItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232)
        Dim editControlChannelsItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332)

        Dim listId As Integer = editControlChannelsItem.Fields("DSDBM_CC_CHANNEL_LIST_ID").ValueLong(1)
        ' Replaces this list's records in the main item with the edited copy, which is appended at
        ' the end. The list ID is taken from the first edit record, since all edit records carry
        ' the current list's ID. Grouping is restored by the sort in OnPreWrite.
        controlChannelsItem.EmptyItemByFilterLong("DSDBM_CC_CHANNEL_LIST_ID", listId, False)
        editControlChannelsItem.CopyToItem(controlChannelsItem)
        Return True
    End Function

    Public Function FinalValidation(ByVal tier As Itier) As Boolean
        Dim controlChannelListsItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_CONTROL_CHANNEL_LIST_228)

        For Each listRecord As Integer In controlChannelListsItem.RecordNumbers
            ' Every list needs at least one channel. The write step reads each list's first and
            ' last channel.
            If Not GetControlChannelsForList(tier.CurrentProvider, listRecord).Any() Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.EmptyControlChannelList, vbExclamation)
                Return False
            End If
        Next
        Return True
    End Function

    Public Overridable Function ValidateMaxControlChannels(ByVal tier As Itier) As Boolean
        Dim item As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232)

        ' The limit applies to the total across all lists, because every list's channels share
        ' this one item.
        If item.RecordCount >= item.MaxRecords Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CanNotExceed_Tk0_ControlChannelsAccrossAllLists, MsgBoxStyle.Exclamation, item.MaxRecords.ToString())
            Return False
        End If

        Return True
    End Function

    Public Sub OnDeleteVirtualControlChannel(ByVal provider As Iprovider, ByVal virtualRecordNumber As Integer)
        Dim trunkControlChannelItem As IdbItem = provider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332)
        Dim controlChannelItem As IdbItem = provider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232)

        Dim groupId As Integer = trunkControlChannelItem.Fields("DSDBM_CC_CHANNEL_LIST_ID").ValueLong(virtualRecordNumber)
        ' Removes the first main record carrying the same list ID, so the main item's record count
        ' follows the edit copy.
        Dim controlChannelRecord As Integer = controlChannelItem.Fields("DSDBM_CC_CHANNEL_LIST_ID").FindLong(groupId)

        controlChannelItem.DeleteRecord(controlChannelRecord)
    End Sub

    Public Function ValidateDeleteControlChannelList(ByVal tier As Itier, ByVal record As Integer) As Boolean
        Dim controlChannelListItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_CONTROL_CHANNEL_LIST_228)
        Dim listId As Integer = controlChannelListItem.Fields("DSDBM_APCO_CONTROL_CHANNEL_LIST_ID").ValueLong(record)
        ' A list referenced by any trunked profile cannot be deleted, because that profile's
        ' channel range and label pointer would have no target.
        Dim trunkedProfiles As IEnumerable(Of Integer) = GetTrunkedProfilesUsingList(tier.CurrentProvider, listId)

        If trunkedProfiles.Count > 0 Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ControlChannelListInUse, MsgBoxStyle.Exclamation)
            Return False
        End If

        ' The list's channels are removed from the main item before the view switches, so none are
        ' left orphaned.
        tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232).EmptyItemByFilterLong("DSDBM_CC_CHANNEL_LIST_ID", listId, False)

        Dim newRecord As Integer = record
        ' Picks a neighbouring list to show. Deleting the last of 3 records shows record 2, and
        ' deleting record 1 shows record 2.
        If newRecord = controlChannelListItem.RecordCount Then
            newRecord -= 1
        Else
            newRecord += 1
        End If

        OnControlChannelListChanged(tier, newRecord)

        Return True
    End Function


#Region "Crossband labelling"

    Public Function GetControlChannelLabelEnabled(ByVal tier As Itier, ByVal recordNumber As Integer) As Boolean
        Return tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332).Fields("DSDBM_APCO_CC_CHANNEL_TYPE_UI").ValueLong(recordNumber) = pscvcc_controlChannelType_t.CONTROL_CHANNEL_TYPE__CROSSBAND
    End Function


    Public Sub OnControlChannelTypeChanged(ByVal tier As Itier, ByVal recordNumber As Integer)
        If Not GetControlChannelLabelEnabled(tier, recordNumber) Then
            ' Only crossband channels carry a label. Clearing it here keeps stale text out of the
            ' uniqueness check.
            tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332).Fields("DSDBM_APCO_CC_VFIELD_LABEL").ValueString(recordNumber) = String.Empty
        End If
    End Sub

    Public Function ValidateCrossbandControlChannelLabels(ByVal tier As Itier) As Boolean
        Dim item As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332)
        Dim matches As Integer()

        ' When no crossband channels exist there is nothing to check, and the labels pass.
        If item.FindMatches(
            New String() {"DSDBM_APCO_CC_CHANNEL_TYPE_UI"},
            New Object() {pscvcc_controlChannelType_t.CONTROL_CHANNEL_TYPE__CROSSBAND},
            matches) Then

            Return ValidateLabelUniqueness(tier, dsdbm_items_main.dsdbm_APCO_TRUNKED_VIRTUAL_CONTROL_CHANNEL_1332, matches)
        End If

        Return True
    End Function

    Private Function ValidateLabelUniqueness(ByVal tier As Itier, ByVal itemId As Integer, ByVal crossbandChannels As IEnumerable(Of Integer)) As Boolean
        Dim usedLabels As New HashSet(Of String)()
        Dim label As String
        For Each channel As Integer In crossbandChannels
            label = tier.CurrentProvider.Items(itemId).Fields("DSDBM_APCO_CC_VFIELD_LABEL").ValueString(channel)
            ' Blank or whitespace labels count as failures, just like duplicates. Comparison uses
            ' the HashSet default comparer, which is case-sensitive.
            If String.IsNullOrWhiteSpace(label) OrElse usedLabels.Contains(label) Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AllP25TrunkedRepeaterControlChannelsMustHaveUniqueNonBlankLabels, MsgBoxStyle.Exclamation)
                Return False
            End If

            usedLabels.Add(label)
        Next
        Return True
    End Function

    Private Sub OnPreWriteTrunkedControlChannelLabels(ByVal provider As Iprovider)
        Dim labelsItem As IdbItem = provider.Items(dsdbm_items_main.dsdbm_APCO_CONTROL_CHANNEL_LIST_228)
        Dim trunkedNetworkItem As IdbItem = provider.Items(dsdbm_items_main.dsdbm_APCO_NETWORK_230)
        Dim alphaItem As IdbItem = provider.Items(dsdbm_items_main.dsdbm_ALPHA_73)
        Dim labelField As IdbField = provider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232).Fields("DSDBM_APCO_CC_VFIELD_LABEL")
        Dim labelPointerField As IdbField = provider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232).Fields("DSDBM_APCO_TRUNKED_CC_LABEL_POINTER")

        ' First copy list labels
        gobjLocalTier.AlphaLabelUtil.CopyLabelsToAlphaLabelItem(provider, provider.Items(dsdbm_items_main.dsdbm_APCO_CONTROL_CHANNEL_LIST_228), "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL", "DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER", dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_TRUNKED_CONTROL_CHANNEL_LIST)

        ' Must label crossband control channels per list
        For Each listRecord As Integer In labelsItem.RecordNumbers
            Dim firstAlphaRecord As Integer = -1
            Dim prevAlphaRecord As Integer = -1
            Dim alphaRecord As Integer
            Dim listId As Integer = GetListId(provider, listRecord)
            Dim trunkedProfiles As IEnumerable(Of Integer) = GetTrunkedProfilesUsingList(provider, listId)
            Dim controlChannels As IEnumerable(Of Integer) = GetControlChannelsForList(provider, listRecord)

            For Each profileRecord As Integer In trunkedProfiles
                ' The stored range is zero-based, so records 4..6 become 3..5. It is only a valid
                ' span because OnPreWrite sorted the channels by list ID first, which makes each
                ' list's records contiguous. First and Last throw on an empty list, so every list
                ' must hold at least one channel, as FinalValidation requires.
                trunkedNetworkItem.Fields("DSDBM_APCO_TRUNKED_FIRST_CONTROL_CHANNEL").ValueLong(profileRecord) = controlChannels.First - 1
                trunkedNetworkItem.Fields("DSDBM_APCO_TRUNKED_LAST_CONTROL_CHANNEL").ValueLong(profileRecord) = controlChannels.Last - 1
            Next

            ' Then generate crossband control channel labels
            Dim crossbandChannels As IEnumerable(Of Integer) = FilterForCrossbandChannels(provider, controlChannels)
            If Not crossbandChannels.Any() Then
                For Each profileRecord As Integer In trunkedProfiles
                    ' Zero is written when the list has no crossband channels, so no label chain
                    ' is created for it.
                    trunkedNetworkItem.Fields("DSDBM_APCO_TRUNKED_FIRST_CC_LABEL_POINTER").ValueLong(profileRecord) = 0
                Next
                Continue For
            End If

            'Store them alphabetically
            Dim labelDict As New SortedDictionary(Of String, Integer)
            For Each channelRecord As Integer In crossbandChannels
                ' Add throws on a duplicate or null label. Labels must therefore be unique and
                ' non-blank within each list before writing, as ValidateLabelUniqueness enforces.
                ' The sorted keys give the alphabetical link order.
                labelDict.Add(labelField.ValueString(channelRecord), channelRecord)
            Next

            For Each label As String In labelDict.Keys
                alphaRecord = alphaItem.AddRecord()
                Dim channelRecord As Integer = labelDict.Item(label)
                If firstAlphaRecord = -1 Then
                    firstAlphaRecord = alphaRecord
                    For Each profileRecord As Integer In trunkedProfiles
                        ' Every profile using this list points at the alphabetically first label,
                        ' which is the entry into the ring.
                        trunkedNetworkItem.Fields("DSDBM_APCO_TRUNKED_FIRST_CC_LABEL_POINTER").ValueLong(profileRecord) = (alphaRecord - 1)
                    Next
                End If
                labelPointerField.ValueLong(channelRecord) = alphaRecord - 1

                alphaItem.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(alphaRecord) = label
                ' Points back at the channel's zero-based position in the sorted control channel
                ' item.
                alphaItem.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(alphaRecord) = channelRecord - 1
                alphaItem.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(alphaRecord) = dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_TRUNKED_CONTROL_CHANNEL
                If prevAlphaRecord <> -1 Then
                    ' Links are stored zero-based, one less than the record number, like every
                    ' pointer written here.
                    alphaItem.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(alphaRecord) = prevAlphaRecord - 1
                    alphaItem.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(prevAlphaRecord) = alphaRecord - 1
                End If
                prevAlphaRecord = alphaRecord
            Next
            ' Closes the ring: the first label's previous is the last, and the last label's next
            ' is the first. With alpha records 7, 8 and 9, record 7 gets previous 8 and record 9
            ' gets next 6. A single label points to itself both ways. This is reached only when at
            ' least one label was added, so alphaRecord is set.
            alphaItem.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(firstAlphaRecord) = alphaRecord - 1
            alphaItem.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(alphaRecord) = firstAlphaRecord - 1
        Next
    End Sub

#End Region

#Region "Crossband labelling utilities"

    Private Function GetControlChannelsForList(ByVal provider As Iprovider, ByVal listRecord As Integer) As IEnumerable(Of Integer)
        Dim listId As Integer = GetListId(provider, listRecord)
        With provider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232)
            ' The result is deferred, so the list ID field is re-read each time it is enumerated.
            ' In OnPreWriteTrunkedControlChannelLabels this happens for First, Last and the
            ' crossband filter.
            Return .RecordNumbers.Where(Function(recordNumber As Integer) .Fields("DSDBM_CC_CHANNEL_LIST_ID").ValueLong(recordNumber) = listId).Select(Function(recordNumber As Integer) recordNumber)
        End With
    End Function

    Private Function FilterForCrossbandChannels(ByVal provider As Iprovider, ByVal channelList As IEnumerable(Of Integer)) As IEnumerable(Of Integer)
        Dim channelTypeField As IdbField = provider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232).Fields("DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE")

        Return channelList.Where(Function(r As Integer) channelTypeField.ValueLong(r) = pscvcc_controlChannelType_t.CONTROL_CHANNEL_TYPE__CROSSBAND)
    End Function

    Public Overridable Sub GenerateCrossbandControlChannelLabels(ByVal provider As Iprovider)
        Dim controlChannelListItem As IdbItem = provider.Items(dsdbm_items_main.dsdbm_APCO_CONTROL_CHANNEL_LIST_228)
        Dim crossbandChannels As Integer()

        For Each listRecord As Integer In controlChannelListItem.RecordNumbers
            crossbandChannels = FilterForCrossbandChannels(provider, GetControlChannelsForList(provider, listRecord)).ToArray()
            ' Numbering restarts at 1 for each list, and non-crossband channels are skipped.
            For i As Integer = 0 To crossbandChannels.Length - 1
                provider.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232).Fields("DSDBM_APCO_CC_VFIELD_LABEL").ValueString(crossbandChannels(i)) = String.Format(TerminalSupportSoftwareResources.Properties.Resources.Repeater_Tk0_, i + 1)
            Next
        Next
    End Sub

#End Region

	Public Overridable Sub ConvertProfileListsToControlChannelLists(ByVal src As Iprovider, ByVal dest As Iprovider)
		Dim networkModulationTypeField As IdbField = src.Items(dsdbm_items_main.dsdbm_APCO_NETWORK_200).Fields("DSDBM_NETWORK_MODULATION_TYPE")
		Dim alphaItem As IdbItem = dest.Items(dsdbm_items_main.dsdbm_ALPHA_73)
		Dim networkPointerField As IdbField = dest.Items(dsdbm_items_main.dsdbm_TERMINAL_CONFIG_21).Fields("NetworkPointer")
		Dim trunkingFound As Boolean = False

		With dest.Items(dsdbm_items_main.dsdbm_APCO_CONTROL_CHANNEL_LIST_228)
			.EmptyItem(True)

			For Each i As Integer In src.Items(MembersItem).RecordNumbers
				' In the profile layout, the channel's profile ID becomes its list ID.
				dest.Items(MembersItem).Fields("DSDBM_CC_CHANNEL_LIST_ID").ValueLong(i) = src.Items(MembersItem).Fields("DSDBM_CC_CHANNEL_PROFILE_ID").ValueLong(i)
			Next

			For Each networkRecord As Integer In networkModulationTypeField.RecordNumbers
				Dim listId As Integer = networkPointerField.ValueLong(networkRecord)

				' Each trunking profile yields one list, whose ID is the profile's network
				' pointer. Channels of non-trunking profiles are dropped.
				If networkModulationTypeField.ValueLong(networkRecord) = dsdbm_network_mod_t.DSDBM_NWMT__TRUNKING Then
					trunkingFound = True

					Dim controlChannelListNewRecord As Integer = .AddRecord
					.Fields("DSDBM_APCO_CONTROL_CHANNEL_LIST_ID").ValueLong(controlChannelListNewRecord) = listId
					dest.Items(NetworkItem).Fields("DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID").ValueLong(networkRecord) = listId
					Dim alphaRecord As Integer = alphaItem.AddRecord()

					alphaItem.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(alphaRecord) = String.Format(TerminalSupportSoftwareResources.Properties.Resources.List_, listId)
					alphaItem.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(alphaRecord) = dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_TRUNKED_CONTROL_CHANNEL_LIST

					' The label pointer is zero-based, so alpha record 3 is stored as 2.
					.Fields("DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER").ValueLong(controlChannelListNewRecord) = alphaRecord - 1
				Else
					dest.Items(MembersItem).EmptyItemByFilterLong("DSDBM_CC_CHANNEL_LIST_ID", listId, True)
				End If
			Next

			' With no trunking profile, one list and one channel are still created, so the result
			' is never empty.
			If Not trunkingFound Then
				.AddRecord()
				dest.Items(MembersItem).AddRecord()
			End If
		End With
	End Sub

#Region "Convert between control channel list and regrouping"

    Private Function CreateControlChannelsForProfile(ByVal src As Iprovider, ByVal dest As Iprovider, ByVal listId As Integer, ByVal profileId As Integer) As Boolean
        Dim srcItem As IdbItem = src.Items(MembersItem)
        Dim destItem As IdbItem = dest.Items(MembersItem)
        For Each record As Integer In srcItem.RecordNumbers
            If srcItem.Fields("DSDBM_CC_CHANNEL_LIST_ID").ValueLong(record) = listId Then
                ' The check runs before AddRecord, so the item is never overfilled. Records added
                ' before a failure remain in dest.
                If destItem.RecordCount = destItem.MaxRecords Then
                    Return False
                End If

                Dim newRecord As Integer = destItem.AddRecord()
                destItem.Fields("DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY").ValueLong(newRecord) = srcItem.Fields("DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY").ValueLong(record)
                destItem.Fields("DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY").ValueLong(newRecord) = srcItem.Fields("DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY").ValueLong(record)
                destItem.Fields("DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE").ValueLong(newRecord) = srcItem.Fields("DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE").ValueLong(record)
                destItem.Fields("DSDBM_APCO_TRUNKED_CC_LABEL_POINTER").ValueLong(newRecord) = srcItem.Fields("DSDBM_APCO_TRUNKED_CC_LABEL_POINTER").ValueLong(record)
                destItem.Fields("DSDBM_CC_CHANNEL_PROFILE_ID").ValueLong(newRecord) = profileId
            End If
        Next
        Return True
    End Function

    Public Overridable Function ConvertControlChannelListsToProfileLists(ByVal src As Iprovider, ByVal dest As Iprovider, ByVal messenger As ITransMessage) As Boolean
        Dim controlChannelListsItem As IdbItem = src.Items(dsdbm_items_main.dsdbm_APCO_CONTROL_CHANNEL_LIST_228)
        Dim controlChannelsItem As IdbItem = dest.Items(dsdbm_items_main.dsdbm_APCO_TRUNKED_CONTROL_CHANNEL_232)
        Dim networkPointerField As IdbField = dest.Items(dsdbm_items_main.dsdbm_TERMINAL_CONFIG_21).Fields("NetworkPointer")
        controlChannelsItem.EmptyItem(True)

        For Each controlChannelListRecord As Integer In controlChannelListsItem.RecordNumbers
            Dim listId As Integer = controlChannelListsItem.Fields("DSDBM_APCO_CONTROL_CHANNEL_LIST_ID").ValueLong(controlChannelListRecord)
            Dim trunkedProfiles As IEnumerable(Of Integer) = GetTrunkedProfilesUsingList(src, listId)

            ' A list shared by several profiles is copied once per profile. For example, 3
            ' channels used by 2 profiles produce 6 records.
            For Each profileRecord As Integer In trunkedProfiles
                If Not CreateControlChannelsForProfile(src, dest, listId, networkPointerField.ValueLong(profileRecord)) Then
                    messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TooManyControlChannelsForDatabaseVersion, MsgBoxStyle.Exclamation)
                    Return False
                End If
            Next
        Next

        ' Only these destination tiers receive the regroup placeholders.
        If dest.TierName = "TP9000" OrElse dest.TierName = "TM9000" Then
            Dim networkModulationTypeField As IdbField = src.Items(dsdbm_items_main.dsdbm_APCO_NETWORK_200).Fields("DSDBM_NETWORK_MODULATION_TYPE")

            ' Add a trunked channel to the destination for each "regroup" channel in the source
            For Each networkRecord As Integer In networkModulationTypeField.RecordNumbers
                ' Adds one placeholder member record for each non-trunking profile, carrying that
                ' profile's pointer.
                If networkModulationTypeField.ValueLong(networkRecord) <> dsdbm_network_mod_t.DSDBM_NWMT__TRUNKING Then
                    Dim memberRecord As Integer = dest.Items(MembersItem).AddRecord()
                    dest.Items(MembersItem).Fields("DSDBM_CC_CHANNEL_PROFILE_ID").ValueLong(memberRecord) = networkPointerField.ValueLong(networkRecord)
                End If
            Next
        End If

        Return True
    End Function

#End Region

End Class

''' <summary>
''' Holds one profile's values, which are fixed at construction and exposed read-only.
''' </summary>
Public Class DynamicRegroupProfileData

    Private _recordNumber As Integer
    Private _systemId As Integer
    Private _wacn As Integer
    Private _regroupEnabled As Boolean
    Private _channelRecord As Integer

	Public Sub New(ByVal recordNumber As Integer, ByVal systemId As Integer, ByVal wacn As Integer, ByVal regroupEnabled As Boolean, ByVal channelRecord As Integer)
        _recordNumber = recordNumber
        _systemId = systemId
        _wacn = wacn
        _regroupEnabled = regroupEnabled
        _channelRecord = channelRecord
    End Sub

    Public ReadOnly Property RecordNumber As Integer
        Get
            Return _recordNumber
        End Get
    End Property

    Public ReadOnly Property SystemId As Integer
        Get
            Return _systemId
        End Get
    End Property

    Public ReadOnly Property Wacn As Integer
        Get
            Return _wacn
        End Get
    End Property

    Public ReadOnly Property RegroupEnabled As Boolean
        Get
            Return _regroupEnabled
        End Get
    End Property

    Public ReadOnly Property ChannelRecord As Integer
        Get
            Return _channelRecord
        End Get
    End Property

End Class
