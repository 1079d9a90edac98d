Option Explicit On

Imports Types

Partial Module modBackwardsCompatibility

    ''' <summary>
    ''' This is the load direction. Function-key actions, the conventional LSK menu and the start-up
    ''' channel or group setting are converted. Each copy from item 17 runs before its remap.
    ''' </summary>
    Private Sub OnLoadDB101(ByVal tier As Itier, ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        ' Remap the program action types from DSP to DSDBM.
        ' We are going from a "real" DB to DSP, so there is not separate DSDBM CSV partition.
        RemapFunctionKeyActions(tier, _
                objDestProvider, _
                New Integer() {37, 38, 39, 40, 41, _
                        42, 43, 44, 45, 46, _
                        47, 48, 49, 50, 51, _
                        52, 53, 54}, _
                New Integer() {0, 37, 38, 39, 40, _
                        44, 45, 46, 47, 48, _
                        49, 50, 51, 52, 53, _
                        54, 55, 56})
        ' Conventinal start up menu was changed to quick access
        RemapFieldEnums(tier, objDestProvider, "83.DSDBM_CONV_LSK_ACCESS_MENU", _
                New Integer() {2, 3, 4, 5, 6, 7, 8}, _
                New Integer() {7, 8, 9, 10, 12, 3, 11})

        ' Startup on channel or group.
        objDestProvider.Items(145).Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = _
                objSrcProvider.Items(17).Fields("GroupActivityOnPowerUp").ValueLong(1)
        ' This runs after the copy so that the copied value is translated. A 1 read from
        ' GroupActivityOnPowerUp is stored as 2, and any other value is kept.
        RemapFieldEnums(tier, objDestProvider, "145.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP", _
                New Integer() {1}, _
                New Integer() {2})
        ' Startup group
        objDestProvider.Items(145).Fields("DSDBM_STARTUP_GROUP").ValueLong(1) = _
                objSrcProvider.Items(17).Fields("DSDBM_GROUP_POWER_UP_GROUP_POINTER").ValueLong(1)

    End Sub

    ''' <summary>
    ''' This is the save direction, and its LSK map returns loaded values. For example, 3 loads as 8
    ''' and saves back as 3.
    ''' </summary>
    Private Sub OnSaveDB101(ByVal tier As Itier, ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        ' Remap the program action types from DSP to DSDBM.
        ' We are going from a DSP to a "real" DB, so there is not separate DSDBM CSV partition.
        RemapFunctionKeyActions(tier, _
                objDestProvider, _
                New Integer() {37, 38, 39, 40, 41, _
                        42, 43, 44, 45, 46, _
                        47, 48, 49, 50, 51, _
                        52, 53, 54, 55, 56}, _
                New Integer() {38, 39, 40, 41, _
                        0, 0, 0, 42, 43, 44, _
                        45, 46, 47, 48, 49, _
                        50, 51, 52, 53, 54})

        ' Conventinal start up menu was changed to quick access
        RemapFieldEnums(tier, objDestProvider, "83.DSDBM_CONV_LSK_ACCESS_MENU", _
                New Integer() {2, 4, 5, _
                        6, 7, 8, _
                        9, 10, _
                        12, 3, 11}, _
                New Integer() {0, 0, 0, 0, 2, _
                        3, 4, _
                        5, 6, 7, 8})

        ' Startup on channel or group.
        objDestProvider.Items(17).Fields("GroupActivityOnPowerUp").ValueLong(1) = _
                objSrcProvider.Items(145).Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1)
        ' Both pairs are applied in one pass per record, so a copied 2 becomes 1 and stays 1,
        ' while a 1 becomes 0.
        RemapFieldEnums(tier, objDestProvider, "17.GroupActivityOnPowerUp", _
                New Integer() {1, 2}, _
                New Integer() {0, 1})
        ' Startup group
        objDestProvider.Items(17).Fields("DSDBM_GROUP_POWER_UP_GROUP_POINTER").ValueLong(1) = _
                objSrcProvider.Items(145).Fields("DSDBM_STARTUP_GROUP").ValueLong(1)

    End Sub


    Private Sub SortChannelsByID(ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        Dim fldChannelIdTracker As IdbField = objDestProvider.Items(5).Fields("ChannelIDTracker")
        objDestProvider.Items(5).SortValuesByField(New IdbField() {fldChannelIdTracker}, -1)

    End Sub

    Private Sub SortChannelsByNr(ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        Dim arrflds() As IdbField
        With objDestProvider.Items(5)
            ' ZoneID comes first in the sort fields, then the channel number.
            arrflds = New IdbField() {.Fields("ZoneID"), .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER")}
            .SortValuesByField(arrflds, -1)
        End With
    End Sub

    ''' <summary>
    ''' Rewrites ProgrammableActionType of the program actions that function keys refer to. The From
    ''' values are one higher than the stored values.
    ''' </summary>
    Public Sub RemapFunctionKeyActions(ByVal tier As Itier, ByVal objProvider As Iprovider, ByVal arrMapFrom() As Integer, ByVal arrMapTo() As Integer)
        ' Remap function keys of each channel to the opposite version of the program action types
        ' between DB and DSP
        Dim lngLoop As Integer
        Dim objPart As IdbPartition
        Dim colMap As clsCol
        Dim itmFnKeys As IdbItem
        Dim itmProgramActions As IdbItem
        Dim lngFnKeyActionRecnbr As Integer
        Dim lngRecord As Integer
        Dim lngProgrammableActionRecnbr As Integer
        Dim lngLoop2 As Integer
        ' Unequal arrays leave every partition untouched.
        If arrMapFrom.Length <> arrMapTo.Length Then
            ' MAP FROM and TO is uneven so something is wrong
            Exit Sub

        End If
        ' Both partitions are remapped, and one that is Nothing is skipped.
        Dim arrPartitionKey() As IdbPartition = {objProvider.TorsoPartition, objProvider.HeadPartition}

        ' Build collection for mapping so I don't hit the database for every fn key.
        colMap = New clsCol()
        For lngLoop = 0 To arrMapTo.Length - 1
            ' The item is the value mapped to, the key is the value mapped from.
            colMap.Add(arrMapTo(lngLoop), CStr(arrMapFrom(lngLoop)), Nothing, Nothing)
        Next
        For Each objPart In arrPartitionKey
            If objPart IsNot Nothing Then
                itmFnKeys = objPart.Items(15)
                itmProgramActions = objPart.Items(24)
                ' Loop through recs of the fn keys, get Index for fn Action, then get Program action and get new Id.
                For lngRecord = 1 To itmFnKeys.RecordCount
                    lngFnKeyActionRecnbr = itmFnKeys.Fields("FnKeyShortPressActionID").ValueLong(lngRecord)
                    ' The long-press action is read only when the short-press ID is zero or
                    ' negative. A record with neither set is skipped.
                    If lngFnKeyActionRecnbr <= 0 Then
                        lngFnKeyActionRecnbr = itmFnKeys.Fields("FnKeyLongPressActionID").ValueLong(lngRecord)
                    End If
                    If lngFnKeyActionRecnbr > 0 Then
                        ' Get actual action. DB values have one added to them, so add one to match the Map From values.
                        lngProgrammableActionRecnbr = itmProgramActions.Fields("ProgrammableActionType").ValueLong(lngFnKeyActionRecnbr) + 1
                        If (colMap.Exists(CStr(lngProgrammableActionRecnbr))) Then
                            lngLoop2 = CInt(colMap(CStr(lngProgrammableActionRecnbr)))
                            ' A target of 0 clears the action instead of storing -1. With the save
                            ' map, stored 40, 41 and 42 are cleared this way.
                            If lngLoop2 = 0 Then
                                itmProgramActions.Fields("ProgrammableActionType").ValueLong(lngFnKeyActionRecnbr) = 0
                            Else
                                ' Mapping is already set up to account for the difference of 1 between DB and DSP.
                                itmProgramActions.Fields("ProgrammableActionType").ValueLong(lngFnKeyActionRecnbr) = lngLoop2 - 1
                            End If
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' strFieldKey is an item number, a dot and a field name, as in
    ''' "83.DSDBM_CONV_LSK_ACCESS_MENU". Values with no pair in arrMapFrom are left as they are.
    ''' </summary>
    Public Sub RemapFieldEnums(ByVal tier As Itier, ByVal objDestProvider As Iprovider, ByVal strFieldKey As String, ByVal arrMapFrom() As Integer, ByVal arrMapTo() As Integer)
        Dim lngLoop As Integer
        Dim objPart As IdbPartition
        Dim colMap As clsCol
        If arrMapFrom.Length <> arrMapTo.Length Then
            ' MAP FROM and TO is uneven so something is wrong
            Exit Sub

        End If
        Dim arrPartitionKey() As IdbPartition = {objDestProvider.TorsoPartition, objDestProvider.HeadPartition}

        ' Build collection for mapping so I don't hit the database for every record.
        colMap = New clsCol()
        For lngLoop = 0 To arrMapFrom.Length - 1
            ' The item is the value mapped to, the key is the value mapped from.
            colMap.Add(arrMapTo(lngLoop), CStr(arrMapFrom(lngLoop)), Nothing, Nothing)
        Next
        For Each objPart In arrPartitionKey
            ' Nothing is changed in a partition that is Nothing or that lacks the item.field key.
            If objPart IsNot Nothing AndAlso objPart.Items.Exists(CInt(Split(strFieldKey, ".")(0))) AndAlso objPart.Items(CInt(Split(strFieldKey, ".")(0))).Fields.Exists(Split(strFieldKey, ".")(1)) Then
                With objPart.Field(strFieldKey)
                    Dim AKey As String
                    Dim lngLoop2 As Integer
                    ' Loop through recs, get Index and replace with value from map.
                    For lngLoop2 = 1 To .RecordCount
                        ' Each record is looked up once, against its original value, so chained
                        ' pairs do not cascade. With 2→7 and 7→3 in one map, a 2 ends as 7, not 3.
                        AKey = CStr(.ValueLong(lngLoop2))
                        If (colMap.Exists(AKey)) Then
                            .ValueLong(lngLoop2) = CInt(colMap(AKey))
                        End If
                    Next
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Action type 34 becomes 53, the inverse of OnLoadDB200.
    ''' </summary>
    Private Sub OnLoadDB201(ByVal tier As Itier, ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        Dim objHead As IdbPartition
        Dim objTorso As IdbPartition = objDestProvider.TorsoPartition
        objHead = objDestProvider.HeadPartition
        Dim lng As Integer
        With objDestProvider.Items(24)
            For lng = 1 To .RecordCount
                ' Replace the original version of the programmable action with the new one.
                If .Fields("ProgrammableActionType").ValueLong(lng) = 34 Then
                    ' The value is tested in the provider's item but written to torso and head at
                    ' the same record number. Both partitions must therefore have item 24 with at
                    ' least that many records.
                    objTorso.Items("24").Fields("ProgrammableActionType").ValueLong(lng) = 53
                    objHead.Items("24").Fields("ProgrammableActionType").ValueLong(lng) = 53
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Action type 53 becomes 34, the inverse of OnLoadDB201.
    ''' </summary>
    Private Sub OnLoadDB200(ByVal tier As Itier, ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        Dim objHead As IdbPartition
        Dim objTorso As IdbPartition = objDestProvider.TorsoPartition
        objHead = objDestProvider.HeadPartition
        Dim lng As Integer
        With objDestProvider.Items(24)
            For lng = 1 To .RecordCount
                ' Replace the new version of the programmable action with the original one.
                If .Fields("ProgrammableActionType").ValueLong(lng) = 53 Then
                    objTorso.Items("24").Fields("ProgrammableActionType").ValueLong(lng) = 34
                    objHead.Items("24").Fields("ProgrammableActionType").ValueLong(lng) = 34
                End If
            Next
        End With
    End Sub

    Private Sub OnLoadDB203(ByVal tier As Itier, ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        'In Blue codeplugs, The default contrast levels of TP9000 have changed from the previous values of 5 to 10.  
        If Left(objDestProvider.TierKey, 6) = "TP9000" Then
            ' Only record 1 of head item 38 is set, and only for tier keys starting with TP9000.
            ' Left returns the whole key when it is shorter than six characters.
            objDestProvider.HeadPartition.Items("38").Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) = 10
        End If

    End Sub

    Private Sub OnLoadDB202(ByVal tier As Itier, ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        If Left(objDestProvider.TierKey, 6) = "TP9000" Then
            ' Restores the previous default of 5 that OnLoadDB203 replaces.
            objDestProvider.HeadPartition.Items("38").Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) = 5
        End If
    End Sub

#Region "GPIO Paging"

#Region "Type and Action Value Remaps"

    Private Sub Map3WaySelectorDB203To204(ByVal tier As Itier, ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        Const cAny As Integer = 1
        Const cPrivate As Integer = 2 'Blue - non-mixed
        Const cMixed As Integer = 3
        'The enumerations for the 3 way selector assignment were changed from 1 2 3 to 2 3 1. The 1 2 3 represented Audio 1, Audio 2, Mixed, but that was reversed. The new values are 2 3 1 to represent the same values.
        With objDestProvider.Items(220)
            ' Select Case reads the field once, so a 1 moved to 2 is not moved again to 3. Values
            ' other than 1 to 3 are kept.
            Select Case .Fields("DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1)
                Case cAny : .Fields("DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = cPrivate
                Case cPrivate : .Fields("DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = cMixed
                Case cMixed : .Fields("DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = cAny
            End Select
        End With
    End Sub

    Private Sub Map3WaySelectorDB204To203(ByVal tier As Itier, ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        Const cAny As Integer = 1
        Const cPrivate As Integer = 2 'Blue - non-mixed
        Const cMixed As Integer = 3
        'The enumerations for the 3 way selector assignment were changed from 1 2 3 to 2 3 1. The 1 2 3 represented Audio 1, Audio 2, Mixed, but that was reversed.  The values are being converted back to the symbol base codeplug values from the blue-based codeplugs prior to saving
        With objDestProvider.Items(220)
            ' This is the inverse rotation of Map3WaySelectorDB203To204, so 2 returns to 1.
            Select Case .Fields("DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1)
                Case cAny : .Fields("DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = cMixed
                Case cPrivate : .Fields("DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = cAny
                Case cMixed : .Fields("DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = cPrivate
            End Select
        End With
    End Sub

#End Region ' "Type and Action Value Remaps"
#Region "Audible Indicators"
    ''' <summary>
    ''' Adds the align audible record first, then the handgrip record. Each call adds a record, so
    ''' this must run once per conversion.
    ''' </summary>
    Private Sub MapAudibleIndicatorDB204To210(ByVal tier As Itier, ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)

        ' Add align audible
        objDestProvider.Items(4).AddRecord()
        ' Add Handgrip
        objDestProvider.Items(4).AddRecord()
    End Sub
#End Region ' Audible Indicators

#End Region ' "GPIO Paging"

    Private Sub RollbackScanGroupMembers(ByVal objDest As Iprovider)
        'CSC-28678 Scan group members not properly transferred from DB216 (from blue) to DB215 (from black)

        'In DB216-> DB215 conversion, the memory model for scan group members in the scan database is changed from a member-centric memory model to a list based one.
        'To achieve this, the Basic 0 item is permanently deleted, and the record numbers in the First Member and Next Member fields are adjusted accordingly.
        Dim idx As Integer
        Dim fldNext As IdbField
        Dim fldFirst As IdbField
        With objDest.Items(18)
            'Delete basic zero item.
            .DeleteRecord(1)

            'Adjust the 'Next member' fields in the scan group members database.
            fldNext = .Fields("GroupNextMemberRecordNum")
            ' Deleting record 1 moves every later record down by one, so each stored record number
            ' is lowered to keep pointing at the same member. For example, a link of 5 becomes 4.
            ' Running this twice would shift the links twice.
            For idx = 1 To .RecordCount
                With fldNext
                    .ValueLong(idx) = .ValueLong(idx) - 1
                End With
            Next
        End With

        'Adjust the 'first member' fields in the scan group main database.
        With objDest.Items(16)
            fldFirst = .Fields("FirstGroupMember")
            ' The main database links into item 18, so its first-member numbers shift by the same
            ' one.
            For idx = 1 To .RecordCount
                With fldFirst
                    .ValueLong(idx) = .ValueLong(idx) - 1
                End With
            Next
        End With

    End Sub

    Private Sub GPIOEnumerationsToBlue(ByVal srcProvider As Iprovider, ByVal destProvider As Iprovider)
        ' IO Enabling
        destProvider.Items(55).Fields("DigitalIOInputActivationAction").ReplaceLong(40, 46)
        destProvider.Items(55).Fields("DigitalIOInputDeactivationAction").ReplaceLong(40, 46)
        ' The old and new input codes share no values, so the order of these pairs does not
        ' matter.
        destProvider.Items(55).Fields("DigitalIOInputActivationAction").ReplaceLong(42, 44)
        destProvider.Items(55).Fields("DigitalIOInputDeactivationAction").ReplaceLong(42, 44)
        destProvider.Items(55).Fields("DigitalIOInputActivationAction").ReplaceLong(43, 45)
        destProvider.Items(55).Fields("DigitalIOInputDeactivationAction").ReplaceLong(43, 45)
        destProvider.Items(55).Fields("DigitalIOInputActivationAction").ReplaceLong(41, 47)
        destProvider.Items(55).Fields("DigitalIOInputDeactivationAction").ReplaceLong(41, 47)

        ' IO Control
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(46, 48)
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(47, 49)
        ' Order matters here. 42 and 43 move only after 46 and 47 have gone to 48 and 49, and 44
        ' and 45 move only after 42 and 43 have gone. In any other order, a value already
        ' converted would be converted again.
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(42, 46)
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(43, 47)
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(44, 42)
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(45, 43)
    End Sub


    Private Sub GPIOEnumerationsFromBlue(ByVal srcProvider As Iprovider, ByVal destProvider As Iprovider)
        ' IO Enabling
        destProvider.Items(55).Fields("DigitalIOInputActivationAction").ReplaceLong(46, 40)
        destProvider.Items(55).Fields("DigitalIOInputDeactivationAction").ReplaceLong(46, 40)
        destProvider.Items(55).Fields("DigitalIOInputActivationAction").ReplaceLong(44, 42)
        destProvider.Items(55).Fields("DigitalIOInputDeactivationAction").ReplaceLong(44, 42)
        destProvider.Items(55).Fields("DigitalIOInputActivationAction").ReplaceLong(45, 43)
        destProvider.Items(55).Fields("DigitalIOInputDeactivationAction").ReplaceLong(45, 43)
        destProvider.Items(55).Fields("DigitalIOInputActivationAction").ReplaceLong(47, 41)
        destProvider.Items(55).Fields("DigitalIOInputDeactivationAction").ReplaceLong(47, 41)

        ' IO Control
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(42, 44)
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(43, 45)
        ' Order matters here. 46 and 47 are reused only after the old 42 and 43 became 44 and 45,
        ' and 48 and 49 move only after 46 and 47 are freed. Reordering would convert some values
        ' twice.
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(46, 42)
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(47, 43)
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(48, 46)
        destProvider.Items(56).Fields("DigitalIOOutputAction").ReplaceLong(49, 47)
    End Sub


    Private Sub RebuildAudibleIndicatorsToMrBlue(ByVal srcProvider As Iprovider, ByVal destProvider As Iprovider)
        Dim fldDestEnabled As IdbField
        Dim fldDestId As IdbField
        Dim fldDestProgIndex As IdbField
        Dim fldSrcEnabled As IdbField = srcProvider.Items(4).Fields("EnabledFlag")
        Dim fldSrcProgIndex As IdbField = srcProvider.Items(4).Fields("ProgIndex")
        Dim itmDest As IdbItem = destProvider.Items(4)
        Dim lngRecord As Integer
        Dim lngLoop As Integer
        fldDestEnabled = itmDest.Fields("EnabledFlag")
        fldDestProgIndex = itmDest.Fields("ProgIndex")
        fldDestId = itmDest.Fields("DSDBM_AUDIBLE_INDICATORS_ID")

        ' Rebuild the item with its minimum number of records.
        itmDest.EmptyItem(True)
        ' Emptying the item and adding MinRecords records gives a fresh set of default records, so
        ' an indicator with no source value keeps its default.
        For lngLoop = 1 To itmDest.MinRecords
            itmDest.AddRecord()
        Next

        For lngLoop = 0 To 75
            ' FindLong's result of 0 is treated as no match. Indicator ID n takes its flag from
            ' source record n + 1, so ID 0 reads record 1.
            lngRecord = fldDestId.FindLong(lngLoop)
            If lngRecord <> 0 Then
                fldDestEnabled.ValueLong(lngRecord) = fldSrcEnabled.ValueLong(lngLoop + 1)
            End If
        Next

        ' ID 76 gets no source value and keeps its default. IDs 77 and 78 read source records 76
        ' and 77.
        lngRecord = fldDestId.FindLong(77)
        If lngRecord <> 0 Then
            fldDestEnabled.ValueLong(lngRecord) = fldSrcEnabled.ValueLong(76)
        End If
        lngRecord = fldDestId.FindLong(78)
        If lngRecord <> 0 Then
            fldDestEnabled.ValueLong(lngRecord) = fldSrcEnabled.ValueLong(77)
        End If

        ' ProgIndex is copied by record position, so the source item needs at least as many
        ' records as the rebuilt one.
        For lngLoop = 1 To fldDestProgIndex.RecordCount
            fldDestProgIndex.ValueLong(lngLoop) = fldSrcProgIndex.ValueLong(lngLoop)
        Next
    End Sub

    Private Sub RebuildAudibleIndicatorsFromMrBlue(ByVal srcProvider As Iprovider, ByVal destProvider As Iprovider)
        Dim fldDestEnabled As IdbField
        Dim fldDestProgIndex As IdbField
        Dim fldSrcEnabled As IdbField = srcProvider.Items(4).Fields("EnabledFlag")
        Dim fldSrcId As IdbField = srcProvider.Items(4).Fields("DSDBM_AUDIBLE_INDICATORS_ID")
        Dim fldSrcProgIndex As IdbField = srcProvider.Items(4).Fields("ProgIndex")
        Dim itmDest As IdbItem = destProvider.Items(4)
        Dim lngRecord As Integer
        Dim lngLoop As Integer

        ' Rebuild the item with its minimum number of records.
        itmDest.EmptyItem(True)
        For lngLoop = 1 To itmDest.MinRecords
            itmDest.AddRecord()
        Next
        fldDestEnabled = itmDest.Fields("EnabledFlag")
        fldDestProgIndex = itmDest.Fields("ProgIndex")

        ' Source indicator ID n goes to destination record n + 1, which fills records 1 to 46.
        For lngLoop = 0 To 45
            lngRecord = fldSrcId.FindLong(lngLoop)
            If lngRecord <> 0 Then
                fldDestEnabled.ValueLong(lngLoop + 1) = fldSrcEnabled.ValueLong(lngRecord)
            End If
        Next

        For lngLoop = 47 To 74
            fldDestEnabled.ValueLong(lngLoop) = 0
        Next

        ' IDs 76 and 77 land crosswise, on records 77 and 76.
        lngRecord = fldSrcId.FindLong(76)
        If lngRecord <> 0 Then
            fldDestEnabled.ValueLong(77) = fldSrcEnabled.ValueLong(lngRecord)
        End If
        lngRecord = fldSrcId.FindLong(77)
        If lngRecord <> 0 Then
            fldDestEnabled.ValueLong(76) = fldSrcEnabled.ValueLong(lngRecord)
        End If

        For lngLoop = 1 To fldDestProgIndex.RecordCount
            fldDestProgIndex.ValueLong(lngLoop) = fldSrcProgIndex.ValueLong(lngLoop)
        Next
    End Sub

#Region "Reorder LSK Key Menu List"


    Private Sub ScrollLskKeyMenuToBlue(ByVal srcProvider As Iprovider, ByVal destProvider As Iprovider)
        Dim arrEnumConvert() As Integer = {0, _
                6, _
                1, _
                8, _
                2, _
                3, _
                5, _
                4, _
                9, _
                10, _
                11, _
                12, _
                13, _
                14, _
                5}


        ' Only record 1 of the head partition's item 83 is converted.
        Dim itmConvStart As IdbItem = destProvider.HeadPartition.Items(83)
        With itmConvStart.Fields("DSDBM_CONV_QUICK_ACCESS_MENU")
            ' The old value indexes the table directly, so it must be 0 to 14. 0 stays 0, 1
            ' becomes 6, and both 6 and 14 become 5.
            .ValueLong(1) = arrEnumConvert(.ValueLong(1))
        End With
        If itmConvStart.Fields("DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1) = 12 Then
            'CSC-16695 - Scan List Select can no longer be rearranged within a display
            itmConvStart.Fields("DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1) = 5
        End If

        itmConvStart = Nothing

    End Sub

    ''' <summary>
    ''' This method will covert the LSK key menu list from DB215 to DB214
    ''' </summary>
    Private Sub ScrollLskKeyMenuFromBlue(ByVal srcProvider As Iprovider, ByVal destProvider As Iprovider)
        Dim arrEnumConvert() As Integer = {0, _
                2, _
                4, _
                5, _
                7, _
                14, _
                1, _
                1, _
                3, _
                8, _
                9, _
                10, _
                11, _
                12, _
                13}


        ' Only record 1 of the head partition's item 83 is converted.
        Dim itmConvStart As IdbItem = destProvider.HeadPartition.Items(83)
        With itmConvStart.Fields("DSDBM_CONV_QUICK_ACCESS_MENU")
            ' The old value indexes the table directly, so it must be 0 to 14. 5 becomes 14, and
            ' both 6 and 7 become 1.
            .ValueLong(1) = arrEnumConvert(.ValueLong(1))
        End With

        If itmConvStart.Fields("DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1) = 5 Then
            'CSC-16695 - Scan List Select (previously Conventional Scan) can no longer be rearranged within a display
            'Therefore, it's not in 214.  Set to conventional scan.
            itmConvStart.Fields("DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1) = 12
        End If

        itmConvStart = Nothing

    End Sub
#End Region ' Reorder LSK Key menu list

    Private Sub MenuToBlue(ByVal srcProvider As Iprovider, ByVal destProvider As Iprovider)
        ' PopulateTranslationCollection can be pretty slow as requires reading data off of a Database, so I am caching it here 
        Dim colTranslations As clsCol
        Dim strKeyQueued As String
        Dim objDestHead As IdbPartition = destProvider.HeadPartition
        Dim objSrcHead As IdbPartition = srcProvider.HeadPartition
        Dim colFields As IcolDbFields = objDestHead.Items(5).Fields
        Dim fldMenuString As IdbField = colFields("DSDBM_MENU_STRING")
        Dim fldMenuWindowId As IdbField = colFields("DSDBM_MENU_WINDOW_ID")
        Dim fldMenuLabel As IdbField = colFields("DSDBM_MENU_LABEL_ID")
        Dim fldMenuChild As IdbField = colFields("DSDBM_MENU_CHILD")
        Dim strNewName As String

        'CSC-4785 - Reposition LED flash overwritten by PTT range
        For lngLoop As Integer = 120 To 75 Step -1
            ' This runs from 120 down to 75 so each window ID moves only once. Going upwards, 75
            ' would become 78 and then 81. Going down, 120 becomes 123 before 117 becomes 120.
            fldMenuWindowId.ReplaceLong(lngLoop, lngLoop + 3)
        Next

        ' 104 lies in the shifted range 75 to 120, so the entry point follows its window to 107.
        objDestHead.Items(4).Fields("DSDBM_MENU_ENTRY_POINT_ID").ReplaceLong(104, 107)

        colTranslations = PopulateTranslationCollectionNodeIdx()

        For lngLoop As Integer = 1 To fldMenuChild.RecordCount
            strNewName = MenuMassage(fldMenuString.ValueString(lngLoop))

            ' In Visual Basic a string compared with Nothing is compared with an empty string, so
            ' an empty result from MenuMassage also leaves the name unchanged.
            If strNewName <> Nothing Then
                fldMenuString.ValueString(lngLoop) = strNewName
            End If
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Translate existing Menu Label ID, the LabelID has to be mapped to new label ID in new database.
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' It isn't possible to tell if this menu item represents the same command with just a label ID change
            ' or if this menu represents a new command or if this menu represents a command that has been removed.
            ' Therefore, it is assumed that the BacktrackPath has not changed.
            'CSC-4700 - the concatenation string has to also contain the window ID as 
            '           there might be cases where the BacktrackPath on a submenu is the same
            '           but the window ID is different.
            strKeyQueued = gobjLocalTier.MenuEdit.BacktrackPath(objSrcHead, lngLoop, 1) _
                    & "_" & CStr(fldMenuWindowId.ValueLong(lngLoop))
            ' The key uses the window ID after the +3 shift above, so translation keys must use
            ' the shifted numbering. Resetting to 0 first means a row with no translation ends at
            ' 0 and is removed below.
            fldMenuLabel.ValueLong(lngLoop) = 0

            If colTranslations.Exists(strKeyQueued) Then
                fldMenuLabel.ValueLong(lngLoop) = CInt(colTranslations(strKeyQueued))
            End If

            ' Menu items that cannot be mapped to the destination db are removed.
            If fldMenuLabel.ValueLong(lngLoop) = 0 Then
                gobjLocalTier.MenuEdit.RemoveMenuItem(objDestHead.Items(5), lngLoop)

            End If

        Next

    End Sub

End Module
