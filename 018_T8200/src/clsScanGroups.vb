Option Strict Off
Option Explicit On

Imports ComVectorLib1
Imports T8200.modTierSupport
Imports XpaCore
Imports Types
Imports XpaCore.CommonTier
Imports T8200.modComboItems
Imports TerminalSupportSoftwareResources.Properties
Imports DorteTia.VB6Library

''' <summary>
''' Scan groups live in five items. 16 holds the groups of the zone on screen, and 18 the members of
''' the active group. 1016 holds the groups of every zone, and 1018 the members of every group. 1019
''' is the pool of members for the on-screen zone, and UpdateActiveGroupMembers moves the active
''' group's members between it and 18. Group and member links are zero-based record numbers, so
''' reads add 1.
''' </summary>
Public Class clsScanGroups
	Inherits CommonTier.ScanGroups


    ''' <summary>
    ''' Limit on programmable groups per radio. The same value is also charged as the member count
    ''' of each programmable group and sizes the member columns in SetHomeGroups.
    ''' </summary>
    Private Const mclngNumProgGroups = 50

    ''' <summary>
    ''' Sets each group's zone-label reference to the zero-based alpha label record that holds its
    ''' zone's label.
    ''' </summary>
    Public Sub ConstructZoneReferences(ByVal objTier As Types.Itier)
		
		Dim id As String = String.Empty
		Dim lngGrpZoneIdx As Integer
		Dim objZoneId As Types.IdbField
		Dim objZoneLabel As Types.IdbField
		Dim objGrpViewZoneId As Types.IdbField
		Dim objGrpViewZoneLabelRef As Types.IdbField
		Dim lngZoneIdx As Integer
		Dim lngGrpZoneLblRef As Integer
		Dim objLabelIndex As Types.IdbField
		Dim lngLabelIndex As Integer
		Dim blnFound As Boolean
		
		With objTier.CurrentProvider
			
			' Get zone fields
			With .Items.Item(1119).Fields
				objZoneId = .Item("ZoneID")
                objZoneLabel = .Item("ZoneLabel")
			End With
			
			' Get group zone fields
			With .Items.Item(16).Fields
				objGrpViewZoneId = .Item("ZoneID")
                objGrpViewZoneLabelRef = .Item("DSDBM_GROUP_ZONE_LABEL_REF")
			End With
			
			' Get the group alpha labels
            objLabelIndex = .Items.Item(73).Fields.Item("DSDBM_ALPHA_LABEL_LABEL")
			
			' Finds relation between zone and group and add zone label ref to group label
			lngZoneIdx = 1
			blnFound = True
            For lngGrpZoneIdx = 1 To .Items.Item(16).RecordCount
                ' Get the zone id of the current record
                lngGrpZoneLblRef = objGrpViewZoneId.ValueLong(lngGrpZoneIdx)

                ' Find the zone that contains the current zone id
                lngZoneIdx = 1
                While objZoneId.ValueLong(lngZoneIdx) <> lngGrpZoneLblRef ' When zone id match found, then end loop
                    blnFound = True
                    lngZoneIdx += 1
                    If lngZoneIdx > objZoneId.RecordCount Then
                        ' A group whose zone id isn't found ends the loop over all groups, so
                        ' later groups keep their old reference.
                        Exit For ' None found, exit for
                    End If
                End While

                ' Get the label for the zone record found
                If blnFound Then
                    ' Get the zone lable value from the matched zone record
                    lngLabelIndex = 2
                    ' The label search starts at record 2, because record 1 of the label table is
                    ' empty.
                    id = objZoneLabel.ValueString(lngZoneIdx)
                    ' We have the zone label index of the zone.
                    ' Get the record number by comparing the label with the data in label table
                    While StrComp(id, objLabelIndex.ValueString(lngLabelIndex)) <> 0
                        lngLabelIndex += 1
                        If lngLabelIndex > objLabelIndex.RecordCount Then
                            ' A label that isn't found also ends the loop over all groups.
                            Exit For
                        End If
                    End While
                End If
                ' Add the alpha index to the group record index (-1 because record #1 in the label table is empty)
                If lngLabelIndex > 0 Then objGrpViewZoneLabelRef.ValueLong(lngGrpZoneIdx) = lngLabelIndex - 1
            Next
		End With
		
	End Sub
	
	''' <summary>
	''' Copies the stored group number of record lngRecordNr into the derived UI field;
	''' SetGroupNumber does the reverse.
	''' </summary>
	Public Sub GetGroupNumber(ByVal objTier As Types.Itier, ByVal strDerivedFieldID As String, ByVal lngRecordNr As Integer)
		
        With objTier.CurrentProvider
            .Field(strDerivedFieldID).ValueLong(lngRecordNr) = .Field("16.DSDBM_GROUP_GROUP_NUMBER").ValueLong(lngRecordNr)
		End With
		
	End Sub
	
	Public Sub SetGroupNumber(ByVal objTier As Types.Itier, ByVal strDerivedFieldID As String, ByVal lngRecordNr As Integer)

        With objTier.CurrentProvider
            .Field("16.DSDBM_GROUP_GROUP_NUMBER").ValueLong(lngRecordNr) = .Field(strDerivedFieldID).ValueLong(lngRecordNr)
		End With
		
	End Sub
	
	
	''' <summary>
	''' Turns the channel number typed into objField into a CIB record index in the matching field.
	''' Non-numeric text counts as 0, and a channel not found in the zone is stored as 0.
	''' </summary>
	Friend Sub SetChannelIndex(ByRef objTier As Types.Itier, ByRef Provider As Types.Iprovider, ByVal objField As Types.IdbField, ByVal RecordNr As Integer)

        Dim lngFieldValue As Integer
		Dim lngChannelIndex As Integer
		Dim lngZoneId As Integer
		Dim vntFieldValue As Object
		Dim objGroups As Types.IdbField
		Dim lngGroupRecordNr As Integer
		
		vntFieldValue = Nothing
		With objField
			Select Case .VectorType
				Case VType.VTLong
                    lngFieldValue = .ValueLong(RecordNr)
				Case VType.VTString
					vntFieldValue = .ValueString(RecordNr)
					If IsNumeric(vntFieldValue) Then
						lngFieldValue = CInt(vntFieldValue)
					Else
						lngFieldValue = 0
					End If
			End Select
		End With

		Select Case objField.FieldName
			Case "Priority1ChannelUI"
                lngZoneId = Provider.Items.Item(16).Fields.Item("ZoneID").ValueLong(RecordNr)

                With Provider.Items.Item(16).Fields
                    lngZoneId = .Item("ZoneID").ValueLong(RecordNr)
                    objGroups = .Item("Priority1Channel") ' Field to populate
                End With
			Case "Priority2ChannelUI"
                With Provider.Items.Item(16).Fields
                    lngZoneId = .Item("ZoneID").ValueLong(RecordNr)
                    objGroups = .Item("Priority2Channel")  ' Field to populate
                End With
			Case "ScanPresetTxChannelUI"
                With Provider.Items.Item(16).Fields
                    lngZoneId = .Item("ZoneID").ValueLong(RecordNr)
                    objGroups = .Item("ScanPresetTxChannel") ' Field to populate
                End With
			Case "DSDBM_GROUP_CHANNEL_NR"
                With Provider.Items.Item(18).Fields
                    ' get the group member record
                    lngGroupRecordNr = .Item("GroupRecordNumber").ValueLong(RecordNr)
                    ' get the group record field
                    objGroups = .Item("GroupChannelRecordNum")
                End With
                ' Get the zone id  from the scan group record
                lngZoneId = Provider.Items.Item(16).Fields.Item("ZoneID").ValueLong(lngGroupRecordNr + 1)
			Case "DSDBM_53_CHANNEL_NUMBER"
                With Provider.Items.Item(53).Fields
                    lngZoneId = .Item("DSDBM_53_ZONE_ID").ValueLong(RecordNr)
                    objGroups = .Item("ChannelRecordNr") ' Field to populate
                End With
				' Get the channel number form UI field
                With objField
                    Select Case .VectorType
                        Case VType.VTLong
                            lngFieldValue = .ValueLong(RecordNr)
                        Case VType.VTString
                            vntFieldValue = .ValueString(RecordNr)
                            If IsNumeric(vntFieldValue) Then
                                lngFieldValue = CInt(vntFieldValue)
                            Else
                                lngFieldValue = 0
                            End If
                    End Select

                End With
			Case Else
				' An unknown field leaves objGroups Nothing, so nothing is written below.
				MsgBox6("field " & objField.FieldName & " not found during Scan Group mapping", MsgBoxStyle.OkOnly, Nothing)
		End Select
		
        lngChannelIndex = gobjLocalTier.CibTable.FindCibRec(objTier, lngZoneId, lngFieldValue, 0)
		
		If lngChannelIndex = -1 Then
			lngChannelIndex = 0
		End If
		
		' Set the field only if it was found
		If Not (objGroups Is Nothing) Then
			objGroups.ValueLong(RecordNr) = lngChannelIndex
		End If
	End Sub
	
	
	''' <summary>
	''' Reverse of SetChannelIndex: reads the stored index and shows its CIB channel number in the
	''' derived field.
	''' </summary>
	Friend Sub GetChannelIndex(ByRef Provider As Types.Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)

        Dim lngChannelId As Integer
		Dim lngFieldValue As Integer
		Dim rsCibrecord As Integer
		Dim lngCibBlockRec As Integer
		
		Select Case DerivedFieldID
			Case "16.Priority1ChannelUI" ' Get CIB index for User Interface of Priority1 Chan
                lngChannelId = Provider.Field("16.Priority1Channel").ValueLong(RecordNr)
			Case "16.Priority2ChannelUI" ' Get CIB index for User Interface of Priority2 Chan
                lngChannelId = Provider.Field("16.Priority2Channel").ValueLong(RecordNr)
			Case "16.ScanPresetTxChannelUI" ' Get CIB index for User Interface of Scan Preset Tx Chan
                lngChannelId = Provider.Field("16.ScanPresetTxChannel").ValueLong(RecordNr)
			Case "18.DSDBM_GROUP_CHANNEL_NR" 'Convert CIBRecNr to DSDBM_CHANNEL_CHANNEL_NUMBER, field ScanGroupChannelNr, record ChannelNr
                lngChannelId = Provider.Field("18.GroupChannelRecordNum").ValueLong(RecordNr)
			Case "53.DSDBM_53_CHANNEL_NUMBER"
                lngChannelId = Provider.Field("53.ChannelRecordNr").ValueLong(RecordNr)
			Case Else
				MsgBox6("field " & DerivedFieldID & " not found during Scan Group mapping", MsgBoxStyle.OkOnly, Nothing)
				Exit Sub
		End Select
		
        ' An index outside item 7's records (every zone's channels) falls back to 0.
        If lngChannelId < 0 Or lngChannelId > Provider.Items.Item(7).RecordCount - 1 Then
			lngChannelId = 0
		End If
        ' The index is stored zero-based, so +1 gives the item 7 record.
        rsCibrecord = Provider.Items.Item(7).Fields.Item("CibChannelId").ValueLong(lngChannelId + 1)
        lngFieldValue = Provider.Items.Item(7).Fields.Item("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(lngChannelId + 1)

		With Provider.Field(DerivedFieldID)
			Select Case .VectorType
				Case VType.VTLong
                    .ValueLong(RecordNr) = lngFieldValue
                Case VType.VTString
                    .ValueString(RecordNr) = lngFieldValue
            End Select
		End With

		Select Case DerivedFieldID
            Case "53.DSDBM_53_CHANNEL_NUMBER"
                lngCibBlockRec = Provider.Items.Item(7).Fields.Item("CibChannelBlockRec").ValueLong(lngChannelId + 1)
                ' A block record of 0 leaves the zone id unchanged.
                If lngCibBlockRec <> 0 Then
                    Provider.Field("DSDBM_53_ZONE_ID").ValueLong(RecordNr) = lngCibBlockRec
                End If
                Provider.Field("EmChannel").ValueLong(RecordNr) = rsCibrecord
			Case "18.DSDBM_GROUP_CHANNEL_NR"
                Provider.Field("18.GroupChannelUI").ValueLong(RecordNr) = rsCibrecord
		End Select
		
	End Sub
	
	''' <summary>
	''' Copies the id to GroupIdentity and sets GroupAlias. Group type 0 with display indicator 0,
	''' or type 1 with vote 0, takes the first combo entry. Otherwise the id is written as two
	''' digits, so 7 gives "07".
	''' </summary>
	Public Sub SetGroupID(ByRef Provider As Types.Iprovider, ByRef objField As Types.IdbField, ByRef RecordNr As Integer)

        Dim lngGroupId As Integer
        Dim strGroupAlias As String = String.Empty
        Dim strList As String = String.Empty
        Dim lngScanType As Integer

        lngGroupId = objField.ValueLong(RecordNr)
        With Provider.Items.Item(16).Fields
            .Item("GroupIdentity").ValueLong(RecordNr) = lngGroupId

            lngScanType = .Item("GroupType").ValueLong(RecordNr)
            If lngScanType = 0 And .Item("ScanGroupDisplayIndicator").ValueLong(RecordNr) = 0 Then

                strList = Provider.GetComboItemsStringByUIID("ScanGroupDisplayIndicator_t9k")
                ' The combo list must contain "|". With none, InStr gives 0 and Left gets a length
                ' of -1, which throws.
                strGroupAlias = Left(strList, InStr(1, strList, "|", CompareMethod.Binary) - 1)
                strGroupAlias = Replace(strGroupAlias, Chr(34), "") 'Chr(34) = "

            ElseIf lngScanType = 1 And .Item("GroupVote").ValueLong(RecordNr) = 0 Then

                strList = Provider.GetComboItemsStringByUIID("GroupVote")
                strGroupAlias = Left(strList, InStr(1, strList, "|", CompareMethod.Binary) - 1)
                strGroupAlias = Replace(strGroupAlias, Chr(34), "") 'Chr(34) = "

            Else

                strGroupAlias = lngGroupId.ToString("00") 'In-zone scan group limited to 2 digit

            End If

            .Item("GroupAlias").ValueString(RecordNr) = strGroupAlias

        End With

		
	End Sub
	
	Public Sub GetGroupID(ByRef Provider As Types.Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)
		
        With Provider
            .Field(DerivedFieldID).ValueLong(RecordNr) = .Field("16.GroupIdentity").ValueLong(RecordNr)
            ' A display indicator of 0, or a default transmit channel of 2, forces the indicator
            ' to 1.
            If .Field("16.ScanDefaultTxChannel").ValueLong(RecordNr) = 2 Or .Field("16.ScanGroupDisplayIndicator").ValueLong(RecordNr) = 0 Then
                .Field("16.ScanGroupDisplayIndicator").ValueLong(RecordNr) = 1
            End If
        End With
		
	End Sub
	
	''' <summary>
	''' PostReadProcessing calls this. It moves every group to 1016 and every member to 1018 in list
	''' order. It then shows zone id 1 in 16, that zone's members in 1019 and the first group's
	''' members in 18. With no groups it empties 18 and returns, leaving 1016, 1018 and 1019 empty.
	''' </summary>
	Public Sub GenerateFilteredScanGroups(ByRef objTier As Types.Itier)
		' This function will map the Virtual Database tables to the general and Group members
        Dim lngZoneNr As Integer = 1
		Dim objProvider As Types.Iprovider
		Dim objGroups As Types.IdbField
		Dim objMembers As Types.IdbField
		Dim objMemberGroupRec As Types.IdbField
        Dim objZoneItem As Types.IdbItem
		Dim objGrpScanLabel As Types.IdbItem
		Dim objGrpScanMembers As Types.IdbItem
		Dim objZoneMembers As Types.IdbItem
		Dim objVirtualMembers As Types.IdbItem
		Dim lngGroupTracker() As Integer
		Dim counter As Integer
		Dim lngVirtualGroupTracker As Integer
		Dim lngMinGroupVal As Integer
		Dim blnGroupActive() As Integer
		Dim lngActiveIndex() As Integer

		
		objProvider = objTier.CurrentProvider
		
		With objProvider
			objGrpScanLabel = .Items.Item(16)
			objGrpScanMembers = .Items.Item(18)
            objZoneItem = .Items.Item(1016)
			objVirtualMembers = .Items.Item(1018)
			objZoneMembers = .Items.Item(1019)
			objZoneItem.EmptyItem(True)
			objVirtualMembers.EmptyItem(True)
			objZoneMembers.EmptyItem(True)
			.Field("CurrentScanGroup").ValueLong(1) = 1
            objGroups = objGrpScanLabel.Fields.Item("GroupIDTracker")
            objMembers = objGrpScanMembers.Fields.Item("GroupIDTracker")
            objMemberGroupRec = objGrpScanMembers.Fields.Item("GroupRecordNumber")
		End With
		'Make sure there is some data to filter
		If objGrpScanLabel.RecordCount = 0 Then
            objGrpScanMembers.EmptyItem(True)
            Exit Sub
        End If

        ReDim lngGroupTracker(objGrpScanLabel.RecordCount - 1)
		With objGroups
            ' Trackers below the field's minimum are raised to it, both in the record and in the
            ' copy.
            lngMinGroupVal = CInt(.Min)
			For counter = 1 To .RecordCount
                lngVirtualGroupTracker = .ValueLong(counter)
                If lngVirtualGroupTracker < lngMinGroupVal Then
					.ValueLong(counter) = lngMinGroupVal
                    lngVirtualGroupTracker = lngMinGroupVal
                End If
                ' lngGroupTracker is indexed by zero-based group record, like the members'
                ' GroupRecordNumber.
                lngGroupTracker(counter - 1) = lngVirtualGroupTracker
            Next
		End With
		
		'---------------------------------------------------------------------------
		' Copy all zones to the group zone for manipulation
		'---------------------------------------------------------------------------
		objGrpScanLabel.CopyToItem(objZoneItem)
		
		'---------------------------------------------------------------------------
		' Copy the group and group member rec in conventional list order to new vitual groups
		'---------------------------------------------------------------------------
		With objMembers
			For counter = 1 To .RecordCount
                ' Each member takes its group's tracker, so members can later be matched by
                ' tracker instead of record number.
                .ValueLong(counter) = lngGroupTracker(objMemberGroupRec.ValueLong(counter) + 1 - 1)
            Next
		End With
		
		' Must run before 16 and 18 are emptied, because it follows the links stored in them.
		CopyToListOrder(objGrpScanLabel, objGrpScanMembers, objVirtualMembers)

        '-------------------------------------------------------------------------
        'Empty the group item and group member item to remove orginal data from the provider
        '---------------------------------------------------------------------------

        objGrpScanLabel.EmptyItem(True)
		objGrpScanMembers.EmptyItem(True)
		
		'---------------------------------------------------------------------------
		' We are now ready to filter on the current zone
		'---------------------------------------------------------------------------

        objZoneItem.CopyToItemByFilterLong(objGrpScanLabel, "ZoneID", lngZoneNr)
		
		'---------------------------------------------------------------------------
		' Get an array of the current zone's scan group records
		'---------------------------------------------------------------------------
		Dim lngZoneGroups() As Integer
        ' Holds each group's zone id by zero-based group record, read from 1016, which still has
        ' all groups.
        With objZoneItem.Fields("ZoneID")
            ReDim lngZoneGroups(.RecordCount - 1)
            For counter = 1 To .RecordCount
                lngZoneGroups(counter - 1) = .ValueLong(counter)
			Next
		End With
		
		'---------------------------------------------------------------------------
		' Find the members in the filtered zone and
		' put data in blnGroupActive for all records in objVirtualMembers
		'---------------------------------------------------------------------------
        Dim lngCurrentActiveIndex As Integer
        ReDim blnGroupActive(objVirtualMembers.RecordCount - 1)
		lngCurrentActiveIndex = -1
		
        'Find number of active group members

        For counter = 1 To objVirtualMembers.RecordCount
            ' GroupRecordNumber is zero-based, so it indexes lngZoneGroups directly.
            If lngZoneGroups(objVirtualMembers.Fields("GroupRecordNumber").ValueLong(counter) + 1 - 1) = lngZoneNr Then
                blnGroupActive(counter - 1) = 1
                lngCurrentActiveIndex = lngCurrentActiveIndex + 1
            Else
                blnGroupActive(counter - 1) = 0
            End If
        Next

        ' lngCurrentActiveIndex ends as count - 1, so the ReDim gives one slot per member in the
        ' zone. The slots hold one-based records of 1018.
        If lngCurrentActiveIndex > -1 Then
            ReDim lngActiveIndex(lngCurrentActiveIndex)
            lngCurrentActiveIndex = 0
            For counter = 0 To UBound6(blnGroupActive, 1)
                If blnGroupActive(counter) = 1 Then
                    lngActiveIndex(lngCurrentActiveIndex) = counter + 1
                    lngCurrentActiveIndex = lngCurrentActiveIndex + 1
                End If
            Next
            objVirtualMembers.CopyRecordsToItem(objZoneMembers, lngActiveIndex)
        End If

        If objZoneMembers.RecordCount <> 0 Then
            ' After the filter above, record 1 of 16 is the zone's first group, so its members
            ' become the active ones.
            objZoneMembers.CopyToItemByFilterLong(objGrpScanMembers, "GroupIDTracker", objGroups.ValueLong(1))
        End If
    End Sub
	
	''' <summary>
	''' Shows the zone at record lngNewZone of item 1119, which is a record number, not a zone id.
	''' With saveCurrent, the current zone is written back first and the first group is made active
	''' through UpdateActiveGroupMembers. Always returns True.
	''' </summary>
	Public Function UpdateFilteredGroups(ByRef objTier As Types.Itier, ByVal lngNewZone As Integer, ByVal saveCurrent As Boolean) As Boolean
        If saveCurrent Then
            SetGroupsFormVal(objTier, True)
        End If

        Dim blnOldUpdateUI As Boolean
        Dim objProvider As Types.Iprovider
        Dim objGrpScanLabel As Types.IdbItem
		Dim objGrpScanMembers As Types.IdbItem
		Dim objVirtualLabel As Types.IdbItem
		Dim objVirtualMembers As Types.IdbItem
		Dim lngCurrentZoneID As Integer
		Dim lngCurrentGroupTracker As Integer
        Dim objZoneItem As Types.IdbItem
        Dim counter As Integer
		
        '----------------------------------------------------------------------
        ' Get source and target variables
        '----------------------------------------------------------------------
		objProvider = objTier.CurrentProvider
		With objProvider
            lngCurrentZoneID = .Items.Item(1119).Fields.Item("ZoneID").ValueLong(lngNewZone)
			objGrpScanLabel = .Items.Item(16)
			objGrpScanMembers = .Items.Item(18)
            objZoneItem = .Items.Item(1016)
            objVirtualLabel = .Items.Item(1018)
			objVirtualMembers = .Items.Item(1019)
			lngCurrentGroupTracker = .Field("CurrentScanGroup").ValueLong(1)

            blnOldUpdateUI = .UpdateUIOnFieldChange
            ' Field-change UI updates stay off while the items are rebuilt. The Finally restores
            ' the caller's setting even if a step throws.
            .UpdateUIOnFieldChange = False
		End With

        Try

            '---------------------------------------------------------------------
            ' Empty the target tables
            '--------------------------------------------------------------------
            objGrpScanLabel.EmptyItem(True)
            objGrpScanMembers.EmptyItem(True)
            objVirtualMembers.EmptyItem(True)
			
			'-----------------------------------------------------------------------
			'Filter the zones by the new zone id, then copy to the label
			'-------------------------------------------------------------------------

            objZoneItem.CopyToItemByFilterLong(objGrpScanLabel, "ZoneID", lngCurrentZoneID)
			
			'----------------------------------------------------------------------------------
			' Add the records in the members table that have the zone reference
			'----------------------------------------------------------------------------------
            For counter = 1 To objGrpScanLabel.RecordCount
                ' Builds 1019 from 1018 one group at a time, so members stay grouped by tracker in
                ' group order.
                objVirtualLabel.CopyToItemByFilterLong(objVirtualMembers, "GroupIDTracker", objGrpScanLabel.Fields.Item("GroupIdTracker").ValueLong(counter))
            Next counter
            '-----------------------------------------------------------------------------------
            'Get the default group tracker and copy the first scan group members to the active members
            '-----------------------------------------------------------------------------------

            lngCurrentGroupTracker = 1
            With objVirtualMembers
                If .RecordCount <> 0 Then
                    .CopyToItemByFilterLong(objGrpScanMembers, "GroupIDTracker", objGrpScanLabel.Fields.Item("GroupIDTracker").ValueLong(lngCurrentGroupTracker))
                    If saveCurrent Then
                        Call UpdateActiveGroupMembers(objTier, 1)
                    End If
                End If
            End With

            ' Switched on just for the refresh below; the Finally then restores the saved value.
            objProvider.UpdateUIOnFieldChange = True

            If objGrpScanLabel.RecordCount = 0 Then
                SetScanDefaults(objTier)
            End If

            ' Change the screen
            objTier.Messenger.RefreshGridByUIID("DSDBM_GROUP_GROUP_NUMBER_UI")
            objTier.Messenger.RefreshGridByUIID("DSDBM_GROUP_CHANNEL_NR")

        Finally
            objProvider.UpdateUIOnFieldChange = blnOldUpdateUI
        End Try

        Return True
    End Function
	
    ''' <summary>
    ''' Writes the on-screen zone back into 1016 and 1018. Then it reloads 16 and 18 with all groups
    ''' sorted by zone and group number, renumbers GroupRecordNumber and rebuilds the linked lists.
    ''' Always returns True.
    ''' </summary>
    Public Function SetFilteredGroups(ByRef objTier As Types.Itier) As Boolean

        Dim lngZoneNr As Integer
        Dim lngGroupTracker As Integer
        Dim lngZoneID As Integer
        Dim counter As Integer
        Dim lngStartRec As Integer
        Dim rsOldGroup As Types.IdbItem
        Dim rsNewGroup As Types.IdbItem
        Dim rsOldMember As Types.IdbItem
        Dim rsNewMember As Types.IdbItem
        Dim rsVirtualMember As Types.IdbItem
        Dim objOldGroupTracker As Types.IdbField
        Dim vntGroupTracker(1) As Types.IdbField
        Dim collTracker As Collection
        Dim lngGroupMember As Integer

        ' Get the zone number that we are setting an active group against
        With objTier.CurrentProvider
            lngZoneNr = .Field("CurrentZoneNr").ValueLong(1)
            lngZoneID = .Items.Item(1119).Fields.Item("ZoneID").ValueLong(lngZoneNr)
            lngGroupTracker = .Field("CurrentScanGroup").ValueLong(1)
        End With

        ' 0 means no group was selected, so record 1 is used.
        If lngGroupTracker = 0 Then
            lngGroupTracker = 1 'Tracker starts from 1
        End If

        With objTier.CurrentProvider
            rsNewGroup = .Items.Item(16)
            rsNewMember = .Items.Item(18)
            rsOldGroup = .Items.Item(1016)
            rsOldMember = .Items.Item(1018)
            rsVirtualMember = .Items.Item(1019)

            objOldGroupTracker = rsNewMember.Fields.Item("GroupIDTracker")
            With rsNewGroup
                If .Fields.Exists("DSDBM_PROG_GROUP_ENABLED") Then
                    lngStartRec = 2
                Else
                    lngStartRec = 1
                End If
            End With
        End With

        ' Now empty the records in the old database that are associated with that zone
        For counter = rsOldGroup.RecordCount To 1 Step -1
            If rsOldGroup.Fields.Item("ZoneID").ValueLong(counter) = lngZoneID Then

                rsOldMember.EmptyItemByFilterLong("GroupIDTracker", rsOldGroup.Fields.Item("GroupIDTracker").ValueLong(counter), True)
                ' Delete The Zones group record
                rsOldGroup.DeleteRecord(counter)
            End If
        Next counter


        ' Now copy all the records from the group table matching that zone id to the old zone group table
        If rsNewGroup.RecordCount <> 0 Then
            ' Drops the active group's old copies from 1019 before 18 is copied in, so each of its
            ' members appears once.
            rsVirtualMember.EmptyItemByFilterLong("GroupIDTracker", rsNewGroup.Fields.Item("GroupIDTracker").ValueLong(lngGroupTracker), True)
            rsNewGroup.CopyToItem(rsOldGroup)
            rsNewMember.CopyToItem(rsVirtualMember)
            ' 1019 now holds every member of the zone, including the active group's, and replaces
            ' what was removed from 1018 above.
            rsVirtualMember.CopyToItem(rsOldMember)
            rsNewMember.EmptyItem(True)
            rsNewGroup.EmptyItem(True)

        End If

        ' Sort the groups by zone and group number
        vntGroupTracker(0) = rsOldGroup.Fields("ZoneID")
        vntGroupTracker(1) = rsOldGroup.Fields("DSDBM_GROUP_GROUP_NUMBER_UI")
        Call rsOldGroup.SortValuesByField(vntGroupTracker, -1)

        ' collTracker maps each tracker to its record in the sorted 16, so member
        ' GroupRecordNumber can be rebuilt. A duplicate tracker makes Collection.Add throw, and a
        ' member whose tracker has no group makes Item throw.
        rsOldGroup.CopyToItem(rsNewGroup)
        collTracker = New Collection

        With rsNewGroup.Fields.Item("GroupIdTracker")
            For counter = 1 To .RecordCount
                collTracker.Add(counter, CStr(.ValueLong(counter)))
            Next counter
        End With

        ' Keeps a record 1 in 18 when programmable groups exist, since the loop below and
        ' BuildLinkedLists start at record 2.
        If lngStartRec = 2 Then
            If rsNewMember.RecordCount = 0 Then rsNewMember.AddRecordWithoutDefaults()
        End If
        rsOldMember.CopyToItem(rsNewMember)
        With rsNewMember.Fields.Item("GroupRecordNumber")
            For lngGroupMember = lngStartRec To .RecordCount
                ' Zero-based: a member whose tracker sits in group record 3 gets 2.
                .ValueLong(lngGroupMember) = CInt(collTracker.Item(CStr(objOldGroupTracker.ValueLong(lngGroupMember)))) - 1
            Next
        End With

        ' The padding size for programmable groups comes from item 17.
        BuildLinkedLists(rsNewMember, rsNewGroup, objTier.CurrentProvider.Items.Item(17).Fields.Item("DSDBM_GROUP_MAX_MEMBERS_PER_GROUP").ValueLong(1))

        Return True

    End Function
	
    ''' <summary>
    ''' Swaps the active group. The members in 18 go back into 1019 in place of the old group's
    ''' copies. Then the members of group record lngGroupRecNum move from 1019 into 18 and are
    ''' removed from 1019. lngOldGroupRec -1 takes the old group from the first member in 18. Always
    ''' returns True.
    ''' </summary>
    Public Function UpdateActiveGroupMembers(ByVal objTier As Types.Itier, ByVal lngGroupRecNum As Integer, Optional ByVal lngOldGroupRec As Integer = -1) As Boolean

        Dim lngGroupTracker As Integer
        Dim lngOldGroupTracker As Integer
        Dim lngGroupIdentity As Integer
        Dim rsScangroupActives As Types.IdbItem
        Dim rsScangroupVirtuals As Types.IdbItem
        Dim blnOldUpdateUI As Boolean
		
		' Get new group tracker
		With objTier.CurrentProvider

            blnOldUpdateUI = .UpdateUIOnFieldChange ' Save the UIUpdate value
            Try
                .UpdateUIOnFieldChange = False

                rsScangroupActives = .Items.Item(18)
                rsScangroupVirtuals = .Items.Item(1019)

                lngGroupIdentity = .Field("16.GroupIDTracker").ValueLong(lngGroupRecNum)
                If rsScangroupActives.RecordCount <> 0 Then

                    If lngOldGroupRec = -1 Then
                        lngOldGroupTracker = rsScangroupActives.Fields.Item("GroupIdTracker").ValueLong(1)
                    Else
                        lngOldGroupTracker = .Items.Item(16).Fields.Item("GroupIDTracker").ValueLong(lngOldGroupRec)
                    End If

                    lngGroupTracker = rsScangroupVirtuals.CountMatchesLong("GroupIdTracker", lngOldGroupTracker)

                    ' Removing before copying keeps a single copy of each member in 1019.
                    Call rsScangroupVirtuals.EmptyItemByFilterLong("GroupIdTracker", lngOldGroupTracker, True)
                    'Copy to current from active
                    Call rsScangroupActives.CopyToItem(rsScangroupVirtuals)
                End If
                'Empty the new group
                Call rsScangroupActives.EmptyItem(True)
                Call rsScangroupVirtuals.CopyToItemByFilterLong(rsScangroupActives, "GroupIDTracker", lngGroupIdentity)
                ' A member is held in 18 or in 1019, not both.
                Call rsScangroupVirtuals.EmptyItemByFilterLong("GroupIdTracker", lngGroupIdentity, True)

                .UpdateUIOnFieldChange = True
                Call objTier.Messenger.RefreshGridByUIID("DSDBM_GROUP_CHANNEL_NR")
            Finally
                .UpdateUIOnFieldChange = blnOldUpdateUI
            End Try

        End With
        Return True
    End Function
	
    ''' <summary>
    ''' Removes every group of zone lngZoneId, with its members, from 16, 18, 1019, 1016 and 1018. A
    ''' power-up setting naming a deleted group in 16 is reset to its defaults. Always returns True.
    ''' </summary>
    Public Function DeleteScanGroups(ByRef objTier As Types.Itier, ByRef lngZoneId As Integer) As Boolean


        Dim lngGroupIdTracker As Integer
        Dim lngGroup As Integer
        Dim lngCounter As Integer
        Dim rsScangroups As Types.IdbItem
        Dim rsScangroupmembers As Types.IdbItem
        Dim rsVirtualZone As Types.IdbItem
        Dim rsVirtualMember As Types.IdbItem
        Dim rsVirtualActiveMember As Types.IdbItem
        Dim objStartupType As Types.IdbField
        Dim objStartupGroup As Types.IdbField
        Dim objStartupZoneId As Types.IdbField
        Dim lngCurStartupGroup As Integer
        Dim lngCurStartupZone As Integer
        Dim lngStartupTrackerId As Integer

        With objTier.CurrentProvider
            rsScangroups = .Items.Item(16)
            rsScangroupmembers = .Items.Item(18)
            rsVirtualZone = .Items.Item(1016)
            rsVirtualActiveMember = .Items.Item(1019)
            rsVirtualMember = .Items.Item(1018)
            lngStartupTrackerId = -1

            If .Items.Exists(145) Then
                With .Items.Item(145)
                    objStartupType = .Fields.Item("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP")
                    objStartupGroup = .Fields("DSDBM_STARTUP_GROUP_UI")
                    objStartupZoneId = .Fields("DSDBM_STARTUP_ZONE_ID")
                End With
                If objStartupType.ValueLong(1) = 2 Then
                    lngCurStartupZone = objStartupZoneId.ValueLong(1)
                    ' CInt needs the power-up group text to be numeric when the power-up type is
                    ' 2.
                    lngCurStartupGroup = CInt(objStartupGroup.ValueString(1))
                    lngGroup = rsVirtualZone.FindMatch(New String() {"ZoneId", "DSDBM_GROUP_GROUP_NUMBER_UI"}, New Object() {lngCurStartupZone, lngCurStartupGroup}, 0)
                    If lngGroup > 0 Then
                        lngStartupTrackerId = rsVirtualZone.Fields("GroupIDTracker").ValueLong(lngGroup)
                    End If
                End If
            End If

        End With

        If rsScangroups.RecordCount <> 0 Then

            With rsScangroups

                If .Fields("ZoneID").ValueLong(1) = lngZoneId Then ' No need to check each zone as there is only 1 zone for in zone scan
                    ' Counts down so DeleteRecord doesn't shift records not yet visited.
                    For lngGroup = .RecordCount To 1 Step -1
                        For lngCounter = rsScangroupmembers.RecordCount To 1 Step -1
                            If rsScangroupmembers.Fields("GroupIdTracker").ValueLong(lngCounter) = .Fields("GroupIDTracker").ValueLong(lngGroup) Then
                                rsScangroupmembers.DeleteRecord(lngCounter)
                            End If
                        Next lngCounter
                        lngGroupIdTracker = .Fields("GroupIDTracker").ValueLong(lngGroup)

                        For lngCounter = rsVirtualActiveMember.RecordCount To 1 Step -1
                            If rsVirtualActiveMember.Fields("GroupIdTracker").ValueLong(lngCounter) = lngGroupIdTracker Then
                                Call rsVirtualActiveMember.DeleteRecord(lngCounter)
                            End If
                        Next lngCounter

                        If .Fields("ZoneID").ValueLong(lngGroup) = lngCurStartupZone And .Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngGroup) = _
                            lngCurStartupGroup Then
                            objStartupType.ValueLong(1) = 0
                            objStartupGroup.ValueString(1) = objStartupGroup.DefaultValueString
                            objStartupZoneId.ValueLong(1) = objStartupZoneId.DefaultValueLong
                            lngStartupTrackerId = -1
                        End If

                        .DeleteRecord(lngGroup)

                    Next lngGroup
                End If

            End With
        End If

        If rsVirtualZone.RecordCount <> 0 Then

            With rsVirtualZone
                For lngGroup = .RecordCount To 1 Step -1
                    If .Fields("ZoneID").ValueLong(lngGroup) = lngZoneId Then

                        lngGroupIdTracker = .Fields("GroupIDTracker").ValueLong(lngGroup)
                        For lngCounter = rsVirtualMember.RecordCount To 1 Step -1
                            If rsVirtualMember.Fields("GroupIdTracker").ValueLong(lngCounter) = lngGroupIdTracker Then
                                Call rsVirtualMember.DeleteRecord(lngCounter)
                            End If
                        Next lngCounter
                        If lngStartupTrackerId = lngGroupIdTracker Then
                            objStartupType.ValueLong(1) = 0
                            objStartupGroup.ValueString(1) = objStartupGroup.DefaultValueString
                            objStartupZoneId.ValueLong(1) = objStartupZoneId.DefaultValueLong
                            lngStartupTrackerId = -1
                        End If

                        Call .DeleteRecord(lngGroup)
                    End If
                Next lngGroup
            End With
        End If

        DeleteScanGroups = True

    End Function
	

    ''' <summary>
    ''' Checks in this order: in-zone groups across zones, the last counted group, function keys,
    ''' power-up, then the three-way selector. A power-up setting the user agrees to clear is
    ''' cleared at once, even if the selector check then refuses the delete.
    ''' </summary>
    Public Function CanDeleteGroup(objTier As Types.Itier, lngRecordNr As Integer) As Boolean

        Dim lngZoneId As Integer
        Dim lngGroupNum As Integer
        Dim rsVirtualLabel As Types.IdbItem
        Dim strMsg As String = String.Empty

        CanDeleteGroup = True

        rsVirtualLabel = objTier.CurrentProvider.Items.Item(16)

        If rsVirtualLabel.Fields("Scantype").ValueLong(lngRecordNr) = 2 Then
            If Not CanDeleteInZoneScanGroup(objTier) Then
                Return False
            Else
                strMsg = Resources.InzoneScanGroupsExistAcrossAllZonesDeletingAnInzoneScanGroupWillDeleteAllInzoneScanGroupsFromOtherZo
                If objTier.Messenger.MsgBox(strMsg, vbYesNo + vbInformation + vbDefaultButton2, System.Environment.NewLine) = MsgBoxResult.No Then
                    Return False
                End If
            End If
        End If

        ' Check if the group is the only scan group
        With objTier.CurrentProvider
            ' CountActiveScanGroups leaves out ScanType 1 groups. The last counted group can't be
            ' deleted when item 5 has no channel with HiddenChannel 0.
            If CountActiveScanGroups(.Items.Item(16)) - 1 = 0 Then '- 1  because we want to know if we are deleting the last record.
                If .Items.Item(5).CountMatchesLong("HiddenChannel", 0) = 0 Then
                    strMsg = Resources.YouCannotDeleteThisScanGroupBecauseAllChannelsInTheCurrentZoneAreHiddenAndThereAreNoOtherVisibleScan
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                    Return False
                End If
            End If
        End With

        lngZoneId = rsVirtualLabel.Fields.Item("ZoneID").ValueLong(lngRecordNr)
        lngGroupNum = rsVirtualLabel.Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngRecordNr)

        ' Check if the group is used in a function key
        CanDeleteGroup = Not IsScanGroupUsedInAFunctionKey(objTier, lngZoneId, lngGroupNum, False)

        ' Check if the group is used as a power up group
        If CanDeleteGroup Then CanDeleteGroup = Not IsScanGroupAStartupGroup(objTier, lngZoneId, lngGroupNum)
        With objTier.CurrentProvider
            If .Items.Exists(220) Then
                ' Selector assignment 5 with this zone and group number blocks the delete.
                If (.Items.Item(220).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 5) AndAlso _
            (.Field("DSDBM_3WAY_SCANNING_ZONEID").ValueLong(1) = lngZoneId) AndAlso _
            (.Field("DSDBM_3WAY_SCANNING_GROUP_NUMBER").ValueLong(1) = lngGroupNum) Then

                    objTier.Messenger.MsgBox(Resources.CannotDeleteScanGroupUsedByThreeWaySelector, MsgBoxStyle.Information)
                    Return False
                End If
            End If
        End With


    End Function
	
    ''' <summary>
    ''' Returns True, which blocks the caller, only when the group is the power-up group and the
    ''' user answers No. On Yes it clears the power-up type and group at once and returns False.
    ''' Item 145 must exist.
    ''' </summary>
    Private Function IsScanGroupAStartupGroup(ByRef objTier As Types.Itier, ByRef lngZoneId As Integer, ByRef lngGroupNum As Integer) As Boolean
        Dim rsActiveStartup As Types.IdbItem
        Dim strMessage As String = String.Empty

        rsActiveStartup = objTier.CurrentProvider.Items.Item(145)

        IsScanGroupAStartupGroup = False

        With rsActiveStartup
            ' The power-up group is stored as text, so the number is compared as a string.
            If .Fields.Item("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 2 And _
                  .Fields.Item("DSDBM_STARTUP_ZONE_ID").ValueLong(1) = lngZoneId And _
                  .Fields.Item("DSDBM_STARTUP_GROUP_UI").ValueString(1) = CStr(lngGroupNum) Then

                Dim sGroupLabel As String = gobjLocalTier.ScanGroups.GetScanGroupLabelForMessage(objTier.CurrentProvider, lngZoneId, lngGroupNum)

                If IsApcoProgTier(objTier.CurrentTierInfo.TierName) Then
                    strMessage = Resources.Group_InZone_IsProgrammedToStartOnPowerUpIfYouProceedStartupChannelOrGroupWillBeSetToPreviou
                    IsScanGroupAStartupGroup = (objTier.Messenger.MsgBox(strMessage, vbYesNo + vbInformation, lngGroupNum.ToString(), sGroupLabel, lngZoneId.ToString(), gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngZoneId)) = vbNo)
                Else
                    strMessage = Resources.Group_IsProgrammedToStartOnPowerUpIfYouProceedStartupChannelOrGroupWillBeSetToPreviousDoYouWantT
                    IsScanGroupAStartupGroup = (objTier.Messenger.MsgBox(strMessage, vbYesNo + vbInformation, lngGroupNum.ToString(), sGroupLabel) = vbNo)
                End If

                If Not IsScanGroupAStartupGroup Then
                    ' Reset the startup group
                    .Fields.Item("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 0
                    .Fields.Item("DSDBM_STARTUP_GROUP_UI").ValueString(1) = String.Empty
                End If
            End If
        End With

    End Function
	
    ''' <summary>
    ''' Looks at each function key set to 10 or 30. If a key's first parameter is in-zone, it blocks
    ''' only an in-zone scan group; otherwise it blocks when its zone and group match.
    ''' blnChangingScanType suppresses the message for a matching zone and group but still returns
    ''' True.
    ''' </summary>
    Protected Function IsScanGroupUsedInAFunctionKey(objTier As Types.Itier, lngZoneId As Integer, lngGroupNum As Integer, _
             ByVal blnChangingScanType As Boolean) As Boolean
        Dim lngLoop As Integer
        Dim lngFunctionKeyValue As Integer
        Dim strFunctionUIID As String = String.Empty
        Dim strMessage As String = String.Empty

        With objTier.CurrentProvider.Items.Item(1099)
            For lngLoop = 1 To objTier.CurrentProvider.Items.Item(15).RecordCount
                ' FunctionKeyUiids and the parameter arrays are zero-based and need at least as
                ' many entries as item 15 has records.
                strFunctionUIID = clsKeySettingsBase.FunctionKeyUiids(lngLoop - 1)
                lngFunctionKeyValue = .Fields.Item(strFunctionUIID).ValueLong(1)
                If lngFunctionKeyValue = 10 OrElse lngFunctionKeyValue = 30 Then
                    If gobjLocalTier.KeySettings.IsParameter1InZone(objTier.CurrentProvider, lngLoop) Then
                        If IsGroupInZoneScanning(objTier, 1016, lngZoneId, lngGroupNum) Then
                            strMessage = Resources.YouCannotDeleteOrChangeThisGroupsScanTypeBecauseYouHaveInzoneAssignedToAFunctionKey
                            Call objTier.Messenger.MsgBox(strMessage, vbExclamation)
                            Return True
                        End If
                    ElseIf (Convert.ToInt32(.Fields(clsKeySettingsBase.FunctionParam1Uiids(lngLoop - 1)).ValueString(1)) = lngZoneId) AndAlso
                    (.Fields(clsKeySettingsBase.FunctionParam2Uiids(lngLoop - 1)).ValueLong(1) = lngGroupNum) Then
                        If Not blnChangingScanType Then
                            Dim sLabel As String = gobjLocalTier.ScanGroups.GetScanGroupLabelForMessage(objTier.CurrentProvider, lngZoneId, lngGroupNum)
                            If IsApcoProgTier(objTier.CurrentTierInfo.TierName) Then
                                strMessage = Resources.Group_InZone_IsInUseForScanningOnAFunctionKeyAndCannotBeDeleted
                                objTier.Messenger.MsgBox(strMessage, vbExclamation, lngGroupNum.ToString(), sLabel, lngZoneId.ToString(), gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngZoneId), lngLoop.ToString())
                            Else
                                strMessage = Resources.Group_IsInUseForScanningNuisanceDeleteAndEditOrGroupScanningActivityAssignedToAFunctionKeyAndCan
                                objTier.Messenger.MsgBox(strMessage, vbExclamation, lngGroupNum.ToString(), sLabel, lngLoop.ToString())
                            End If
                        End If

                        Return True
                    End If
                End If
            Next

        End With
        Return False
    End Function
	
    ''' <summary>
    ''' True when no in-zone group in any zone is on a function key or set as the power-up group.
    ''' Function keys are checked for all groups first. The power-up prompts follow, and each Yes
    ''' clears that setting before later groups are checked.
    ''' </summary>
    Public Function CanDeleteInZoneScanGroup(ByRef objTier As Types.Itier, Optional ByRef blnChangingScanType As Boolean = False) As Boolean
        Dim alngScanGroupZone() As Integer
        Dim lngLoop As Integer
        Dim rsScangroupsLocal As Types.IdbItem
        Dim lngGroupNum As Integer
        Dim lngZoneId As Integer

        rsScangroupsLocal = objTier.CurrentProvider.Items.Item(1016)

        With rsScangroupsLocal
            If .FindMatchesLong("ScanType", 2, alngScanGroupZone) Then
                ' Check if any in-zone group is used in a function key
                For lngLoop = 0 To UBound6(alngScanGroupZone, 1)

                    lngZoneId = .Fields.Item("ZoneID").ValueLong(alngScanGroupZone(lngLoop))
                    lngGroupNum = .Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(alngScanGroupZone(lngLoop))

                    CanDeleteInZoneScanGroup = Not IsScanGroupUsedInAFunctionKey(objTier, lngZoneId, lngGroupNum, blnChangingScanType)

                    If CanDeleteInZoneScanGroup = False Then Exit Function

                Next

                ' Check if any in-zone group is used as a power up group
                For lngLoop = 0 To UBound6(alngScanGroupZone, 1)

                    lngZoneId = .Fields.Item("ZoneID").ValueLong(alngScanGroupZone(lngLoop))
                    lngGroupNum = .Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(alngScanGroupZone(lngLoop))

                    CanDeleteInZoneScanGroup = Not IsScanGroupAStartupGroup(objTier, lngZoneId, lngGroupNum)

                    If CanDeleteInZoneScanGroup = False Then Exit Function

                Next
            End If
        End With

        CanDeleteInZoneScanGroup = True

    End Function
	

    Public Function ValidateGroupLabel(ByVal tier As Types.Itier, ByVal newLabel As String, ByVal recordNumber As Integer) As Boolean
        Return gobjLocalTier.ZoneChannels.ValidateChannelOrGroupLabel(tier, newLabel)
    End Function
	
    ''' <summary>
    ''' Moves every reference to this group to lngGroupNumber: function keys, the power-up group,
    ''' the three-way selector, presets and conventional channels. The old number is read from the
    ''' record, so call this before the record holds the new one.
    ''' </summary>
    Public Function ChangeGroupNumber(ByRef objTier As Types.Itier, ByVal lngGroupNumber As Integer, ByVal lngRecordNr As Integer) As Boolean

        Dim intCounter As Integer
        Dim lngValue As Integer
        Dim lngZoneId As Integer
        Dim lngGroupNum As Integer
        Dim strFkUiidName As String = String.Empty
        Dim strFKParam1UiidName As String = String.Empty
        Dim strFkParam2UiidName As String = String.Empty

        With objTier.CurrentProvider
            With .Items.Item(16)
                lngGroupNum = .Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngRecordNr)
                lngZoneId = .Fields.Item("ZoneID").ValueLong(lngRecordNr)
            End With

            With .Items.Item(1099)
                For intCounter = 1 To objTier.CurrentProvider.Items.Item(15).RecordCount
                    strFkUiidName = "FunctionKey" & intCounter
                    If .Fields.Exists(strFkUiidName) Then
                        lngValue = .Fields(strFkUiidName).ValueLong(1)
                        If (lngValue = 10 Or lngValue = 30) Then
                            strFKParam1UiidName = "FK" & intCounter & "Parameter1"
                            strFkParam2UiidName = "FK" & intCounter & "Parameter2"
                            ' Keys set to in-zone are skipped before CInt, which would throw on
                            ' that text.
                            If .Fields.Item(strFKParam1UiidName).ValueString(1) = Resources.InZone Then
                                Continue For
                            End If

                            If CInt(.Fields.Item(strFKParam1UiidName).ValueString(1)) = lngZoneId Then
                                If .Fields(strFkParam2UiidName).ValueLong(1) = lngGroupNum Then
                                    .Fields(strFkParam2UiidName).ValueLong(1) = lngGroupNumber
                                End If
                            End If
                        End If
                    End If
                Next intCounter
            End With

            ' Update the startup group
            With .Items.Item(145)
                If .Fields.Item("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 2 AndAlso .Fields.Item("DSDBM_STARTUP_ZONE_ID").ValueLong(1) = lngZoneId AndAlso .Fields.Item("DSDBM_STARTUP_GROUP_UI").ValueString(1) = CStr(lngGroupNum) Then
                    .Fields.Item("DSDBM_STARTUP_GROUP_UI").ValueString(1) = CStr(lngGroupNumber)
                End If
            End With

            If .Items.Exists(220) Then
                If (.Items.Item(220).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 5) AndAlso _
            (.Field("DSDBM_3WAY_SCANNING_ZONEID").ValueLong(1) = lngZoneId) AndAlso _
            (.Field("DSDBM_3WAY_SCANNING_GROUP_NUMBER").ValueLong(1) = lngGroupNum) Then

                    .Field("DSDBM_3WAY_SCANNING_GROUP_NUMBER").ValueLong(1) = lngGroupNumber
                End If
            End If

        End With

        gobjLocalTier.GlobalPresets.ChangeGroupNumber(objTier, lngZoneId, lngGroupNum, lngGroupNumber)
        gobjLocalTier.MPTConventionalChannels.OnChangeGroupNumber(objTier, lngZoneId, lngGroupNum, lngGroupNumber)

        Return True

    End Function
	
    ''' <summary>
    ''' Releases the tracker of group record lngRec in 16 to the unused pool of 1016's tracker
    ''' field.
    ''' </summary>
    Public Sub UpdateMasterScanGroupIdTracker(ByRef objTier As Types.Itier, ByVal lngRec As Integer)

        Dim lngGroupTracker As Integer
        Dim lngIndex As Integer

        With objTier.CurrentProvider
            lngGroupTracker = .Items.Item(16).Fields.Item("GroupIDTracker").ValueLong(lngRec)
            With .Items.Item(1016).Fields.Item("GroupIDTracker")
                lngIndex = .UsedIDs.Find(lngGroupTracker, 0)
                If lngIndex <> -1 Then
                    Call .UsedIDs.Remove(lngIndex)
                End If
                Call .UnusedIDs.Add(lngGroupTracker)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Reads the tracker from group record lngRec, so it must run before that record is deleted.
    ''' </summary>
    Public Sub DeleteScanGroupMembers(ByVal objTier As Types.Itier, ByVal lngRec As Integer)
        'Call this procedure with objTier = the tier that needs the groups to be removed 
        'and lngRec = the record in which the group reside on
        Dim lngGroupTracker As Integer
        With objTier.CurrentProvider
            lngGroupTracker = .Items.Item(16).Fields.Item("GroupIDTracker").ValueLong(lngRec)

            Call .Items.Item(18).EmptyItemByFilterLong("GroupIdTracker", lngGroupTracker, True)
            Call .Items.Item(1018).EmptyItemByFilterLong("GroupIDTracker", lngGroupTracker, True)
            Call .Items.Item(1019).EmptyItemByFilterLong("GroupIDTracker", lngGroupTracker, True)
        End With
    End Sub

    ''' <summary>
    ''' Home signalling is set before the power-up setting is mapped from the UI for writing.
    ''' </summary>
    Public Sub PreWriteProcessing(ByVal tier As Types.Itier)
        SetHomeGroups(tier)
        gobjLocalTier.Startup.MapStartupChannelOrGroupFromUi(tier)
    End Sub

	''' <summary>
	''' Sets each group's home signalling reference when all its members use the same channel
	''' network. Exits early when no home signalling system exists or there are no groups.
	''' </summary>
	Private Sub SetHomeGroups(ByVal tier As Types.Itier)
		
        ' One row per zero-based group record (0 to 299) and one column per member (0 to 49). A
        ' row ends with -1 unless all 50 columns are used.
        Dim arrlngGroupMem(299, mclngNumProgGroups - 1) As Integer

		Dim counter As Integer
		Dim lngNetworkId As Integer
		Dim lngGroupIdx As Integer
		Dim rsSignal As Types.IdbItem
		Dim rsGroupMember As Types.IdbItem
		Dim rsGroups As Types.IdbItem
		Dim objHomeSigSys As Types.IdbField
		Dim aobjNetTrackerField As Types.IdbField
		Dim aobjGpNetworkRecNr As Types.IdbField
		Dim aobjNetPriTypeField As Types.IdbField
		Dim aobjGrpMemberChRecNumField As Types.IdbField
		Dim aobjGrpMemberGrpRecNumField As Types.IdbField
		Dim intCount As Integer
		Dim lngZoneId As Integer
		Dim lngNetworkRecord As Integer
		Dim lngStartItem As Integer
		Dim lngSelNetworkId As Integer
		Dim lngSelNetworkRecNum As Integer

		If Not gobjLocalTier.SelcallUtils.HomeSigSysExists(tier, lngSelNetworkId, lngSelNetworkRecNum) Then
			Exit Sub
		End If
		
		With tier.CurrentProvider
			rsGroups = .Items.Item(16)
			rsSignal = .Items.Item(21)
			rsGroupMember = .Items.Item(18)
		End With

		If rsGroups.RecordCount = 0 Then
			Exit Sub
		End If
		
		'Get the home group
		objHomeSigSys = rsGroups.Fields.Item("DSDBM_GROUP_HOME_SIGNALLING_SYSTEM_REF")
		With rsSignal.Fields
			aobjNetTrackerField = .Item("NetworkIDTracker")
			aobjGpNetworkRecNr = .Item("NetworkSignallingID")
			aobjNetPriTypeField = .Item("SignallingType")
		End With
		'Fill the array so that first non-empty member for a group is always towards the start of the record
		With rsGroupMember.Fields
			aobjGrpMemberChRecNumField = .Item("DSDBM_GROUP_CHANNEL_NR")
			aobjGrpMemberGrpRecNumField = .Item("GroupRecordNumber")
		End With
		
		lngNetworkRecord = -1
		lngGroupIdx = -1
		lngZoneId = -1
		lngStartItem = 1
		' Skips member record 1 when programmable groups exist, matching BuildLinkedLists.
		If (rsGroups.Fields.Exists("DSDBM_PROG_GROUP_ENABLED")) Then
			lngStartItem = 2
		End If
		
		For counter = lngStartItem To aobjGrpMemberChRecNumField.RecordCount
			lngGroupIdx = aobjGrpMemberGrpRecNumField.ValueLong(counter)
			
			' Here lngZoneId holds the previous member's group index. Members must be contiguous
			' per group; a group that shows up again later is written again from column 0.
			If lngZoneId <> lngGroupIdx Then
				' Ends the previous group's row with -1, but only while a column is left. A row
				' with 50 members ends at the array edge instead.
				If ((lngZoneId <> -1) AndAlso (lngNetworkRecord <= 48)) Then
                    arrlngGroupMem(lngZoneId, lngNetworkRecord + 1) = -1
                End If
                lngZoneId = lngGroupIdx
                lngNetworkRecord = -1
            End If
            lngNetworkRecord += 1
            ' A 51st member in one group, or a group index outside 0 to 299, falls outside the
            ' array.
            arrlngGroupMem(lngGroupIdx, lngNetworkRecord) = aobjGrpMemberChRecNumField.ValueLong(counter)
        Next
		' Terminates the last group's row, since the loop never reaches a group change for it.
		If lngGroupIdx <> -1 AndAlso lngNetworkRecord <= 48 Then
            arrlngGroupMem(lngGroupIdx, lngNetworkRecord + 1) = -1
        End If
        'Reduce the number of channel to one by zone
        For counter = 1 To rsGroups.RecordCount
            lngZoneId = rsGroups.Fields.Item("ZoneID").ValueLong(counter)
            ' counter - 1 turns the one-based group record into the zero-based row filled above.
            If AllChannelsUseSameNetwork(tier, counter - 1, lngZoneId, arrlngGroupMem, lngNetworkId) Then
                ' When members use different networks, the group's reference keeps its current
                ' value.
                If lngNetworkId <> -1 Then
                    With rsSignal
                        'Get the group's Nu type
                        For intCount = 1 To .RecordCount
                            ' Only a signalling record for that network with SignallingType 1
                            ' decides the result, and the first one found ends the search.
                            If (aobjNetTrackerField.ValueLong(intCount) = lngNetworkId) AndAlso (aobjNetPriTypeField.ValueLong(intCount) = 1) Then
                                'We have the home group
                                If (aobjGpNetworkRecNr.ValueLong(intCount) = lngSelNetworkId) Then
                                    ' Stored zero-based, hence the -1 on the record number from
                                    ' HomeSigSysExists.
                                    objHomeSigSys.ValueLong(counter) = lngSelNetworkRecNum - 1
                                    Exit For
                                End If
                                ' The network matched, but its signalling system isn't the
                                ' selected home one, so the group gets the default reference.
                                objHomeSigSys.ValueLong(counter) = objHomeSigSys.DefaultValueLong
                                Exit For
                            End If
                        Next
                    End With
                End If
            End If
        Next

    End Sub
	
	
	
    ''' <summary>
    ''' Returns True with the shared network in lngNetId when every member channel in the row has
    ''' the same network id. On the first mismatch it returns False with lngNetId -1. A row that
    ''' starts with -1 returns True with lngNetId -1.
    ''' </summary>
    Private Function AllChannelsUseSameNetwork(ByRef objTier As Types.Itier, ByVal lngGroupIdx As Integer, ByVal lngZone As Integer, ByRef arrlngGroupMem(,) As Integer, ByRef lngNetId As Integer) As Boolean

        Dim fields1(1) As String
        Dim lngNetRecord As Integer
        Dim intCounter As Integer
        Dim lngChannelId As Integer
        Dim rsChannels As Types.IdbItem
        Dim NetIdField As Types.IdbField
		
		fields1(0) = "ZoneID"
		fields1(1) = "DSDBM_CHANNEL_CHANNEL_NUMBER"
		
		lngNetId = -1
		With objTier.CurrentProvider
            rsChannels = .Items.Item(5)
		End With
		NetIdField = rsChannels.Fields.Item("ChannelNetworkIdUI")
		intCounter = 0
        AllChannelsUseSameNetwork = True

        Do While arrlngGroupMem(lngGroupIdx, intCounter) <> -1

            ' Channels are looked up in item 5 by zone and channel number.
            lngNetRecord = rsChannels.FindMatchBinary(fields1, New Object() {lngZone, arrlngGroupMem(lngGroupIdx, intCounter)})
			lngChannelId = NetIdField.ValueLong(lngNetRecord)
			If lngNetId <> -1 Then
				If lngNetId <> lngChannelId Then
					AllChannelsUseSameNetwork = False
					lngNetId = -1
					Exit Do
				End If
			Else
				lngNetId = lngChannelId
			End If
			
			intCounter = intCounter + 1
            ' Stops after 50 entries, because a full row has no -1 terminator.
            If intCounter > 49 Then
                Exit Do
            End If
        Loop

    End Function
	
    ''' <summary>
    ''' Links each group's members into a circular doubly linked list. Each group's member records
    ''' must be contiguous, and every link holds a zero-based record number. Example: one group in
    ''' records 2 to 4 gives FirstGroupMember 1, next links 2, 3, 1 and prev links 3, 1, 2.
    ''' </summary>
    Private Function BuildLinkedLists(ByRef objGroupMembers As Types.IdbItem, ByRef objGroups As Types.IdbItem, ByVal lngMaxMembers As Integer) As Boolean
        Dim blnIsProgGrp As Boolean
        Dim intCount As Integer
        Dim lngGroup As Integer
        Dim intWriteIdx As Integer
        Dim lngLastNonEmptyIdx As Integer
        Dim objFirstMember As Types.IdbField
        Dim objFirstBlkMem As Types.IdbField
        Dim objNextMember As Types.IdbField
        Dim objPrevMember As Types.IdbField
        Dim objMemberGroup As Types.IdbField
        Dim objMemberChanNr As Types.IdbField
        Dim intRecCount As Integer
        Dim intMemberCount As Integer

		lngGroup = -1
		lngLastNonEmptyIdx = -1
		intRecCount = objGroupMembers.RecordCount

        objFirstMember = objGroups.Fields.Item("FirstGroupMember")
        objFirstBlkMem = objGroups.Fields.Item("DSDBM_GROUP_STARTING_MEMBER_BLOCK")

        With objGroupMembers.Fields
            objMemberGroup = .Item("GroupRecordNumber")
            objNextMember = .Item("GroupNextMemberRecordNum")
            objPrevMember = .Item("DSDBM_GROUP_PREV_GROUP_MEMBER_REC")
            objMemberChanNr = .Item("GroupChannelRecordNum")
        End With
        intRecCount = objGroupMembers.RecordCount
        ' Initialize for the programmable group
        intCount = 0
        ' Record 1 of the member item is skipped when programmable groups exist. SetFilteredGroups
        ' and SetHomeGroups skip it the same way.
        If objGroups.Fields.Exists("DSDBM_PROG_GROUP_ENABLED") Then
            intCount = 1
        End If
        intMemberCount = 0
        While intCount < intRecCount
            intCount = intCount + 1
            ' First record of a group's run. The group's first-member and starting-block fields
            ' both point at it.
            If lngGroup = -1 Then
                lngGroup = intCount
                intWriteIdx = objMemberGroup.ValueLong(intCount)
                objFirstMember.ValueLong(intWriteIdx + 1) = lngGroup - 1
                objFirstBlkMem.ValueLong(intWriteIdx + 1) = lngGroup - 1
                blnIsProgGrp = objGroups.Fields.Exists("DSDBM_PROG_GROUP_ENABLED") AndAlso objGroups.Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(intWriteIdx + 1) = 1
            End If
            intMemberCount = intMemberCount + 1
            If intCount < intRecCount Then
                ' The next record belongs to another group, so this is the last member of the run.
                ' Its next link closes back to the first member, and the first member's prev link
                ' points here.
                If intWriteIdx <> objMemberGroup.ValueLong(intCount + 1) Then
                    objNextMember.ValueLong(intCount) = lngGroup - 1
                    objPrevMember.ValueLong(lngGroup) = intCount - 1
                    ' In a one-member group lngLastNonEmptyIdx is still -1, so that member's prev
                    ' link points to itself.
                    If lngLastNonEmptyIdx = -1 Then
                        lngLastNonEmptyIdx = intCount
                    End If
                    objPrevMember.ValueLong(intCount) = lngLastNonEmptyIdx - 1
                    lngGroup = -1
                    lngLastNonEmptyIdx = -1
                    ' Programmable groups are padded up to lngMaxMembers with dummy members of
                    ' channel number 4095. The records are inserted right after the run and
                    ' intCount steps past them, so they get no next or prev links here.
                    If blnIsProgGrp Then
                        'Adding dummy members to the program group
                        While intMemberCount < lngMaxMembers
                            intRecCount = intRecCount + 1
                            intCount = intCount + 1
                            Call objGroupMembers.InsertRecord(intCount)
                            objMemberGroup.ValueLong(intCount) = intWriteIdx
                            objMemberChanNr.ValueLong(intCount) = 4095
                            intMemberCount = intMemberCount + 1
                        End While
                    End If
                    intMemberCount = 0
                Else
                    ' Points to the following record, which is intCount + 1 stored zero-based.
                    objNextMember.ValueLong(intCount) = intCount
                    If lngLastNonEmptyIdx <> -1 Then
                        objPrevMember.ValueLong(intCount) = lngLastNonEmptyIdx - 1
                    End If
                    lngLastNonEmptyIdx = intCount
                End If
            Else
                ' Last record of the item, so the final group is closed here the same way as at a
                ' group change.
                objNextMember.ValueLong(intCount) = lngGroup - 1
                objPrevMember.ValueLong(lngGroup) = intCount - 1
                If lngLastNonEmptyIdx = -1 Then
                    lngLastNonEmptyIdx = intCount
                End If
                objPrevMember.ValueLong(intCount) = lngLastNonEmptyIdx - 1
                'Adding dummy members to the program group
                If blnIsProgGrp Then
                    While intMemberCount < lngMaxMembers
                        intRecCount = intRecCount + 1
                        intCount = intCount + 1
                        Call objGroupMembers.InsertRecord(intCount)
                        objMemberGroup.ValueLong(intCount) = intWriteIdx
                        objMemberChanNr.ValueLong(intCount) = 4095
                        intMemberCount = intMemberCount + 1
                    End While
                End If
            End If
        End While
        Return (True)

    End Function
	
    Friend Function IsChannelGroupMember(ByRef objTier As Types.Itier, ByVal lngChannelId As Integer) As Boolean
		
        IsChannelGroupMember = True

        With objTier.CurrentProvider
            ' Checks only 18 and 1019, the members of the current zone's groups; 1018 is not
            ' searched.
            If .Items.Item(18).CountMatchesLong("GroupChannelUI", lngChannelId) = 0 AndAlso .Items.Item(1019).CountMatchesLong("GroupChannelUI", lngChannelId) = 0 Then
                Return False
            End If
        End With


    End Function
	
    ''' <summary>
    ''' Writes the on-screen zone back. The members in 18 replace their group's copies in 1019, and
    ''' 16 replaces the zone's records in 1016. With blnFormIsClosing, 1019 also replaces the zone's
    ''' members in 1018. Returns False only when no zone id of 1 or more is found.
    ''' </summary>
    Public Function SetGroupsFormVal(ByRef objTier As Types.Itier, ByVal blnFormIsClosing As Boolean) As Boolean

		Dim objProvider As Types.Iprovider
		Dim objGrpMembers As Types.IdbItem
		Dim objGrpLabels As Types.IdbItem
        Dim objActiveGrpItem As Types.IdbItem
		Dim objVirtualGrpItem As Types.IdbItem
		Dim objVirtualMemberItem As Types.IdbItem
		Dim lngCurrentZoneID As Integer
		Dim lngCurrentGroupTracker As Integer

		' Get source and target variables
		objProvider = objTier.CurrentProvider
		With objProvider
			objGrpMembers = .Items.Item(1016)
			objGrpLabels = .Items.Item(16)
			' The zone id comes from the first group shown, or from the current zone number when
			' there are no groups.
			If objGrpLabels.RecordCount <> 0 Then
                lngCurrentZoneID = objGrpLabels.Fields.Item("ZoneId").ValueLong(1)
			Else
                lngCurrentZoneID = .Field("CurrentZoneNr").ValueLong(1)    'Get the current zone
                lngCurrentZoneID = .Items.Item(1119).Fields.Item("ZoneId").ValueLong(lngCurrentZoneID)
			End If
			
            If lngCurrentZoneID < 1 Then Return (False)
		End With
		
        ' Get the ID of the currently selected scan group and set it as the current one
		With objProvider
            lngCurrentGroupTracker = .Field("CurrentScanGroup").ValueLong(1)
            ' CurrentScanGroup is a record number in 16. A value of 0 or past the end falls back
            ' to the first group, and with no groups it becomes -1.
            If objGrpLabels.RecordCount >= lngCurrentGroupTracker And lngCurrentGroupTracker <> 0 Then
                lngCurrentGroupTracker = objGrpLabels.Fields("GroupIdTracker").ValueLong(lngCurrentGroupTracker)
            ElseIf objGrpLabels.RecordCount <> 0 Then
				lngCurrentGroupTracker = objGrpLabels.Fields("GroupIdTracker").ValueLong(1)
			Else
				lngCurrentGroupTracker = -1
			End If
            objActiveGrpItem = .Items.Item(18)
            objVirtualMemberItem = .Items.Item(1018)
            objVirtualGrpItem = .Items.Item(1019)

		End With
		
		If objActiveGrpItem.RecordCount <> 0 Then
            ' The members actually in 18 decide which group's copies are replaced.
            If lngCurrentGroupTracker <> objActiveGrpItem.Fields("GroupIDTracker").ValueLong(1) Then
                lngCurrentGroupTracker = objActiveGrpItem.Fields("GroupIDTracker").ValueLong(1)
			End If
		End If
        Call objVirtualGrpItem.EmptyItemByFilterLong("GroupIDTracker", lngCurrentGroupTracker, True)
        Call objActiveGrpItem.CopyToItem(objVirtualGrpItem)
		
		If blnFormIsClosing Then

            Dim lngLoop As Integer
            For lngLoop = 1 To objGrpLabels.RecordCount
                ' The zone's groups are cleared from 1018 first, so copying 1019 in doesn't
                ' duplicate them.
                objVirtualMemberItem.EmptyItemByFilterLong("GroupIDTracker", objGrpLabels.Fields.Item("GroupIdTracker").ValueLong(lngLoop), True)
            Next lngLoop
            Call objVirtualGrpItem.CopyToItem(objVirtualMemberItem)
			
		End If
		
        Call objGrpMembers.EmptyItemByFilterLong("ZoneID", lngCurrentZoneID, True)
		
		If objGrpLabels.RecordCount <> 0 Then
            Call objGrpLabels.CopyToItem(objGrpMembers)
		End If

        Return True

    End Function
	
	
    ''' <summary>
    ''' Checks every group in 1016 against its members in 1018 and reports only the first group that
    ''' fails. Each group's members must be contiguous; their order only affects how far
    ''' CountGroupMembers has to search, as it wraps round.
    ''' </summary>
    Public Function FinalValidateScanGroupMembers(objTier As Types.Itier) As Boolean
        Dim rsGroups As Types.IdbItem
		Dim rsMembers As Types.IdbItem
		Dim strMsg As String = String.Empty
		Dim lngGroupID As Integer
		Dim lngMemberCount As Integer
		Dim lngScanGroupRec As Integer
		Dim lngStartRec As Integer
		Dim lngZoneId As Integer
		Dim strZoneLabel As String
		Dim strGroupLabel As String
		Dim vntPassData() As String = Nothing
		Dim blnMsg As Boolean

		With objTier.CurrentProvider
			rsGroups = .Items.Item(1016)
			rsMembers = .Items.Item(1018)
		End With

        lngStartRec = 1
        For lngScanGroupRec = 1 To rsGroups.RecordCount
            lngGroupID = rsGroups.Fields.Item("GroupIDTracker").ValueLong(lngScanGroupRec)
            lngMemberCount = CountGroupMembers(rsMembers, lngStartRec, lngGroupID)
            ' Only groups with 0 or 1 members go on to these checks. The vote-group check comes
            ' before the scan type check.
            If lngMemberCount <= 1 Then
                lngZoneId = rsGroups.Fields.Item("ZoneID").ValueLong(lngScanGroupRec)
                strZoneLabel = gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngZoneId)
                strGroupLabel = rsGroups.Fields.Item("GroupLabel").ValueString(lngScanGroupRec)

                'Vote group
                If rsGroups.Fields.Item("GroupType").ValueLong(lngScanGroupRec) = 1 Then
                    strMsg = Resources.ThereMustBeAtLeastTwoChannelsInTheVoteGroupMembersToActivateVotingForVoteGroup_Zone_Yo
                    vntPassData = New String() {lngGroupID.ToString(), strGroupLabel, lngZoneId.ToString(), strZoneLabel}
                    blnMsg = True

                    Exit For
                End If

                ' ScanType 0 needs two members. ScanType 1 passes with one member when
                ' ScanInclCurrentChan is 1 and fails with none. Other scan types pass.
                Select Case rsGroups.Fields.Item("ScanType").ValueLong(lngScanGroupRec)
                    Case 0     'No Scan
                        strMsg = Resources.ThereMustBeAtLeastTwoChannelsInTheScanGroupMembersToActivateScanningForScanGroup_Zone_
                        vntPassData = New String() {lngGroupID.ToString(), strGroupLabel, lngZoneId.ToString(), strZoneLabel}
                        blnMsg = True

                        Exit For

                    Case 1     ' Scan
                        If rsGroups.Fields.Item("ScanInclCurrentChan").ValueLong(lngScanGroupRec) <> 1 Then
                            strMsg = Resources.ThereMustBeAtLeastTwoScanGroupMembersToActivateScanningForScanGroup_Zone_YouMustAddAno
                            vntPassData = New String() {lngGroupID.ToString(), strGroupLabel, lngZoneId.ToString(), strZoneLabel}
                            blnMsg = True

                            Exit For
                        End If
                        If lngMemberCount < 1 Then
                            strMsg = Resources.ThereMustBeAtLeastOneScanGroupMemberToActivateScanningForScanGroup_Zone_YouMustAddACha
                            vntPassData = New String() {lngGroupID.ToString(), strGroupLabel, lngZoneId.ToString(), strZoneLabel}
                            blnMsg = True

                            Exit For
                        End If
                End Select
            End If
        Next lngScanGroupRec

        If blnMsg Then
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, vntPassData)
            Return False
        End If
        Return True

	End Function
	
	''' <summary>
	''' Counts the contiguous run of members whose tracker is lngGroupID. lngStartRec is passed by
	''' reference and left just after the run, so calls made in group order scan forward. If nothing
	''' is found from lngStartRec, a second pass covers record 1 to lngStartRec - 1. Example:
	''' trackers 5, 5, 7, 7, 7 searched from record 1 give 2 for group 5 with lngStartRec 3, then 3
	''' for group 7 with lngStartRec back at 1.
	''' </summary>
	Private Function CountGroupMembers(ByRef objMembers As Types.IdbItem, ByRef lngStartRec As Integer, ByVal lngGroupID As Integer) As Integer


        Dim lngRecInc As Integer
        Dim lngCurrentGroupCount As Integer
        Dim lngLastRecord As Integer

        lngLastRecord = objMembers.RecordCount

        ' Returns 0 when there are no members, leaving lngStartRec unchanged.
        If lngLastRecord = 0 Then Exit Function ' Must have records

        Do While lngCurrentGroupCount = 0

            For lngRecInc = lngStartRec To lngLastRecord
                If lngGroupID = objMembers.Fields.Item("GroupIdTracker").ValueLong(lngRecInc) Then
                    lngCurrentGroupCount = lngCurrentGroupCount + 1
                Else
                    'The record is not for the current group
                    If lngCurrentGroupCount <> 0 Then ' We had the current group, now it is another group - stay here
                        Exit For
                    End If
                End If

            Next lngRecInc

            ' Nothing was found from lngStartRec, so search the records before it. A group with no
            ' members returns 0 after this second pass.
            If lngCurrentGroupCount = 0 Then ' Wrap around the record
                If lngStartRec = 1 Then  ' Already started at record 1 on last search
                    Exit Do
                End If
                lngLastRecord = lngStartRec - 1
                lngStartRec = 1
            End If
        Loop

        lngStartRec = lngRecInc

        If lngStartRec > lngLastRecord Then
            lngStartRec = 1     ' Probably at the end of the records end the wrap around the current group
        End If

        Return lngCurrentGroupCount

    End Function

    ''' <summary>
    ''' xComboItems must hold at least one entry on entry. Entry 0 is set to "0" for the numeric
    ''' sort, and afterwards whatever sorts first is set to empty.
    ''' </summary>
    Public Sub GetAllGroups(ByVal objProvider As Types.Iprovider, ByVal lngRecordNr As Integer, ByVal xComboItems As List(Of String))
        Dim counter As Integer

        With objProvider.Items.Item(1016)
            xComboItems(0) = "0"
            For counter = 1 To .RecordCount
                xComboItems.Add(CStr(.Fields.Item("GroupIDTracker").ValueLong(counter)))
            Next counter
            XpaCore.CommonGlobals.SortStringsAsNumbers(xComboItems)
            xComboItems(0) = String.Empty
        End With
    End Sub

    ''' <summary>
    ''' Fast vote settings apply only to group type 1; any other type resets them.
    ''' </summary>
    Public Sub ValidateVoting(ByVal objTier As Types.Itier, ByVal value As pscvcs_groupType_t, ByVal lngGroupRecordNr As Integer)
        If value <> 1 Then
            objTier.CurrentProvider.Field("16.DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED").ResetToDefault(lngGroupRecordNr)
            objTier.CurrentProvider.Field("16.DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD").ResetToDefault(lngGroupRecordNr)
        End If
    End Sub

    ''' <summary>
    ''' Links the alpha labels of all groups with scan type eScanType into a circular list and
    ''' points the type's global list entry at the first one. Links and the pointer are zero-based
    ''' label records. Example: label refs 4 then 9 give next(4) = 9, next(9) = 4, prev(9) = 4,
    ''' prev(4) = 9 and list pointer 4.
    ''' </summary>
    Public Function UpdateScanList(ByVal objTier As Types.Itier, ByVal eScanType As pscvcs_scanType_t) As Boolean
        Dim lngListIndex As Integer
        Dim lngFirstLabel As Integer = -1
        Dim lngLabelRec As Integer
        Dim lngPrevLabel As Integer = -1
        Dim counter As Integer
        Dim rsLabels As Types.IdbItem
        Dim rsGroups As Types.IdbItem

        With objTier.CurrentProvider
            rsLabels = .Items.Item(73)
            rsGroups = .Items.Item(16)

            ' Get the global list for the scan type
            Select Case eScanType
                Case 1
                    lngListIndex = 17
                Case 2
                    lngListIndex = 43
                Case 3
                    lngListIndex = 46
            End Select

            ' Link the labels of all groups of this scan type
            For counter = 1 To rsGroups.RecordCount
                If rsGroups.Fields.Item("ScanType").ValueLong(counter) = eScanType Then
                    lngLabelRec = rsGroups.Fields.Item("DSDBM_GROUP_LABEL_REF").ValueLong(counter) + 1
                    If lngFirstLabel = -1 Then
                        lngFirstLabel = lngLabelRec
                    Else
                        rsLabels.Fields.Item("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngLabelRec) = lngPrevLabel - 1
                        rsLabels.Fields.Item("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngPrevLabel) = lngLabelRec - 1
                    End If
                    lngPrevLabel = lngLabelRec
                End If
            Next counter

            ' Close the list
            If lngFirstLabel <> -1 Then
                rsLabels.Fields.Item("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngFirstLabel) = lngPrevLabel - 1
                rsLabels.Fields.Item("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngPrevLabel) = lngFirstLabel - 1
            End If

            If lngFirstLabel <> -1 Then
                ' +1 because global list records are one-based.
                .Items.Item(79).Fields.Item("DSDBM_GLOBAL_LIST_POINTER").ValueLong(lngListIndex + 1) = lngFirstLabel - 1
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Returns False when a scanning type is chosen but item 5 has no visible channel. It also
    ''' returns False when background scan (1) is chosen for a group on a function key and another
    ''' key is flexiscan or also uses the group. Leaving in-zone scan (current type 2) resets the
    ''' priority and preset channels to the current zone's lowest channel, whatever the result.
    ''' </summary>
    Public Function ValidateScanType(ByVal tier As Types.Itier, ByVal newScanType As Integer, ByVal recordNumber As Integer) As Boolean
        Dim rsChannels As Types.IdbItem
        Dim rsGroups As Types.IdbItem
        Dim rsZones As Types.IdbItem
        Dim strMsg As String = String.Empty
        Dim blnValid As Boolean = True
        Dim blnKeyFound As Boolean
        Dim lngKeyCount As Integer
        Dim lngKey As Integer
        Dim lngGroupNum As Integer
        Dim lngFirstKey As Integer
        Dim lngZoneId As Integer
        Dim strGroupLabel As String
        Dim lngMinChanNr As Integer
        Dim lngCurrentZoneId As Integer

        rsGroups = tier.CurrentProvider.Items.Item(16)
        rsZones = tier.CurrentProvider.Items.Item(1119)
        rsChannels = tier.CurrentProvider.Items.Item(5)

        If newScanType <> 0 Then
            ' There must be a visible channel to scan
            If rsChannels.FindMatch(New String() {"HiddenChannel"}, New Object() {dsdbm_enable_t.DSDBM_DISABLED}, 1) = 0 Then
                strMsg = Resources.YouCannotSelectBackgroundScanningOrInzoneScanningForThisScanGroupBecauseAllChannelsInTheCurrentZoneA
                tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                Return False
            End If
        End If

        If newScanType = 1 Then
            lngGroupNum = rsGroups.Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(recordNumber)
            lngZoneId = rsGroups.Fields.Item("ZoneID").ValueLong(recordNumber)
            blnKeyFound = False
            lngKeyCount = tier.CurrentProvider.Items.Item(15).RecordCount
            For lngKey = 1 To lngKeyCount
                If KeyUsesGroup(tier, lngKey, lngZoneId, lngGroupNum) Then
                    blnKeyFound = True
                    Exit For
                End If
            Next lngKey

            If Not blnKeyFound Then
                Return blnValid
            End If

            lngFirstKey = lngKey
            For lngKey = 1 To lngKeyCount
                If lngKey <> lngFirstKey Then
                    If gobjLocalTier.KeySettings.KeyIsFlexiscan(tier, lngKey) Then
                        strMsg = Resources.YouCannotSelectBackgroundScanningForThisScanGroupAsABackgroundInZoneTalkgroupScanGroupHasAlreadyBeen
                        tier.Messenger.MsgBox(strMsg, vbExclamation, lngKey.ToString())
                        blnValid = False
                        Exit For
                    End If
                    If KeyUsesGroup(tier, lngKey, lngZoneId, lngGroupNum) Then
                        strMsg = Resources.YouCannotSelectBackgroundScanningForScanGroup_AsFunctionKeys_And_UseThisScanGroupOnlyOne
                        strGroupLabel = rsGroups.Fields.Item("GroupLabel").ValueString(recordNumber)
                        tier.Messenger.MsgBox(strMsg, vbExclamation, lngGroupNum.ToString(), strGroupLabel, lngFirstKey.ToString(), lngKey.ToString())
                        blnValid = False
                        Exit For
                    End If
                End If
            Next lngKey
        End If

        ' Changing from in-zone scan resets the scan channels
        If rsGroups.Fields.Item("ScanType").ValueLong(recordNumber) = 2 Then
            lngCurrentZoneId = tier.CurrentProvider.Field("CurrentZoneNr").ValueLong(1)
            lngCurrentZoneId = rsZones.Fields.Item("ZoneId").ValueLong(lngCurrentZoneId)
            lngMinChanNr = gobjLocalTier.ChannelUtils.GetMinChanNrForZone(tier, lngCurrentZoneId)
            ' Only a change to no scan also resets the transmit channel selection.
            If newScanType = 0 Then
                rsGroups.Fields.Item("ScanTxChannelSelect").ValueLong(recordNumber) = 1
                rsGroups.Fields.Item("ScanDefaultTxChannel").ValueLong(recordNumber) = 0
            End If
            rsGroups.Fields.Item("PriorityScan").ValueLong(recordNumber) = 0
            rsGroups.Fields.Item("DualPriorityScan").ValueLong(recordNumber) = 0
            rsGroups.Fields.Item("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(recordNumber) = lngCurrentZoneId
            rsGroups.Fields.Item("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(recordNumber) = lngCurrentZoneId
            rsGroups.Fields.Item("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(recordNumber) = lngCurrentZoneId
            rsGroups.Fields.Item("Priority1ChannelUI").ValueLong(recordNumber) = lngMinChanNr
            rsGroups.Fields.Item("Priority2ChannelUI").ValueLong(recordNumber) = lngMinChanNr
            rsGroups.Fields.Item("ScanPresetTxChannelUI").ValueLong(recordNumber) = lngMinChanNr
        End If

        Return blnValid
    End Function

    Public Function ValidateVoteGroupDisplayIndicator(ByVal tier As Types.Itier, ByVal value As Integer) As Boolean
        ' Value 4 is rejected for a vote group.
        If value = 4 Then
            Dim strMsg As String = Resources.TheGroupVotingDisplayIndicatorCannotBeSetToSelectedTxCapturedChannel
            tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Private Function KeyUsesGroup(ByRef objTier As Types.Itier, ByVal lngKeyNumber As Integer, ByVal lngZoneId As Integer, ByVal lngGroupNum As Integer) As Boolean
        Dim lngValue As Integer
        Dim strFkUiidName As String = "FunctionKey" & lngKeyNumber
        Dim strFkParam2UiidName As String
        Dim strFkParam1UiidName As String = "FK" & lngKeyNumber & "Parameter1"
        strFkParam2UiidName = "FK" & lngKeyNumber & "Parameter2"
        KeyUsesGroup = False
        Dim strParam1 As String

        With objTier.CurrentProvider.Items.Item(1099)
            If .Fields.Exists(strFkUiidName) Then
                lngValue = .Fields.Item(strFkUiidName).ValueLong(1)
                If lngValue = 10 Or lngValue = 30 Then
                    strParam1 = .Fields.Item(strFkParam1UiidName).ValueString(1)
                    ' AndAlso tests the in-zone text first, so CInt only sees a zone number.
                    If strParam1 <> Resources.InZone AndAlso lngZoneId = CInt(strParam1) AndAlso lngGroupNum = .Fields.Item(strFkParam2UiidName).ValueLong(1) Then
                        KeyUsesGroup = True
                    End If
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' 16 holds the current zone's groups. 1016 records of the current zone are skipped so those
    ''' groups aren't counted twice.
    ''' </summary>
    Public Function GroupCount(ByRef objTier As Types.Itier) As Integer
        Dim lngCount As Integer
        Dim lngZoneId As Integer
        Dim counter As Integer
        Dim rsVirtualGroups As Types.IdbItem

        With objTier.CurrentProvider
            rsVirtualGroups = .Items.Item("1016")
            lngZoneId = .Items.Item(1119).Fields.Item("ZoneID").ValueLong(.Field("1107.CurrentZoneNr").ValueLong(1))
            lngCount = .Items.Item(16).RecordCount
        End With

        ' Add the groups of the other zones
        With rsVirtualGroups
            For counter = 1 To .RecordCount
                If .Fields.Item("ZoneID").ValueLong(counter) <> lngZoneId Then
                    lngCount = lngCount + 1
                End If
            Next counter
        End With

        GroupCount = lngCount
    End Function

    ''' <summary>
    ''' Totals members across all zones: the active group's members in 18, the zone's other groups
    ''' from 1019, and other zones from 1018. Programmable groups are charged mclngNumProgGroups
    ''' members each.
    ''' </summary>
    Friend Function GroupMemberCountAllGroups(ByVal objTier As Types.Itier, Optional ByVal lngGroupID As Integer = -1) As Integer
        Dim alngMembers() As Integer
        Dim alngVirtualMembers() As Integer
        Dim lngTotal As Integer
        Dim lngCurrentGroupId As Integer
        Dim lngZoneId As Integer
        Dim lngRecord As Integer
        Dim counter As Integer
        Dim lngIndex As Integer
        Dim rsVirtualGroups As Types.IdbItem
        Dim rsActiveGroups As Types.IdbItem

        With objTier.CurrentProvider
            rsVirtualGroups = .Items.Item(1016)
            rsActiveGroups = .Items.Item(16)
            With .Items.Item(18)
                lngTotal = .RecordCount
                If lngTotal <> 0 Then
                    lngCurrentGroupId = .Fields.Item("GroupIdTracker").ValueLong(1)
                End If
            End With

            ' When lngGroupID is the active group, it's charged mclngNumProgGroups members instead
            ' of its count in 18.
            If rsVirtualGroups.Fields.Exists("DSDBM_PROG_GROUP_ENABLED") AndAlso lngCurrentGroupId = lngGroupID Then
                lngTotal = mclngNumProgGroups
            End If

            ' Get the zone of the current group
            If lngCurrentGroupId <> 0 Then
                With .Items.Item(16)
                    For counter = 1 To .RecordCount
                        If .Fields.Item("GroupIDTracker").ValueLong(counter) = lngCurrentGroupId Then
                            lngZoneId = .Fields.Item("ZoneID").ValueLong(counter)
                        End If
                    Next counter
                End With
            Else
                lngZoneId = .Items.Item(1119).Fields.Item("ZoneID").ValueLong(.Field("CurrentZoneNr").ValueLong(1))
            End If

            alngMembers = CountMembers(rsActiveGroups, .Items.Item(1019), If(lngGroupID <> -1, lngGroupID, lngCurrentGroupId))
            If lngGroupID <> -1 AndAlso lngGroupID <> lngCurrentGroupId AndAlso rsVirtualGroups.Fields.Exists("DSDBM_PROG_GROUP_ENABLED") Then
                lngRecord = rsActiveGroups.Fields.Item("GroupIDTracker").FindLong(lngGroupID)
                If lngRecord <> -1 Then
                    alngMembers(lngRecord - 1) = mclngNumProgGroups
                End If
            End If
            ' CountMembers returns one slot more than there are groups, hence UBound - 1.
            For lngIndex = 0 To UBound6(alngMembers, 1) - 1
                lngTotal = lngTotal + alngMembers(lngIndex)
            Next lngIndex

            ' Add the members of the groups in the other zones
            If rsVirtualGroups.RecordCount <> 0 Then
                ' alngVirtualMembers is indexed by zero-based 1016 record.
                alngVirtualMembers = CountMembersEachGroup(objTier, lngGroupID)
                For lngRecord = 1 To rsVirtualGroups.RecordCount
                    If rsVirtualGroups.Fields.Item("ZoneId").ValueLong(lngRecord) <> lngZoneId Then
                        lngTotal = lngTotal + alngVirtualMembers(lngRecord - 1)
                    End If
                Next lngRecord
            End If
        End With

        Return lngTotal
    End Function

    ''' <summary>
    ''' Counts members in 1018 for each group record of 1016. Members must be contiguous by tracker,
    ''' and a tracker missing from 1016 makes Collection.Item throw. When a run ends, a programmable
    ''' group, or lngGroupID, gets mclngNumProgGroups in place of its count. Returns Nothing when
    ''' 1016 is empty.
    ''' </summary>
    Private Function CountMembersEachGroup(ByRef objTier As Types.Itier, Optional ByVal lngGroupID As Integer = -1) As Integer()
        Dim collGroups As Collection
        Dim counter As Integer
        Dim lngPrevGroup As Integer
        Dim lngRecordKey As Integer
        Dim alngCounts() As Integer
        Dim rsGroups As Types.IdbItem
        Dim rsMembers As Types.IdbItem
        Dim strGroupKey As String = String.Empty

        With objTier.CurrentProvider
            rsGroups = .Items.Item(1016)
            rsMembers = .Items.Item(1018)
        End With

        If rsGroups.RecordCount <> 0 Then
            ReDim alngCounts(rsGroups.RecordCount - 1)
            collGroups = New Collection
            For counter = 1 To rsGroups.RecordCount
                collGroups.Add(counter, CStr(rsGroups.Fields.Item("GroupIdTracker").ValueLong(counter)))
            Next counter

            lngPrevGroup = -1
            With rsMembers.Fields.Item("GroupIDTracker")
                For counter = 1 To .RecordCount
                    strGroupKey = CStr(.ValueLong(counter))
                    If Convert.ToInt32(strGroupKey) <> lngPrevGroup AndAlso lngPrevGroup <> -1 Then
                        lngRecordKey = CInt(collGroups.Item(CStr(lngPrevGroup)))
                        If rsGroups.Fields.Exists("DSDBM_PROG_GROUP_ENABLED") Then
                            If rsGroups.Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngRecordKey) = 1 Then
                                alngCounts(lngRecordKey - 1) = mclngNumProgGroups
                            End If
                            If lngGroupID = lngPrevGroup Then
                                alngCounts(lngRecordKey - 1) = mclngNumProgGroups
                            End If
                        End If
                    End If
                    lngRecordKey = CInt(collGroups.Item(strGroupKey))
                    alngCounts(lngRecordKey - 1) = alngCounts(lngRecordKey - 1) + 1
                    lngPrevGroup = CInt(strGroupKey)
                Next counter
                If lngPrevGroup <> -1 AndAlso rsGroups.Fields.Exists("DSDBM_PROG_GROUP_ENABLED") Then
                    lngRecordKey = CInt(collGroups.Item(CStr(lngPrevGroup)))
                    If rsGroups.Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngRecordKey) = 1 OrElse lngGroupID = lngPrevGroup Then
                        alngCounts(lngRecordKey - 1) = mclngNumProgGroups
                    End If
                End If
            End With
        End If

        Return alngCounts
    End Function

    ''' <summary>
    ''' The power-up setting is mapped to the UI before the groups are split by zone.
    ''' </summary>
    Public Sub PostReadProcessing(ByVal tier As Types.Itier)
        gobjLocalTier.Startup.MapStartupChannelOrGroupToUi(tier)
        GenerateFilteredScanGroups(tier)
    End Sub

    Public Sub GetStartupChanOrGrpCombo(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal lngRec As Integer, ByVal xComboItems As List(Of String))
        Dim lngZoneId As Integer = objTier.CurrentProvider.Field("DSDBM_STARTUP_ZONE_ID").ValueLong(1)

        With objTier.CurrentProvider
            ' Type 0 gives one empty entry, 1 the channels and 2 the groups of the power-up zone.
            Select Case .Items.Item(145).Fields.Item("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(lngRec)
                Case 0
                    xComboItems.Clear()
                    xComboItems.Add(String.Empty)
                Case 1
                    gobjLocalTier.ChannelUtils.GetChannelsInAZone(objTier, objTier.CurrentProvider, lngZoneId, xComboItems, False)
                Case 2
                    gobjLocalTier.ChannelUtils.GetGroupsInAZone(objTier.CurrentProvider, lngZoneId, xComboItems, False)
            End Select
        End With
    End Sub

    Public Sub GetStartupZones(ByVal objProvider As Types.Iprovider, ByVal xComboItems As List(Of String))
        Dim blnStartupGroup As Boolean = objProvider.Items.Item(145).Fields.Item("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 2
        gobjLocalTier.ZoneUtilities.GetZones(objProvider, xComboItems, blnStartupGroup, False, False, False)
    End Sub

    ''' <summary>
    ''' Power-up on a group (2) is enabled only while 1016 has groups.
    ''' </summary>
    Public Function GetEnabledStartupGroup(ByVal objTier As Types.Itier, ByVal lngRec As Integer) As Boolean
        Select Case objTier.CurrentProvider.Items.Item(145).Fields.Item("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(lngRec)
            Case 0
                Return False
            Case 1
                Return True
            Case 2
                Return objTier.CurrentProvider.Items.Item(1016).RecordCount <> 0
            Case Else
                Return False
        End Select
    End Function

''' <summary>
''' Copies members into objVirtual in list order by following each group's next links from its first
''' member. The walk stops only when a link comes back to the first member, so every chain must be
''' circular, as BuildLinkedLists leaves it.
''' </summary>
Private Sub CopyToListOrder(ByVal objGroups As Types.IdbItem, ByVal objMembers As Types.IdbItem, ByVal objVirtual As Types.IdbItem)
		
        Dim counter As Integer
		Dim lngConIndex As Integer
		Dim lngVirtIndex As Integer
		Dim lngCurMem As Integer
		Dim lngNextMem As Integer
		
		For counter = 1 To objGroups.RecordCount
			
            lngConIndex = objGroups.Fields.Item("FirstGroupMember").ValueLong(counter) + 1
			lngCurMem = lngConIndex
			' Starts at 0 so the loop body runs at least once, even though lngCurMem already
			' equals lngConIndex.
			lngNextMem = 0
            While lngNextMem <> lngConIndex
                lngVirtIndex = objVirtual.AddRecord()
                Call objMembers.CopyRecordToItem(lngCurMem, objVirtual, lngVirtIndex)
                lngNextMem = objMembers.Fields.Item("GroupNextMemberRecordNum").ValueLong(lngCurMem) + 1
                lngCurMem = lngNextMem
            End While

        Next counter
	End Sub
	
    ''' <summary>
    ''' Runs only when 16 is empty.
    ''' </summary>
    Private Sub SetScanDefaults(ByVal objTier As Types.Itier)
        Dim rsscanGroup As Types.IdbItem
        rsscanGroup = objTier.CurrentProvider.Items.Item(16)
        With objTier.Messenger
            If rsscanGroup.RecordCount = 0 Then
                Call .UpdateUIField("PriorityScan_t9k", 1, 0)
            End If
        End With
    End Sub
	
    ''' <summary>
    ''' At most mclngNumProgGroups programmable groups per radio and 3600 members in all. Enabling
    ''' an in-zone group adds the zone count of item 1119 to the tally, charging it once per zone.
    ''' Disabling is refused while priority or dual priority scan is 3.
    ''' </summary>
    Public Function OnChangeGroupUserProgrammable(ByVal objTier As Types.Itier, ByVal Value As dsdbm_enable_t, ByVal lngRec As Integer) As Boolean

        Dim lngGroupIDTracker As Integer
        Dim intMaxMember As Integer
        Dim blnUpdated As Boolean
		Dim lngScanType As Boolean
        Dim strMsg As String = String.Empty
        Dim intInZoneProgCountStart As Integer

        lngScanType = (objTier.CurrentProvider.Items.Item(16).Fields("ScanType").ValueLong(lngRec) = 2)
        If Value = dsdbm_enable_t.DSDBM_ENABLED Then ' Enabled
            lngGroupIDTracker = objTier.CurrentProvider.Items.Item(16).Fields("GroupIDTracker").ValueLong(lngRec)
            intInZoneProgCountStart = CountProgrammableGroups(objTier)
            If lngScanType Then
                intInZoneProgCountStart = intInZoneProgCountStart + objTier.CurrentProvider.Items.Item(1119).RecordCount
            End If
            'Check if this group can be made programmable - only 50 (mclngNumProgGroups) of these per radio.
            If intInZoneProgCountStart < mclngNumProgGroups Then
                If (lngScanType) Then
                    'Change inzone scan programming
                    UpdateInZoneScanParameters(objTier, "DSDBM_PROG_GROUP_ENABLED", Value)
                End If

                'Count current number of group members
                intMaxMember = GroupMemberCountAllGroups(objTier, lngGroupIDTracker)

                If intMaxMember > 3600 Then
                    strMsg = Resources.SettingThisGroupToBeProgrammableWouldMakeItPossibleToAddMoreThanTheTotalNumberOfScanGroupMembersAllo
                    objTier.Messenger.MsgBox(strMsg, vbExclamation, 3600)
                    blnUpdated = False
                Else
                    blnUpdated = True
                End If
            Else
                strMsg = Resources.ATotalOf_Tk0_ProgrammableScanGroupsAreAllowedThisGroupCannotBeMadeAProgrammableGroupAtThisTime
                objTier.Messenger.MsgBox(strMsg, vbExclamation, mclngNumProgGroups)
                blnUpdated = False
            End If
        Else 'Is disabled - then
            If objTier.CurrentProvider.Items.Item(16).Fields("PriorityScan").ValueLong(lngRec) = 3 Or objTier.CurrentProvider.Items.Item(16).Fields("DualPriorityScan").ValueLong(lngRec) = 3 Then
                strMsg = Resources.CannotUncheckIfPriorityScanOptionIsSetToOperatorSelectable
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                Return False
            End If
            If lngScanType Then
                UpdateInZoneScanParameters(objTier, "DSDBM_PROG_GROUP_ENABLED", dsdbm_enable_t.DSDBM_DISABLED)
            End If
            blnUpdated = True
        End If

        ' When the change is refused for an in-zone group, the flag is switched off again on every
        ' in-zone group.
        If blnUpdated = False And lngScanType Then
            UpdateInZoneScanParameters(objTier, "DSDBM_PROG_GROUP_ENABLED", dsdbm_enable_t.DSDBM_DISABLED)
        ElseIf blnUpdated And lngScanType And Value = dsdbm_enable_t.DSDBM_ENABLED Then
            'Changing the scangroup to programmable updates members also
            UpdateInZoneScanMemberParameters(objTier, "DSDBM_GROUP_MEMBER_IS_EDITABLE", dsdbm_enable_t.DSDBM_ENABLED)
        End If

        Return blnUpdated

    End Function

    ''' <summary>
    ''' Counts members per group of objGroups, indexed by zero-based group record, with one spare
    ''' slot at the end. lngCurrGroupId stays 0, and a programmable group is charged
    ''' mclngNumProgGroups. Members must be contiguous by tracker.
    ''' </summary>
    Private Function CountMembers(ByRef objGroups As Types.IdbItem, ByRef objMembers As Types.IdbItem, ByVal lngCurrGroupId As Integer) As Integer()

        Dim alngCounts() As Integer
        Dim CollGroups As Collection = New Collection
        Dim TotalMemComp As Integer
        Dim lngItemKey As Integer
        Dim lngRecordKey As Integer
        Dim lngFirstGroup As Integer
        Dim intCount As Integer
        Dim objGroupIdTracker As Types.IdbField

        objGroupIdTracker = objGroups.Fields.Item("GroupIDTracker")
        ReDim alngCounts(objGroupIdTracker.RecordCount)

        If objGroupIdTracker.RecordCount = 0 Then
            Return alngCounts
        End If

        'Set the key for the collection
        For intCount = 1 To objGroupIdTracker.RecordCount
            CollGroups.Add(intCount, CStr(objGroupIdTracker.ValueLong(intCount)))
        Next intCount

        TotalMemComp = 0
        lngFirstGroup = -1
        With objMembers
            'Loop through the members
            For intCount = 1 To .RecordCount

                lngItemKey = .Fields.Item("GroupIDTracker").ValueLong(intCount)

                If lngFirstGroup <> -1 And lngFirstGroup <> lngItemKey Then

                    lngRecordKey = CInt(CollGroups.Item(CStr(lngFirstGroup)))

                    If (lngFirstGroup <> lngCurrGroupId) Then
                        alngCounts(lngRecordKey - 1) = TotalMemComp
                        If objGroups.Fields.Exists("DSDBM_PROG_GROUP_ENABLED") AndAlso objGroups.Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngRecordKey) = 1 Then
                            alngCounts(lngRecordKey - 1) = mclngNumProgGroups
                        End If
                    End If

                    TotalMemComp = 0

                End If
                'Counting members
                TotalMemComp = TotalMemComp + 1
                lngFirstGroup = lngItemKey
            Next intCount


            If lngFirstGroup <> -1 And lngFirstGroup <> lngCurrGroupId Then ' We have not counted the last group - count it

                lngRecordKey = CInt(CollGroups.Item(CStr(lngFirstGroup)))
                alngCounts(lngRecordKey - 1) = TotalMemComp
                If objGroups.Fields.Exists("DSDBM_PROG_GROUP_ENABLED") AndAlso objGroups.Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngRecordKey) = 1 Then
                    alngCounts(lngRecordKey - 1) = mclngNumProgGroups
                End If

            End If

        End With

        Return alngCounts

    End Function

    ''' <summary>
    ''' 16 is counted for the current zone and 1016 only for other zones, so no group is counted
    ''' twice.
    ''' </summary>
    Private Function CountProgrammableGroups(ByRef objTier As Types.Itier) As Integer
        Dim lngZoneId As Integer
        Dim lngCounter As Integer

        With objTier.CurrentProvider

            lngZoneId = .Items.Item(1119).Fields.Item("ZoneID").ValueLong(.Field("CurrentZoneNr").ValueLong(1))

            CountProgrammableGroups = .Items.Item(16).Fields.Item("DSDBM_PROG_GROUP_ENABLED").CountMatchesLong(1)  'Enabled

            With .Items.Item(1016)
                For lngCounter = 1 To .RecordCount
                    If .Fields.Item("ZoneID").ValueLong(lngCounter) <> lngZoneId Then
                        If .Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngCounter) = 1 Then
                            CountProgrammableGroups = CountProgrammableGroups + 1
                        End If
                    End If
                Next lngCounter
            End With

        End With

    End Function


	
    ''' <summary>
    ''' Keeps the priority and preset channels in step when a member's channel number changes to
    ''' vntValue. CurrentScanGroup is used as the record number in 16. The user is asked before
    ''' linked settings change; refusing leaves them as they are and returns False.
    ''' </summary>
    Friend Function UpdateGroupMemberRefs(ByRef objTier As Types.Itier, ByVal vntValue As Object, ByVal lngRec As Integer) As Boolean
		
        Dim lngChannel As Integer
		Dim blnUpdPri1 As Boolean
		Dim blnUpdPri2 As Boolean
		Dim blnUpdPreset As Boolean
		Dim blnValPriScan As Boolean
		Dim blnValDualPriScan As Boolean
		Dim objChannelRecNr As Types.IdbField
		Dim rsActiveGroup As Types.IdbItem
		Dim lngGroupIdTracker As Integer
		Dim enumMsg As Microsoft.VisualBasic.MsgBoxResult
        Dim lngChannelNum As Integer
        Dim strMsg As String = String.Empty
		
        lngChannel = CInt(vntValue)
		
		With objTier.CurrentProvider
			objChannelRecNr = .Items.Item(18).Fields.Item("DSDBM_GROUP_CHANNEL_NR")
			rsActiveGroup = .Items.Item(16)
			lngGroupIdTracker = .Field("CurrentScanGroup").ValueLong(1)
		End With
		
		With rsActiveGroup
            lngChannelNum = objChannelRecNr.ValueLong(lngRec)
            'just need member of the group with lngValue
            blnUpdPri1 = (.Fields.Item("Priority1ChannelUI").ValueLong(lngGroupIdTracker) = lngChannelNum)
            blnUpdPri2 = (.Fields("Priority2ChannelUI").ValueLong(lngGroupIdTracker) = lngChannelNum)
            blnUpdPreset = (.Fields("ScanPresetTxChannelUI").ValueLong(lngGroupIdTracker) = lngChannelNum)
            blnValPriScan = (.Fields("PriorityScan").ValueLong(lngGroupIdTracker) <> 0)
            blnValDualPriScan = (.Fields("DualPriorityScan").ValueLong(lngGroupIdTracker) <> 0)

            If (((blnUpdPri1 And blnValPriScan) Or (blnUpdPri2 And blnValDualPriScan)) Or blnUpdPreset) Then
                enumMsg = MsgBoxResult.Yes
                If blnUpdPreset Then
                    strMsg = Resources.ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelUpdatingItHereWillAlsoUpdateTheP
                    If gobjLocalTier.GlobalPresets.ValidatePresetChannel(objTier, .Fields.Item("GroupIDTracker").ValueLong(lngGroupIdTracker), strMsg, Nothing, enumMsg) = False Then
                        blnUpdPreset = False
                        blnUpdPri2 = False
                        blnUpdPri1 = False
                    Else
                        UpdateGroupMemberRefs = True
                    End If
                End If
                If ((blnUpdPri1 Or blnUpdPri2 Or blnUpdPreset) And (enumMsg = MsgBoxResult.No Or Not blnUpdPreset)) And objChannelRecNr.RecordCount <> 1 Then 
                    strMsg = Resources.ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelUpdatingItHereWillAlsoUpdateTheP1
                    If objTier.Messenger.MsgBox(strMsg, vbYesNo Or vbInformation) = MsgBoxResult.Yes Then
                        UpdateGroupMemberRefs = True
                    Else
                        blnUpdPri1 = False
                        blnUpdPri2 = False
                        blnUpdPreset = False
                        UpdateGroupMemberRefs = False
                    End If
                End If
            Else
                UpdateGroupMemberRefs = True
            End If

            If blnUpdPri1 Then .Fields("Priority1ChannelUI").ValueLong(lngGroupIdTracker) = lngChannel
            If blnUpdPri2 Then .Fields("Priority2ChannelUI").ValueLong(lngGroupIdTracker) = lngChannel
            If blnUpdPreset Then
                With .Fields.Item("ScanPresetTxChannelUI")
                    ' The preset channel is written only when the field's MappingID is 602.
                    If .MappingID = 602 Then
                        .ValueLong(lngGroupIdTracker) = lngChannel
                    End If
                End With
            End If
        End With
		
	End Function
	
    ''' <summary>
    ''' Groups of ScanType 1 are not counted.
    ''' </summary>
    Public Function CountActiveScanGroups(ByRef tblGroups As Types.IdbItem) As Integer
        With tblGroups
            CountActiveScanGroups = .RecordCount - .CountMatchesLong("ScanType", 1)
        End With
    End Function

    Public Sub VerifyScanSettingsForVersion16(ByRef objDestProvider As Types.Iprovider)
        Dim counter As Integer

        'As version 1.5 did not have scan using current channel taken out, we must handle the fact that it may be enabled in the file.
        'We will allow it in the file, but will reset it when read into the terminal.
        With objDestProvider.Items.Item(16)
            For counter = 1 To .RecordCount
                If .Fields.Item("ScanType").ValueLong(counter) = 0 And .Fields.Item("ScanInclCurrentChan").ValueLong(counter) = 1 Then
                    .Fields.Item("ScanInclCurrentChan").ValueLong(counter) = 0
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Group numbers share their number space with the zone's channels in 1123 and item 5. Returns
    ''' 0 when every number up to MaxRecords of 1123 is taken.
    ''' </summary>
    Private Function NextAvailableGroupNumber(ByVal objTier As Types.Itier, ByVal lngZoneId As Integer) As Integer
        Dim lngChannelNum As Integer
        Dim aintGroupNumbers() As Integer
        Dim rsZones As Types.IdbItem
        Dim rsGroups As Types.IdbItem
		
		rsZones = objTier.CurrentProvider.Items.Item(1123)
		rsGroups = objTier.CurrentProvider.Items.Item(1016)
		
        For lngChannelNum = 1 To rsZones.MaxRecords ' Make sure channel number is unique for channel members of all scan group also.
            If rsZones.FindMatches(New String() {"ZoneId", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {lngZoneId, lngChannelNum}, aintGroupNumbers) = False Then
                If rsGroups.FindMatches(New String() {"ZoneId", "DSDBM_GROUP_GROUP_NUMBER_UI"}, New Object() {lngZoneId, lngChannelNum}, aintGroupNumbers) = False Then
                    If objTier.CurrentProvider.Items.Item(5).FindMatches(New String() {"ZoneId", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {lngZoneId, lngChannelNum}, aintGroupNumbers) = False Then
                        Return lngChannelNum
                    End If
                End If
            End If
        Next lngChannelNum
    End Function


    ''' <summary>
    ''' Item 5 is searched before 1123. Returns -1 when no channel has that zone and number.
    ''' </summary>
    Protected Function FindMemberChannelProfileID(tier As Types.Itier, zoneId As Integer, channelNumber As Integer) As Integer

        Dim profileIds As IEnumerable(Of Integer)

        For Each itemNumber As dsdbm_items_main In New dsdbm_items_main() {5, 1123}
            Dim channels As Types.IdbItem = tier.CurrentProvider.Items.Item(itemNumber)
            profileIds = channels.RecordNumbers.Where(Function(recordNumber) channels.Fields.Item("ZoneID").ValueLong(recordNumber) = zoneId AndAlso channels.Fields.Item("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(recordNumber) = channelNumber).Select(Function(recordNumber) channels.Fields.Item("ChannelNetworkIdUI").ValueLong(recordNumber))
            If profileIds.Any() Then
                Return profileIds.First()
            End If
        Next

        Return -1

    End Function

    ''' <summary>
    ''' Lowest tracker from 1 to 300 that is free in both 1016 and 16; 0 when all are taken.
    ''' </summary>
    Private Function NextAvailableGroupIdentity(objTier As Types.Itier) As Integer
        Dim lngGroupIdCounter As Integer
        Dim rsVirtualGroups As Types.IdbItem

        rsVirtualGroups = objTier.CurrentProvider.Items.Item(1016)
        For lngGroupIdCounter = 1 To 300
            If rsVirtualGroups.Fields.Item("GroupIdtracker").FindLong(lngGroupIdCounter) = -1 And objTier.CurrentProvider.Items.Item(16).Fields.Item("GroupIdTracker").FindLong(lngGroupIdCounter) = -1 Then
                Return lngGroupIdCounter
            End If
        Next lngGroupIdCounter

    End Function


    ''' <summary>
    ''' Returns the first label not used by the zone's channels in 1123 or groups in 1016. It tries
    ''' suggested, then suggested followed by 1, 2 and so on, up to 300.
    ''' </summary>
    Private Function NextAvailableGroupLabel(ByVal provider As Types.Iprovider, ByVal suggested As String, ByVal zoneId As Integer) As String
        Dim alngFound() As Integer
        Dim intTempStringLen As Integer
        Dim strSuggestedLabel As String
        Dim strTemp As String
        Dim lngReturnLabel As Integer
        Dim lngMaxLabelRecs As Integer

		' This procedure finds the first available group label
		strSuggestedLabel = suggested
        strTemp = String.Empty

        If provider.Items.Item(34).Fields.Exists("DSDBM_SPECS_TORSO_NAME") Then
            intTempStringLen = Len6(provider.Items.Item(34).Fields.Item("DSDBM_SPECS_TORSO_NAME").ValueString(1))

            lngMaxLabelRecs = CInt(provider.Items.Item(73).Fields.Item("DSDBM_ALPHA_LABEL_LABEL").Max)
            ' Shortened so the torso name plus the label stay below the label maximum. Only the
            ' first try is shortened; the numbered tries build on the original text.
            If intTempStringLen + Len6(strSuggestedLabel) >= lngMaxLabelRecs Then
                strSuggestedLabel = gobjLocalTier.AlphaLabelUtil.ShortenString(strSuggestedLabel, lngMaxLabelRecs - (intTempStringLen + 1))
            End If

        End If
        For lngReturnLabel = 1 To 300

            If provider.Items.Item(1123).FindMatches(New String() {"ZoneId", "ChannelLabel"}, New String() {zoneId.ToString(), strSuggestedLabel}, alngFound) = False Then

                If provider.Items.Item(1016).FindMatches(New String() {"ZoneId", "GroupLabel"}, New String() {zoneId.ToString(), strSuggestedLabel}, alngFound) = False Then
                    Return strSuggestedLabel
                End If
            End If

            strSuggestedLabel = suggested & lngReturnLabel
            strTemp = NextAvailableGroupLabel(provider, strSuggestedLabel, zoneId)

        Next
        Return strTemp

    End Function

    ''' <summary>
    ''' Adds an in-zone group for lngZoneId, to 16 when blnCurrentScanGroup is set and to 1016
    ''' otherwise. Defaults are copied from record lngInZoneScangroupRecNr of 16. Returns the new
    ''' record.
    ''' </summary>
    Public Function AddInZoneScangroup(ByRef objTier As Types.Itier, ByRef lngZoneId As Integer, ByRef lngInZoneScangroupRecNr As Integer, ByRef blnCurrentScanGroup As Boolean) As Integer
		' Description:
		'   This procedure adds a In-Zone scangroup to the scan groups
        Dim intScanGroupRecNr As Integer
        Dim intInZoneGroupID As Integer
        Dim intGroupNum As Integer
        Dim objGroupRec As Types.IdbItem
        Dim rsScanGroupTable As Types.IdbItem
        Dim col As List(Of String)


        'Adding second InZone scan group is blocked in UI.
        If blnCurrentScanGroup Then
            rsScanGroupTable = objTier.CurrentProvider.Items.Item(16)
        Else
            rsScanGroupTable = objTier.CurrentProvider.Items.Item(1016)
        End If

        intScanGroupRecNr = -1
        objGroupRec = rsScanGroupTable

        intScanGroupRecNr = objGroupRec.AddRecord

        'Copy default value of InZone scangroup
        objTier.CurrentProvider.Items.Item(16).CopyRecordToItem(lngInZoneScangroupRecNr, rsScanGroupTable, intScanGroupRecNr)

        objGroupRec.Fields.Item("ZoneId").ValueLong(intScanGroupRecNr) = lngZoneId
        intInZoneGroupID = NextAvailableGroupIdentity(objTier)
        objGroupRec.Fields.Item("GroupIDTracker").ValueLong(intScanGroupRecNr) = intInZoneGroupID
        objGroupRec.Fields.Item("GroupIdentity").ValueLong(intScanGroupRecNr) = intInZoneGroupID
        objGroupRec.Fields.Item("ScanType").ValueLong(intScanGroupRecNr) = 2 'In-Zone Scan
        ' Two digits, as in SetGroupID: tracker 7 gives "07".
        objGroupRec.Fields.Item("GroupAlias").ValueString(intScanGroupRecNr) = intInZoneGroupID.ToString("00")    'In-Zone scan group limited to 2 digit
        objGroupRec.Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(intScanGroupRecNr) = -1

        'With advanced channel dialling enabled, select the first channel number
        If objTier.CurrentProvider.Items.Item(38).Fields.Item("DSDBM_ACROSS_ZONE_CHANNEL_DIALLING").ValueLong(1) = 1 Then
            col = New List(Of String)
            GetComboItemsByUIID(objTier, objTier.CurrentProvider, "DSDBM_CHANNEL_CHANNEL_NUMBER", 1, col)
            If col.Count > 0 Then
                ' Option Strict Off converts the combo text to a number. A channel number of 0 is
                ' skipped when a second entry exists.
                intGroupNum = col(0)

                If intGroupNum = 0 And col.Count > 1 Then
                    intGroupNum = col(1)
                End If
            End If
        Else
            intGroupNum = NextAvailableGroupNumber(objTier, lngZoneId)
        End If

        objGroupRec.Fields.Item("DSDBM_GROUP_GROUP_NUMBER").ValueLong(intScanGroupRecNr) = intGroupNum
        objGroupRec.Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(intScanGroupRecNr) = intGroupNum

        objGroupRec.Fields.Item("GroupLabel").ValueString(intScanGroupRecNr) = NextAvailableGroupLabel(objTier.CurrentProvider, "In-Zone", lngZoneId)
        objGroupRec.Fields.Item("UserCreatedInZoneScanGroup").ValueLong(intScanGroupRecNr) = 0
        ' A group added to 1016 also gets the default maximum member count.
        If blnCurrentScanGroup = False Then objGroupRec.Fields.Item("MaxGroupMembers").ValueLong(intScanGroupRecNr) = objTier.CurrentProvider.Field("MaxGroupMembers").DefaultValueLong
		
		Return intScanGroupRecNr
		
	End Function

    ''' <summary>
    ''' Replaces the members of group lngGrpId with every channel in 1123 marked as an in-zone scan
    ''' member of the zone. GroupChannelRecordNum is stored zero-based.
    ''' </summary>
    Public Sub AddInZoneScangroupMembers(ByVal objTier As Types.Itier, ByVal blnCurrentScanGroup As Boolean, ByVal lngZoneId As Integer, ByVal lngNewGroupRecrd As Integer, ByVal lngGrpId As Integer)
		
        Dim rsChannelsUI As Types.IdbItem = objTier.CurrentProvider.Items.Item(1123)
		Dim alngChannelNrs() As Integer
		Dim lngChannelId As Integer
		Dim lngChannelNr As Integer
        Dim intMemCount As Integer
		Dim intCount As Integer
        Dim rsGrpMem As Types.IdbItem
		
		'find each inzonescanChannel member and add to group member.
        If rsChannelsUI.FindMatches(New String() {"ZoneId", "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER"}, New Object() {lngZoneId, 1}, alngChannelNrs) Then
            If blnCurrentScanGroup Then
                rsGrpMem = objTier.CurrentProvider.Items.Item(18)
            Else
                rsGrpMem = objTier.CurrentProvider.Items.Item(1018)
            End If
            'Empty  the InZonescanGrp Mem records
            Call rsGrpMem.EmptyItemByFilterLong("GroupIDTracker", lngGrpId, True)
            'Copy direct to member
            For intCount = 0 To UBound6(alngChannelNrs, 1)
                intMemCount = rsGrpMem.AddRecord
                lngChannelNr = objTier.CurrentProvider.Items.Item(1123).Fields.Item("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(alngChannelNrs(intCount))
                rsGrpMem.Fields.Item("GroupRecordNumber").ValueLong(intMemCount) = lngNewGroupRecrd
                rsGrpMem.Fields.Item("GroupChannelRecordNum").ValueLong(intMemCount) = alngChannelNrs(intCount) - 1
                rsGrpMem.Fields.Item("GroupIdTracker").ValueLong(intMemCount) = lngGrpId
                lngChannelId = objTier.CurrentProvider.Items.Item(1123).Fields.Item("ChannelIDTracker").ValueLong(alngChannelNrs(intCount))
                rsGrpMem.Fields.Item("GroupChannelUI").ValueLong(intMemCount) = lngChannelId

                rsGrpMem.Fields.Item("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(intMemCount) = FindMemberChannelProfileID(objTier, lngZoneId, lngChannelNr)
                rsGrpMem.Fields.Item("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(intMemCount) = lngZoneId
                'Add the channel number
                rsGrpMem.Fields.Item("DSDBM_GROUP_CHANNEL_NR").ValueLong(intMemCount) = lngChannelNr

            Next intCount
        End If

    End Sub


    ''' <summary>
    ''' Removes each zone's in-zone group, with its members, from 1016 and 1018. FindMatch gives 0
    ''' when a zone has none.
    ''' </summary>
    Public Overridable Sub RemoveInZoneScangroups(ByVal tier As Types.Itier)

        Dim aobjvirtualZone As Types.IdbItem = tier.CurrentProvider.Items.Item(1119)
        Dim aobjVirtualScanGroup As Types.IdbItem
        Dim aobjVirtualScanGrpMember As Types.IdbItem
        Dim lngScanGroupTrackerId As Integer
        Dim lngGrpItemPrivateId As Integer
        Dim lngZoneIdTracker As Integer
        Dim lngInZoneScangroupRecNr As Integer

        aobjVirtualScanGroup = tier.CurrentProvider.Items.Item(1016)
        aobjVirtualScanGrpMember = tier.CurrentProvider.Items.Item(1018)

        For Each lngGrpItemPrivateId In aobjvirtualZone.RecordNumbers
            lngZoneIdTracker = aobjvirtualZone.Fields("ZoneId").ValueLong(lngGrpItemPrivateId)
            lngInZoneScangroupRecNr = aobjVirtualScanGroup.FindMatch(New String() {"ZoneId", "ScanType"}, New Object() {lngZoneIdTracker, CType(2, pscvcs_scanType_t)}, 0)

            If lngInZoneScangroupRecNr > 0 Then
                lngScanGroupTrackerId = aobjVirtualScanGroup.Fields("GroupIDTracker").ValueLong(lngInZoneScangroupRecNr)
                aobjVirtualScanGrpMember.EmptyItemByFilterLong("GroupIDTracker", lngScanGroupTrackerId, True)
                aobjVirtualScanGroup.EmptyItemByFilterLong("GroupIDTracker", lngScanGroupTrackerId, True)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Adds the channel to the zone's in-zone group: into 18 when that group is active, else into
    ''' 1019, plus a copy in 1018. Does nothing when the group's tracker isn't above 0. Always
    ''' returns True.
    ''' </summary>
    Public Function AddInZoneScangroupMember(ByVal objTier As Types.Itier, ByVal lngZoneId As Integer, ByVal lngChannelNr As Integer, ByVal lngChannelRecNum As Integer, ByVal lngChannelId As Integer) As Boolean
		Dim rsVirtualGroup As Types.IdbItem
        Dim rsActiveGroup As Types.IdbItem
        Dim rsVirtualMember As Types.IdbItem
		Dim lngInZoneScanId As Integer
		Dim lngGroupTrackerId As Integer
		Dim lngItemRecord As Integer
		
		rsVirtualGroup = objTier.CurrentProvider.Items.Item(1016)
        lngInZoneScanId = rsVirtualGroup.FindMatch(New String() {"ZoneId", "ScanType"}, New Object() {lngZoneId, CType(2, pscvcs_scanType_t)}, 0)

        lngGroupTrackerId = rsVirtualGroup.Fields.Item("GroupIDTracker").ValueLong(lngInZoneScanId)
        If lngGroupTrackerId > 0 Then
            If objTier.CurrentProvider.Items.Item(18).Fields("GroupIDTracker").FindLong(lngGroupTrackerId) <> -1 Then
                rsActiveGroup = objTier.CurrentProvider.Items.Item(18)
            Else
                rsActiveGroup = objTier.CurrentProvider.Items.Item(1019)
            End If
            rsVirtualMember = objTier.CurrentProvider.Items.Item(1018)

            With rsActiveGroup
                lngItemRecord = .AddRecord
                .Fields.Item("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(lngItemRecord) = lngZoneId
                .Fields.Item("DSDBM_GROUP_CHANNEL_NR").ValueLong(lngItemRecord) = lngChannelNr
                .Fields.Item("GroupRecordNumber").ValueLong(lngItemRecord) = lngInZoneScanId
                .Fields.Item("GroupChannelRecordNum").ValueLong(lngItemRecord) = lngChannelRecNum
                .Fields.Item("GroupIdTracker").ValueLong(lngItemRecord) = lngGroupTrackerId
                .Fields.Item("GroupChannelUI").ValueLong(lngItemRecord) = lngChannelId

                .Fields.Item("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(lngItemRecord) = FindMemberChannelProfileID(objTier, lngZoneId, lngChannelNr)

            End With
            Call rsActiveGroup.CopyRecordsToItem(rsVirtualMember, New Integer() {lngItemRecord})
        End If
        Return True

    End Function

    ''' <summary>
    ''' Works on the current zone only and removes the channel from all three member tables.
    ''' </summary>
    Public Function RemoveInZoneScangroupMember(tier As Types.Itier, channelNr As Integer) As Boolean

        Dim lngZoneNumber As Integer = tier.CurrentProvider.Field("CurrentZoneNr").ValueLong(1)
        Dim lngScangroupNumber As Integer
        Dim strTables As String = String.Empty
        Dim lngZoneId As Integer
        Dim lngGroupTrackerId As Integer
        Dim vntTables As String()
        Dim lngTableCount As Integer

        lngZoneId = tier.CurrentProvider.Items.Item(1119).Fields.Item("ZoneId").ValueLong(lngZoneNumber)

        lngScangroupNumber = tier.CurrentProvider.Items.Item(1016).FindMatch(New String() {"ZoneId", "ScanType"}, New Object() {lngZoneId, CType(2, pscvcs_scanType_t)}, 0)

        lngGroupTrackerId = tier.CurrentProvider.Items.Item(1016).Fields("GroupIDTracker").ValueLong(lngScangroupNumber)
        If lngGroupTrackerId > 0 Then
            strTables = "1019|1018|18"
            vntTables = SplitString(strTables, "|", -1, CompareMethod.Binary)
            For lngTableCount = 0 To UBound6(vntTables, 1)
                Call tier.CurrentProvider.Items.Item(vntTables(lngTableCount)).EmptyItemByFilter( _
                                New String() {"GroupIdTracker", "DSDBM_GROUP_CHANNEL_ZONE_ID", "DSDBM_GROUP_CHANNEL_NR"}, _
                                New Object() {lngGroupTrackerId, lngZoneId, channelNr})
            Next
        End If
        Return True
    End Function
	
	
    ''' <summary>
    ''' Sets strUIID on every in-zone group in 1016. DataType 0 is written as a number, anything
    ''' else as text.
    ''' </summary>
    Public Function UpdateInZoneScanParameters(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal vntValue As Object) As Boolean

        Dim lngItemRec() As Integer
        Dim intPtr As Integer
		
		'Find the inzone scan groups
		With objTier.CurrentProvider.Items.Item(1016)
		    If .FindMatchesLong("ScanType", 2, lngItemRec) Then
                For intPtr = 0 To UBound6(lngItemRec, 1)
                    If .Fields.Item(strUIID).DataType = 0 Then
                        .Fields.Item(strUIID).ValueLong(lngItemRec(intPtr)) = CInt(vntValue)
                    Else
                        .Fields.Item(strUIID).ValueString(lngItemRec(intPtr)) = CStr(vntValue)
                    End If
                Next intPtr
            End If
		End With

		Return True

	End Function
	
	
    Public Function UpdateInZoneScanMemberParameters(ByRef objTier As Types.Itier, ByRef strUIID As String, ByRef vntValue As Object) As Boolean

        Dim vntGroupTables As String()
        Dim vntTables As String()
        Dim strTables As String
        Dim lngItemRec As Integer()
        Dim alngGroupMemeberRecId As Integer()
        Dim intPtr As Integer
        Dim lngGroupIdTracker As Integer
        Dim lngArrayIndex As Integer
        Dim lngGrpMemArrayIndex As Integer

        ' The two lists pair by position: groups in 1016 with members in 1018, and groups in 16
        ' with members in 18.
        strTables = "1016|16"
        vntGroupTables = SplitString(strTables, "|", -1, CompareMethod.Binary)

        'Update only the equivalent member tables
        strTables = "1018|18"
        vntTables = SplitString(strTables, "|", -1, CompareMethod.Binary)

        For intPtr = 0 To UBound6(vntTables, 1)
            With objTier.CurrentProvider.Items.Item(vntTables(intPtr))
                If objTier.CurrentProvider.Items.Item(vntGroupTables(intPtr)).FindMatchesLong("ScanType", 2, lngItemRec) Then
                    For lngArrayIndex = 0 To UBound6(lngItemRec, 1)
                        lngGroupIdTracker = objTier.CurrentProvider.Items.Item(vntGroupTables(intPtr)).Fields.Item("GroupIDTracker").ValueLong(lngItemRec(lngArrayIndex))
                        If .FindMatchesLong("GroupIDTracker", lngGroupIdTracker, alngGroupMemeberRecId) Then
                            For lngGrpMemArrayIndex = 0 To UBound6(alngGroupMemeberRecId, 1)
                                If .Fields.Item(strUIID).DataType = 0 Then
                                    .Fields(strUIID).ValueLong(alngGroupMemeberRecId(lngGrpMemArrayIndex)) = CInt(vntValue)
                                Else
                                    .Fields(strUIID).ValueString(alngGroupMemeberRecId(lngGrpMemArrayIndex)) = CStr(vntValue)
                                End If
                            Next lngGrpMemArrayIndex
                        End If
                    Next lngArrayIndex
                End If
            End With
        Next intPtr

        Return True
    End Function

    ''' <summary>
    ''' Looks only at the current zone's groups in 16.
    ''' </summary>
    Public Function InZoneScanGroupExists(provider As Types.Iprovider) As Boolean
        Dim groups As Types.IdbItem = provider.Items.Item(16)
        Return groups.RecordNumbers.Where(Function(recordNumber) groups.Fields.Item("ScanType").ValueLong(recordNumber) = 2).Any()
    End Function
	
	Public Sub GetInZoneScanGroup(ByRef objTier As Types.Itier, ByRef lngZoneId As Integer, ByRef lngGroupNr As Integer)
        'This function must return the position of the active scan group corresponding to In-Zone Scan.
        'This does not return the zone record entry.
        Dim lngRecord As Integer

        ' Takes the first in-zone group in 1016 and returns its zone id and group number through
        ' the ByRef arguments.
        With objTier.CurrentProvider.Items.Item(1016)
            lngRecord = .Fields.Item("ScanType").FindLong(2)
            lngZoneId = .Fields.Item("ZoneId").ValueLong(lngRecord)
            lngGroupNr = .Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngRecord)
        End With
    End Sub

    ''' <summary>
    ''' Returns whether or not a scan group is an InZone scan group
    ''' </summary>
    ''' <param name="tier">The tier</param>
    ''' <param name="itemNumber">Either 16 or 1016</param>
    ''' <param name="zoneId">The zone identity</param>
    ''' <param name="groupNumber">The group number</param>
    ''' <returns>True if the scan group is InZone, false otherwise</returns>
    Public Function IsGroupInZoneScanning(tier As Types.Itier, itemNumber As Integer, zoneId As Integer, groupNumber As Integer) As Boolean
        ' Item 16 is matched on DSDBM_GROUP_GROUP_NUMBER, other items on the UI group number.
        Dim uiid = If(itemNumber = 16, "DSDBM_GROUP_GROUP_NUMBER", "DSDBM_GROUP_GROUP_NUMBER_UI")
        Dim index As Integer
        With tier.CurrentProvider.Items.Item(itemNumber)
            index = .FindMatch(New String() {"ZoneId", uiid}, New Object() {zoneId, groupNumber}, 0)
            If .Fields.Item("ScanType").ValueLong(index) = 2 Then
                Return True
            End If
        End With

        Return False
    End Function

    ''' <summary>
    ''' Returns the first group in 1016 order that isn't in-zone. With only in-zone groups, the
    ''' result comes from ScanGroupResult.InZone(allowInZone); with no groups, it is False with -1
    ''' for zone and group.
    ''' </summary>
    Public Function GetFirstGroup(ByVal provider As Types.Iprovider, ByVal allowInZone As Boolean) As ScanGroupResult
        Dim lngRecord As Integer
        Dim lngGroupId As Integer
        Dim lngZoneId As Integer
        Dim inZone As Boolean
		
		With provider.Items.Item(1016)
            For lngRecord = 1 To .RecordCount
                If .Fields.Item("ScanType").ValueLong(lngRecord) <> 2 Then
                    lngZoneId = .Fields.Item("ZoneID").ValueLong(lngRecord)
                    lngGroupId = .Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngRecord)
                    Return New ScanGroupResult(True, lngZoneId, lngGroupId)
                Else
                    inZone = True
                End If
            Next lngRecord
        End With

        If inZone Then
            Return ScanGroupResult.InZone(allowInZone)
        End If

        Return New ScanGroupResult(False, -1, -1)
    End Function

    ''' <summary>
    ''' Returns 0 when the zone has no such group.
    ''' </summary>
    Public Function GetFirstNonInZoneGroupInZone(ByVal provider As Types.Iprovider, ByVal lngZoneId As Integer) As Integer

        Dim lngRecNumber As Integer

        With provider.Items.Item(1016)
            For lngRecNumber = 1 To .RecordCount
                If .Fields.Item("ZoneID").ValueLong(lngRecNumber) = lngZoneId And .Fields.Item("ScanType").ValueLong(lngRecNumber) <> 2 Then
                    GetFirstNonInZoneGroupInZone = .Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngRecNumber)
                    Exit Function
                End If
            Next lngRecNumber
        End With
    End Function

    ''' <summary>
    ''' Returns the label for a specific scan group to be used in a message
    ''' </summary>
    ''' <param name="provider">The provider</param>
    ''' <param name="zoneId">The zone identity of the scan group</param>
    ''' <param name="groupNumber">The group number of the scan group</param>
    ''' <returns>The scan group label, or the group number if none found</returns>
    Public Overridable Function GetScanGroupLabelForMessage(ByVal provider As Types.Iprovider, ByVal zoneId As Integer, ByVal groupNumber As Integer) As String

        Dim groupRecord As Integer

        For Each itemNumber As dsdbm_items_main In New dsdbm_items_main() {16, 1016}
            Dim groups As Types.IdbItem = provider.Items.Item(itemNumber)
            groupRecord = (From record In groups.RecordNumbers
                           Where groups.Fields.Item("ZoneID").ValueLong(record) = zoneId
                           Where groups.Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(record) = groupNumber
                           Select record).FirstOrDefault()
            ' FirstOrDefault gives 0 when nothing matches, and records start at 1.
            If groupRecord > 0 Then
                Return groups.Fields.Item("GroupLabel").ValueString(groupRecord)
            End If
        Next

        Return groupNumber.ToString()
    End Function

End Class
