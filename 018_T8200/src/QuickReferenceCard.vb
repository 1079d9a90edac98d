Imports Types
Imports XpaCore
Imports XpaCore.CommonTier

''' <summary>
''' Base for quick reference cards. It resolves key and selector labels differently for trunked and
''' conventional operation, so each resolver re-checks IsTrunked against the current provider.
''' </summary>
Public MustInherit Class QuickReferenceCard
    Protected Const cVALID_ZONE_LETTERS As String = "[ABC]"
    Protected Const cFIRST_ZONE_LETTER As String = "A"

    ''' <summary>
    ''' Generates a quick reference card for either consoles or portables.
    ''' </summary>
    ''' <returns>Whether the card was generated</returns>
    Public MustOverride Function Generate(tier As Itier, path As String, tierDeviceID As DeviceId, portableType As PortableType) As Boolean

    ''' <summary>
    ''' Gets the custom label combinations of the provider.
    ''' </summary>
    Protected MustOverride Function GetCustomLabelCombinations(provider As Iprovider) As IEnumerable(Of CustomLabelCombination)

    ''' <summary>
    ''' Returns the TrunkedNetworks record number to look for the DMR network ID
    ''' that is trunked into.
    ''' </summary>
    Protected Function GetTrunkedNetworkRecordId(tier As Itier) As Integer
        Dim dmrNetworkId As IdbField
        dmrNetworkId = tier.CurrentProvider.Items(106).Fields("DSDBM_MPT_NETWORKS_ID")
        ' The stored network ID is offset by one to give a record number, so a stored 0 maps to
        ' record 1. The trunked network and 16-way lookups compare against this offset value.
        Return dmrNetworkId.ValueLong(1) + 1
    End Function

    Protected Function IsTrunked(tier As Itier) As Boolean
        ' Without item 106 there is no trunked network data, so the tier is treated as
        ' conventional. GetTrunkedNetworkRecordId also reads item 106, so callers rely on this
        ' check passing first.
        If Not tier.CurrentProvider.Items.Exists(106) Then
            Return False
        End If

        Dim startupMode As IdbField = tier.CurrentProvider.Items(34).Fields("DSDBM_SPECS_STARTUP_MODE")

        If gobjLocalTier.MPT.TrunkedNetworkExists(tier.CurrentProvider) Then
            ' A configured trunked network alone is not enough. The startup mode must also be 1 or
            ' 3, and any other mode reports conventional.
            If startupMode.ValueLong(1) = 1 _
                OrElse startupMode.ValueLong(1) = 3 Then
                Return True
            End If
        End If

        Return False
    End Function


    ''' <summary>
    ''' Resolves the name of the soft key as shown on the device
    ''' </summary>
    Protected Function ResolveSoftKeyDisplayName(tier As Itier, key As qrc_softKey_t) As String

        Dim pro As Iprovider = tier.CurrentProvider
        Dim bTrunked As Boolean = IsTrunked(tier)
        Select Case key
            Case qrc_softKey_t.LeftSelectionKey

                Dim menu As Integer
                Dim uiidName As String

                If bTrunked Then
                    uiidName = "DSDBM_MPT_LSK_ACCESS_MENU"
                Else
                    uiidName = "DSDBM_CONV_LSK_ACCESS_MENU"
                End If

                menu = tier.CurrentProvider.Field(uiidName).ValueLong(1)
                If bTrunked Then
                    ' In trunked mode, menu values 4 and 6 show the user's custom soft key label.
                    ' All other values fall through to the enum label.
                    Select Case menu
                        Case 4
                            Return tier.CurrentProvider.HeadPartition.Items(38).Fields("DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL").ValueString(1)
                        Case 6
                            Return tier.CurrentProvider.HeadPartition.Items(38).Fields("DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL").ValueString(1)
                    End Select
                End If

                Return LookupEnumLabel(tier.CurrentProvider, uiidName, menu)

            Case qrc_softKey_t.RightSelectionKey

                Dim keyPadLock As dsdbm_enable_t
                keyPadLock = CType(pro.Field("DSDBM_KEYPAD_LOCK_RSK").ValueLong(1), dsdbm_enable_t)

                ' With keypad lock on the right key, the label is a fixed entry of an access-menu
                ' enum rather than a configured value. Otherwise it comes from soft key string
                ' record 20.
                If keyPadLock = dsdbm_enable_t.DSDBM_ENABLED Then
                    Dim uiidName As String
                    If bTrunked Then
                        uiidName = "DSDBM_CONV_LSK_ACCESS_MENU"

                        Return LookupEnumLabel(pro, uiidName, 18)
                    Else
                        uiidName = "DSDBM_MPT_LSK_ACCESS_MENU"

                        Return LookupEnumLabel(pro, uiidName, 5)
                    End If

                Else
                    Dim softKeyField As IdbItem = pro.HeadPartition.Items(82)

                    Return softKeyField.Fields("DSDBM_SOFTKEY_STRINGS_STRING").ValueString(20)

                End If

            Case qrc_softKey_t.Up_Down_Key

                Dim bd As Integer
                Dim uiidName As String
                If bTrunked Then
                    uiidName = "DSDBM_MPT_QUICK_ACCESS_MENU"
                Else
                    uiidName = "DSDBM_CONV_QUICK_ACCESS_MENU"
                End If

                bd = pro.Field(uiidName).ValueLong(1)
                If bTrunked Then
                    ' Trunked scroll values 3 to 6 take custom labels from item 38. Other values
                    ' use the enum label.
                    Select Case bd
                        Case 3
                            Return tier.CurrentProvider.HeadPartition.Items(38).Fields("DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL").ValueString(1)
                        Case 4
                            Return tier.CurrentProvider.HeadPartition.Items(38).Fields("DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL").ValueString(1)
                        Case 5
                            Return tier.CurrentProvider.HeadPartition.Items(38).Fields("DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL").ValueString(1)
                        Case 6
                            Return tier.CurrentProvider.HeadPartition.Items(38).Fields("DSDBM_CUSTOM_SCROLL_ZONE_LABEL").ValueString(1)
                    End Select
                End If
                Return LookupEnumLabel(pro, uiidName, bd)

            Case Else
                Return String.Empty
        End Select
    End Function

    Protected Function ResolveImagePath(image As String) As String
        ' GetFullPath resolves the relative path against the current directory, not the executable
        ' folder. Outside the IDE, images are expected beside the executable.
        If CommonGlobals.IsExecutingFromIDE() Then
            Dim relPath As String = String.Format("..\..\..\images\{0}", image)
            Return IO.Path.GetFullPath(relPath)
        End If

        Return IO.Path.Combine(Application.StartupPath, image)
    End Function

    ''' <summary>
    ''' Resolves the name of the UIID as shown on the device
    ''' </summary>
    Protected Function ResolveUiidDisplayName(provider As Iprovider, uiid As String, recordNumber As Integer) As String
        Dim val As Integer = provider.Field(uiid).ValueLong(recordNumber)
        Return LookupEnumLabel(provider, uiid, val)
    End Function
    ''' <summary>
    ''' Maps a stored enum value to its display text through two parallel arrays, the index list and
    ''' the item list, matched by position. Returns "Undefined" when the field has no combo items or
    ''' the value is not listed.
    ''' </summary>
    Private Function LookupEnumLabel(provider As Iprovider, uiid As String, value As Integer) As String
        Dim combo As String() = provider.Field(uiid).ComboItemArray

        If combo.Length > 0 Then
            Dim comboIdx As String() = provider.Field(uiid).ComboIndexArray
            ' The index array holds strings, so the value is matched by its text form; for
            ' example, 5 matches "5".
            Dim idx As Integer = Array.IndexOf(comboIdx, CStr(value))

            If idx >= 0 Then
                Return combo(idx)
            End If
        End If
        Return "Undefined"
    End Function

    Protected Function ResolveFunctionKeyDisplayName(tier As Itier, functionKeyIndex As Integer) As String

        Dim uiidName As String
        Dim mode As rdclcm_uiOpMode_t
        Dim value As Integer
        If IsTrunked(tier) Then
            ' Trunked function key fields are numbered six higher than conventional ones. For
            ' example, index 1 reads FunctionKey7 when trunked and FunctionKey1 when conventional.
            uiidName = String.Format("FunctionKey{0}", functionKeyIndex + 6)
            mode = rdclcm_uiOpMode_t.RDCLCM_UI_MODE_TRUNKED
        Else
            uiidName = String.Format("FunctionKey{0}", functionKeyIndex)
            mode = rdclcm_uiOpMode_t.RDCLCM_UI_MODE_CONV_PRIMARY
        End If

        value = tier.CurrentProvider.Items(1099).Fields(uiidName).ValueLong(1)

        Dim customLabel As String = GetCustomLabelCombinations(tier.CurrentProvider).Where(Function(c) c.EnumValue = value).Select(Function(c) c.Field.ValueString(1)).FirstOrDefault()

        ' A non-empty custom label wins over the mode-specific label. An empty mode label falls
        ' back to the "None" resource.
        If Not String.IsNullOrEmpty(customLabel) Then
            'If a custom label is returned, then override the currently displayed mode specific
            'labels with the custom label
            Return customLabel
        Else
            Dim modeLabel As String = gobjLocalTier.KeySettings.GetFunctionKeyLabel(tier.CurrentProvider, value)
            If String.IsNullOrEmpty(modeLabel) Then
                Return TerminalSupportSoftwareResources.Properties.Resources.None
            Else
                'If none of the custom labels are returned, then fallback to the generic labels
                'This will ensure the behaviour that we had prior to the introduction of custom labels
                Return modeLabel
            End If

        End If
    End Function

    Protected Function Resolve3wsPositionDisplayName(tier As Itier, positionIndex As Integer) As String

        Dim value As String = TerminalSupportSoftwareResources.Properties.Resources.None
        Dim threeWsField As IdbItem
        Dim threeWsUiid As String

        Dim bTrunked As Boolean = IsTrunked(tier)

        If bTrunked Then
            threeWsField = tier.CurrentProvider.Items(2009)
            ' Chr(64 + n) turns a 1-based position into a letter suffix: 1 gives "A", 2 gives "B",
            ' 3 gives "C".
            threeWsUiid = "DSDBM_3WAY_TRUNKED_VALUE_" & Chr(64 + positionIndex)
        Else
            threeWsField = tier.CurrentProvider.Items(220)
            threeWsUiid = "DSDBM_3WAY_SWITCH_VALUE_" & Chr(64 + positionIndex)
        End If

        Select Case GetThreeWaySelectorAssignmentType(tier)
            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES

                ' In trunked virtual mode the position field holds the label itself. In
                ' conventional mode it holds a zone ID that must be resolved through item 1119.
                If bTrunked Then
                    Return threeWsField.Fields(threeWsUiid).ValueString(1)
                End If

                Dim zoneId As Integer = threeWsField.Fields(threeWsUiid).ValueLong(1)
                Dim zoneRecord As Integer = -1

                ' A negative zone ID, or one not found in item 1119, leaves the label as "None".
                If zoneId > -1 Then
                    zoneRecord = tier.CurrentProvider.Items(1119).Fields("ZoneID").FindLong(zoneId)
                End If

                If zoneRecord <> -1 Then
                    value = tier.CurrentProvider.Items(1119).Fields("ZoneLabel").ValueString(zoneRecord)
                End If

            Case IOHP_PORTABLE_3_WAY_ASSIGNMENT_VIRTUAL_ZONE_NAME
                value = threeWsField.Fields(threeWsUiid).ValueString(1)

            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORKS
                Dim trunkedNetworkId = GetTrunkedNetworkRecordId(tier)

                ' The query is lazy and only runs at First() below. Integer.Parse throws if a
                ' matching position value is not numeric.
                Dim matchRecords = From recordNr In threeWsField.RecordNumbers
                                    Where threeWsField.Fields("DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED").ValueLong(recordNr) = 1 _
                                    AndAlso threeWsField.Fields("DSDBM_MPT_DMR_NETWORK_ID_TRUNKED").ValueLong(recordNr) = trunkedNetworkId _
                                    Select Integer.Parse(threeWsField.Fields(threeWsUiid).ValueString(recordNr))

                'If the DMR network is trunked in then only one position will be assigned to it. 
                'The first element is the network ID
                Dim names = From recordNr In tier.CurrentProvider.Items(106).RecordNumbers
                                 Where tier.CurrentProvider.Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(recordNr) = matchRecords.First() _
                                 Select label = tier.CurrentProvider.Items(106).Fields("DSDBM_MPT_NETWORK_LABEL").ValueString(recordNr)
                ' First() throws InvalidOperationException if no position is assigned to the
                ' trunked network or no network carries that tracker value.
                Return names.First()
        End Select

        Return value
    End Function

    Protected Function GetThreeWaySelectorAssignmentUiid(tier As Itier) As String
        ' DMR tiers keep separate trunked and virtual assignment fields. Other tiers use a single
        ' field.
        If IsDMRTier(tier.CurrentTierInfo.TierName) Then
            If IsTrunked(tier) Then
                Return "DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"
            Else
                Return "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"
            End If
        Else
            Return "DSDBM_3WAY_SELECTOR_ASSIGNMENT"
        End If
    End Function

    Protected Function GetThreeWaySelectorAssignmentType(tier As Itier) As iohp_portable3WayAssignment_t
        Dim uiidName As String = GetThreeWaySelectorAssignmentUiid(tier)

        Return CType(tier.CurrentProvider.Field(uiidName).ValueLong(1), iohp_portable3WayAssignment_t)
    End Function

    Protected Function IsThreeWaySelectorUsingZonesOrWorkgroups(tier As Itier) As Boolean
        Select Case GetThreeWaySelectorAssignmentType(tier)
            ' MPT trunked assignment does not count as zones or workgroups.
            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES,
                 IOHP_PORTABLE_3_WAY_ASSIGNMENT_VIRTUAL_ZONE_NAME

                Return True
            Case Else
                Return False
        End Select
    End Function

    Protected Function Is16WsUsingZonesOrWorkgroups(tier As Itier) As Boolean
        Dim field As IdbField

        If IsTrunked(tier) Then
            field = tier.CurrentProvider.Items(2009).Fields("DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED")
        Else
            field = tier.CurrentProvider.Items(220).Fields("DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL")
        End If

        ' The 16-way selector uses zone and workgroup names only for assignment values 4 and 5.
        If field.ValueLong(1) <> 4 AndAlso _
           field.ValueLong(1) <> 5 Then

            Return False
        End If
        Return True
    End Function

    Private Function Get16WayTrunkedDisplayName(tier As Itier, position As Integer) As String
        Dim networkId As Integer = GetTrunkedNetworkRecordId(tier)

        Dim matchRecords = From recordNr In tier.CurrentProvider.Items(218).RecordNumbers
                           Where tier.CurrentProvider.Items(218).Fields("DSDBM_16_WAY_POSITION").ValueLong(recordNr) = position _
                           AndAlso tier.CurrentProvider.Items(218).Fields("DSDBM_MPT_DMR_16_WAY_NETWORK_ID").ValueLong(recordNr) = networkId _
                           Select label = tier.CurrentProvider.Items(218).Fields("DSDBM_16_WAY_OPTION_TRUNKED").ValueString(recordNr)

        'There should only be one match in 'matchRecords'. We return this result.
        Return matchRecords.First
    End Function

    Protected Function Resolve16WsPositionDisplayName(tier As Itier,
                                                             position As Integer,
                                                             threeWsIndex As Integer) As String
        Dim value As String = String.Empty
        Dim dispName As String = String.Empty

        ' The combined zone and workgroup name is used only when the item 148 flag is 1 and both
        ' selectors use zones or workgroups. Every other trunked case falls back to the plain
        ' 16-way label.
        If IsTrunked(tier) Then

            Dim dmrNetwork_16way As IdbField = tier.CurrentProvider.Items(148).Fields("DSDBM_MPT_USE_ZONE_WORKGROUP_UI")
            Dim dmrNetwork_16way_Value = dmrNetwork_16way.ValueLong(1)

            If dmrNetwork_16way_Value = 1 Then

                If IsThreeWaySelectorUsingZonesOrWorkgroups(tier) Then
                    'Check if 16way uses zone and workgroup names  
                    If Is16WsUsingZonesOrWorkgroups(tier) Then

                        Dim networkRecordNr As String = Nothing
                        Dim conventionalRecordNr As String = Nothing

                        Dim setting_16way As IdbItem = tier.CurrentProvider.Items(171)

                        ' Despite its name, this reads the 16-way assignment field. Value 4
                        ' matches the 16-way label as the workgroup and the 3-way label as the
                        ' zone, and value 5 swaps the two sources.
                        Dim mode_3way As IdbField = tier.CurrentProvider.Items(2009).Fields("DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED")

                        If mode_3way.ValueLong(1) = 4 Then
                            networkRecordNr = Get16WayTrunkedDisplayName(tier, position)
                            conventionalRecordNr = Resolve3wsPositionDisplayName(tier, threeWsIndex)

                        ElseIf mode_3way.ValueLong(1) = 5 Then

                            networkRecordNr = Resolve3wsPositionDisplayName(tier, threeWsIndex)
                            conventionalRecordNr = Get16WayTrunkedDisplayName(tier, position)
                        End If

                        'Record for the trunked network ID
                        Dim trunkedRecordNr As Integer = GetTrunkedNetworkRecordId(tier)
                        Dim networkId As IdbField = setting_16way.Fields("DSDBM_MATRIX_NETWORK_ID")
                        Dim zone As IdbField = setting_16way.Fields("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME")
                        Dim workGroup As IdbField = setting_16way.Fields("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME")
                        Dim zoneAndWorkgroup As IdbField = setting_16way.Fields("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME")
                        Dim useWorkgroupFlag As IdbField = setting_16way.Fields("DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME")

                        ' A record matches only when network, zone and workgroup all agree. When
                        ' its replace flag is 1, the combined zone-and-workgroup name is shown;
                        ' otherwise the workgroup-side label is shown.
                        Dim matchRecords = From assignmentRecord In setting_16way.RecordNumbers
                                             Where networkId.ValueLong(assignmentRecord) = trunkedRecordNr _
                                             AndAlso zone.ValueString(assignmentRecord) = conventionalRecordNr _
                                             AndAlso workGroup.ValueString(assignmentRecord) = networkRecordNr _
                                             Select Name = If(useWorkgroupFlag.ValueLong(assignmentRecord) = 1, _
                                                              zoneAndWorkgroup.ValueString(assignmentRecord), _
                                                              networkRecordNr)

                        ' When nothing matches, an empty label is returned rather than the plain
                        ' 16-way label used on the other trunked paths.
                        If matchRecords.Count > 0 Then

                            dispName = matchRecords.First()
                        Else

                            dispName = String.Empty
                        End If

                        Return dispName
                    End If

                End If

            End If

            Return Get16WayTrunkedDisplayName(tier, position)
        End If

        ' Conventional path: the 3-way position gives a zone ID, and the matching 16-way record
        ' (zone and position) selects a channel or group label.
        Dim position3Ws As String = "DSDBM_3WAY_SWITCH_VALUE_" & Chr(64 + threeWsIndex)
        Dim selector3WsID As Integer = tier.CurrentProvider.Items(220).Fields(position3Ws).ValueLong(1)

        Dim item16Ws As IdbItem = tier.CurrentProvider.Items(218)

        Dim index16Ws As Integer
        ' Records are 1-based. The first record matching both zone and position decides the
        ' result.
        For index16Ws = 1 To item16Ws.RecordCount
            If (selector3WsID = item16Ws.Fields("DSDBM_16_WAY_ZONE_ID").ValueLong(index16Ws)) AndAlso
                (item16Ws.Fields("DSDBM_16_WAY_POSITION").ValueLong(index16Ws) = position) Then

                Dim secondPosition As Integer
                secondPosition = item16Ws.Fields("DSDBM_16_WAY_POINTER_1").ValueLong(index16Ws)
                ' Channel type 0 resolves a conventional channel label, and type 1 resolves a
                ' group label. Any other type, or a group that is not found, returns an empty
                ' string.
                Select Case item16Ws.Fields("DSDBM_16_WAY_CHANNEL_TYPE").ValueLong(index16Ws)
                    Case 0
                        Dim index1020 = gobjLocalTier.CibTable.FindCibRec(tier, selector3WsID, secondPosition, rdclcm_uiCibValueId.RDCLCM_UI_USE_CONVENTIONAL_LIB)

                        value = tier.CurrentProvider.Items(1123).Fields("ChannelLabel").ValueString(index1020)

                    Case 1
                        Dim groupSettingItem As IdbItem = tier.CurrentProvider.Items(1016)
                        Dim recordIndex As Integer

                        For recordIndex = 1 To groupSettingItem.RecordCount
                            If groupSettingItem.Fields("ZoneID").ValueLong(recordIndex) = selector3WsID _
                                And groupSettingItem.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(recordIndex) = secondPosition Then

                                value = groupSettingItem.Fields("GroupLabel").ValueString(recordIndex)

                                Exit For
                            End If
                        Next recordIndex

                End Select

                Return value

            End If

        Next

        Return String.Empty
    End Function

    Protected Enum qrc_softKey_t
        LeftSelectionKey = 0
        Up_Down_Key = 1
        RightSelectionKey = 2
    End Enum

End Class

Public Class ScanGroupResult
    Public ReadOnly Success As Boolean
    Public ReadOnly ZoneId As String
    Public ReadOnly GroupNumber As Integer

    ''' <summary>
    ''' The zone ID here is the resource text rather than a number, with group 0. The private
    ''' constructor exists so this non-numeric zone text can be stored.
    ''' </summary>
    Public Shared Function InZone(allowInZone As Boolean) As ScanGroupResult
        Return New ScanGroupResult(success:=allowInZone, zoneId:=TerminalSupportSoftwareResources.Properties.Resources.InZone, groupNum:=0)
    End Function

    ''' <summary>
    ''' Integer zone IDs are stored in their string form.
    ''' </summary>
    Public Sub New(success As Boolean, zoneId As Integer, groupNum As Integer)
        MyClass.New(success, zoneId.ToString(), groupNum)
    End Sub

    Private Sub New(success As Boolean, zoneId As String, groupNum As Integer)
        Me.Success = success
        Me.ZoneId = zoneId
        Me.GroupNumber = groupNum
    End Sub

End Class
