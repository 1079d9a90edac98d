Imports System.Text.RegularExpressions
Imports DorteTia.VB6Library

Imports XpaCore
Imports XpaCore.CommonGlobals
Imports XpaCore.CommonTier

Public MustInherit Class clsKeySettingsBase
    Inherits FunctionKeys

    ''' <summary>
    ''' Action values that may be assigned to only one key, as enforced by ValidateMultipleKeyRules.
    ''' </summary>
    Protected MustOverride ReadOnly Property UniqueFunctionKeyActions As IEnumerable(Of Integer)

    ''' <summary>
    ''' The "none" action marks a key that has no assignment in the common view.
    ''' </summary>
    Private ReadOnly Property DefaultFunctionKeyAction As pcapps_functionKey_t
        Get
            Return pcapps_functionKey_t.PCAPPS_FK_NONE
        End Get
    End Property

    ''' <summary>
    ''' The UIIDs of the twelve function keys and of their two parameters, by key index (0 to 11).
    ''' </summary>
    Public Shared ReadOnly FunctionKeyUiids As String() = Enumerable.Range(1, 12).Select(Function(n) "FunctionKey" & n).ToArray()
    Public Shared ReadOnly FunctionParam1Uiids As String() = Enumerable.Range(1, 12).Select(Function(n) "FK" & n & "Parameter1").ToArray()
    Public Shared ReadOnly FunctionParam2Uiids As String() = Enumerable.Range(1, 12).Select(Function(n) "FK" & n & "Parameter2").ToArray()

    ''' <summary>
    ''' The number (1 to 12) of the key that a key or key parameter UIID names: "FunctionKey7" and
    ''' "FK7Parameter2" give 7.
    ''' </summary>
    Public Function GetFunctionKeyNumberByUiid(ByVal uiid As String) As Integer
        Return CInt(Regex.Match(uiid, "^(?:FunctionKey|FK)(\d+)", RegexOptions.IgnoreCase).Groups(1).Value)
    End Function

    Public Function GetFunctionKeyIndexByUiid(ByVal uiid As String) As Integer
        Return GetFunctionKeyNumberByUiid(uiid) - 1
    End Function

    ''' <summary>
    ''' Keys 1 to 6 are the conventional (or P25) keys, keys 7 to 12 the trunked ones.
    ''' </summary>
    Public Overloads Function IsConventionalOrP25FunctionKey(ByVal uiid As String) As Boolean
        Return GetFunctionKeyIndexByUiid(uiid) < 6
    End Function

    ''' <summary>
    ''' The custom label field of each function key action that has one.
    ''' </summary>
    Public Function DmrCustomLabelPairsVirtual(ByVal provider As Types.Iprovider) As IEnumerable(Of CustomLabelCombination)
        Return CustomLabelPairs.Select(Function(p) New CustomLabelCombination With {.Field = provider.Field(p.Value), .EnumValue = p.Key}).ToArray()
    End Function

    Friend Shadows Function FunctionKeyComboLabels(ByVal functionKeyField As Types.IdbField, ByVal opMode As rdclcm_uiOpMode_t) As IDictionary(Of Integer, String)
        Return MyBase.FunctionKeyComboLabels(functionKeyField, opMode)
    End Function
    Public MustOverride Function GetHeadFnKeyCombo(ByVal tblHeadFnProxy As Types.IdbItem, _
                                                   ByVal tblHeadProgAction As Types.IdbItem, ByVal lngShortPress As Integer, _
                                                   ByVal lngLongPress As Integer, ByVal lngUp As Integer, _
                                                   ByVal lngDown As Integer, ByVal lngRec As Integer, ByVal lngMode As Integer) As FunctionKeyComboData
    Public MustOverride Function GetTorsoFnKeyCombo(ByVal objTier As Types.Itier, ByVal objTorsoPart As Types.IdbPartition, ByVal tblHeadFnProxy As Types.IdbItem, ByVal tblTorsoFnProxy As Types.IdbItem, _
                                                    ByVal lngShortPress As Integer, _
                                                    ByVal lngLongPress As Integer, ByVal lngUp As Integer, _
                                                     ByVal lngDown As Integer, ByVal lngRec As Integer, ByVal lngMode As Integer) As FunctionKeyComboData
    Public MustOverride Function GetFKActionsFromVirtual(ByVal objTier As Types.Itier, ByVal objProvider As Types.Iprovider, ByVal fldFk As Types.IdbField, ByVal fldParam1 As Types.IdbField, ByVal fldParam2 As Types.IdbField, ByVal tblAnnunciators As Types.IdbItem, _
                                           ByVal lngRec As Integer, ByVal opMode As rdclcm_uiOpMode_t) As FunctionKeyRawData()
    ''' <summary>
    ''' Rebuilds the virtual common key fields from the raw head and torso key, proxy and action
    ''' tables.
    ''' </summary>
    Public Overridable Sub GenerateFunctionKeysFromHeadAndTorso(ByVal objTier As Types.Itier, Optional ByVal blnClearVirtualItem As Boolean = True)
        Dim objTorsoPartition As Types.IdbPartition = objTier.CurrentProvider.TorsoPartition
        Dim objHeadPartition As Types.IdbPartition = objTier.CurrentProvider.HeadPartition

        Dim tblFnKey As Types.IdbItem = objHeadPartition.Items(HD_Fd_FUNCTION_KEY)
        Dim tblFnProxy As Types.IdbItem = objHeadPartition.Items(HD_FN_PROXY)
        Dim tblHeadProgAction As Types.IdbItem = objHeadPartition.Items(HD_UI_PROG_ACTION)
        Dim tblTorsoFnProxy As Types.IdbItem = objTorsoPartition.Items(TR_FN_PROXY)

        Dim tblVirFnKey As Types.IdbItem = objTorsoPartition.Items(VIRTUAL_COMMON_FN_KEYS)
        If blnClearVirtualItem Then
            tblVirFnKey.EmptyItem(True)
            ' The virtual common item is a single-record table. Every key's values are written
            ' into record 1 as FunctionKeyN / FKNParameter1 / FKNParameter2.
            tblVirFnKey.AddRecord()
        End If

        Dim lngMode As Integer
        Dim lngShortPress As Integer
        Dim lngLongPress As Integer
        Dim lngUp As Integer
        Dim lngDown As Integer
        Dim lngRec As Integer
        Dim fkcFunctionKeyCombo As FunctionKeyComboData
        For lngRec = 1 To tblFnKey.RecordCount
            lngMode = tblFnKey.Fields(FD_FN_KEY_OP_MODE).ValueLong(lngRec)
            ' Proxy references are stored zero-based and +1 makes them 1-based record numbers, so
            ' 1 here means reference 0: the placeholder proxy record, i.e. no action.
            lngShortPress = tblFnKey.Fields(FD_FN_KEY_SHORT_PRESS_PROXY_REF).ValueLong(lngRec) + 1
            lngLongPress = tblFnKey.Fields(FD_FN_KEY_LONG_PRESS_PROXY_REF).ValueLong(lngRec) + 1
            lngUp = tblFnKey.Fields(FD_FN_KEY_UP_PROXY_REF).ValueLong(lngRec) + 1
            lngDown = tblFnKey.Fields(FD_FN_KEY_DOWN_PROXY_REF).ValueLong(lngRec) + 1

            ' The combo is declared outside the loop, so it is reset for every key. Without this,
            ' an unassigned key would inherit the previous key's action.
            fkcFunctionKeyCombo.fkcFunctionKeyCombo = DefaultFunctionKeyAction
            fkcFunctionKeyCombo.lngParam2 = 0
            fkcFunctionKeyCombo.strParam1 = "0"

            ' A key is looked up only if at least one of its four press types points past the
            ' placeholder record. Otherwise it keeps the "none" defaults set above.
            If lngShortPress <> 1 Or lngLongPress <> 1 Or lngUp <> 1 Or lngDown <> 1 Then
                fkcFunctionKeyCombo = GetHeadFnKeyCombo(tblFnProxy, tblHeadProgAction, lngShortPress, lngLongPress, lngUp, lngDown, lngRec, lngMode)
                ' Head programmable actions take priority. The torso table is searched only when
                ' the head lookup yields no action.
                If fkcFunctionKeyCombo.fkcFunctionKeyCombo = DefaultFunctionKeyAction Then
                    fkcFunctionKeyCombo = GetTorsoFnKeyCombo(objTier, objTorsoPartition, tblFnProxy, tblTorsoFnProxy, lngShortPress, lngLongPress, lngUp, lngDown, lngRec, lngMode)
                End If
            End If

            ' Keys with no action leave their virtual fields untouched. When the virtual item was
            ' not cleared, they keep whatever value they already had.
            If fkcFunctionKeyCombo.fkcFunctionKeyCombo <> DefaultFunctionKeyAction Then
                With tblVirFnKey
                    .Fields("FunctionKey" & lngRec).ValueLong(1) = fkcFunctionKeyCombo.fkcFunctionKeyCombo
                    .Fields("FK" & lngRec & "Parameter1").ValueString(1) = fkcFunctionKeyCombo.strParam1
                    .Fields("FK" & lngRec & "Parameter2").ValueLong(1) = fkcFunctionKeyCombo.lngParam2

                End With

            End If
        Next lngRec

    End Sub
    ''' <summary>
    ''' Writes the virtual common key settings back into the raw head and torso tables, creating
    ''' proxy and action records per press type.
    ''' </summary>
    Public Overridable Sub SetFunctionKeysToHeadAndTorso(ByVal objTier As Types.Itier, Optional ByVal blnClearItems As Boolean = True)

        Dim objTorsoPartition As Types.IdbPartition = objTier.CurrentProvider.TorsoPartition
        Dim objHeadPartition As Types.IdbPartition = objTier.CurrentProvider.HeadPartition


        Dim lngProxyId As Integer = 0
        Dim arrFnKeys(1) As Types.IdbField
        Dim fldUnassignedOpModeField As Types.IdbField
        Dim fldUnassignedFk1Param1 As Types.IdbField
        Dim fldUnassignedFk1Param2 As Types.IdbField
        Dim arrKeyActions As FunctionKeyRawData()
        Dim lngMode As rdclcm_uiOpMode_t
        Dim i As Integer

        Dim tblFnKey As Types.IdbItem = objHeadPartition.Items(HD_Fd_FUNCTION_KEY)
        Dim tblHeadFnProxy As Types.IdbItem = objHeadPartition.Items(HD_FN_PROXY)
        Dim tblHeadProgAction As Types.IdbItem = objHeadPartition.Items(HD_UI_PROG_ACTION)

        Dim tblTorsoFnProxy As Types.IdbItem = objTorsoPartition.Items(TR_FN_PROXY)
        Dim tblVirFnKey As Types.IdbItem = objTorsoPartition.Items(VIRTUAL_COMMON_FN_KEYS)

        Dim tblHeadTierData As Types.IdbItem = objHeadPartition.Items(3)
        If blnClearItems Then
            'if blnClearItems is true then all items in head and torso will be emptied and then repopulated with the data from the vectors
            tblFnKey.EmptyItem(True)
            ' The function key table must keep at least MinRecords rows even after being emptied,
            ' because the loop below walks every key record.
            While tblFnKey.RecordCount < tblFnKey.MinRecords
                tblFnKey.AddRecord()
            End While

            tblHeadFnProxy.EmptyItem(True)
            tblHeadProgAction.EmptyItem(True)
            ' Record 1 is added as a placeholder so that proxy reference 0 always means "no
            ' action" and real proxies start at reference 1.
            tblHeadFnProxy.AddRecord()
            tblTorsoFnProxy.EmptyItem(True)
        Else
            'If blnClearItems is false then we are trying to preserve the configuration already existing in the head and torso 
            'even if we can't represent it in the common tier. We do this by not deleting it from the head or torso, and incrementing the 
            'head and torso proxy identifiers (DSDBM_FN_PROXY_ID and DSDBM_TORSO_FN_PROXY_ID) to make a space for the new items to be created
            'to represent the common tier data, in the head and torso. 
            Dim newHeadProxyId As Integer = If(tblHeadFnProxy.RecordCount > 0, tblHeadFnProxy.Fields("DSDBM_FN_PROXY_ID").ValueLong(tblHeadFnProxy.RecordCount), 0)
            Dim newTorsoProxyId As Integer = If(tblTorsoFnProxy.RecordCount > 0, tblTorsoFnProxy.Fields("DSDBM_TORSO_FN_PROXY_ID").ValueLong(tblTorsoFnProxy.RecordCount), 0)
            ' Starts above the larger of the two existing ids. SetActionsToDb increments before
            ' use, so with head 5 and torso 7 this gives 8 and the first new proxy gets id 9. When
            ' the items were cleared, lngProxyId stays 0 and the first id is 1.
            lngProxyId = If(newHeadProxyId > newTorsoProxyId, newHeadProxyId + 1, newTorsoProxyId + 1)
        End If


        For i = 1 To tblFnKey.RecordCount
            ' Each key record carries its own op mode. That mode is copied into every proxy and
            ' action record created for the key.
            lngMode = CType(tblFnKey.Fields(FD_FN_KEY_OP_MODE).ValueLong(i), rdclcm_uiOpMode_t)

            fldUnassignedOpModeField = tblVirFnKey.Fields("FunctionKey" & i)
            fldUnassignedFk1Param1 = tblVirFnKey.Fields("FK" & i & "Parameter1")
            fldUnassignedFk1Param2 = tblVirFnKey.Fields("FK" & i & "Parameter2")

            arrKeyActions = GetFKActionsFromVirtual(objTier, objTier.CurrentProvider, fldUnassignedOpModeField, fldUnassignedFk1Param1, fldUnassignedFk1Param2, tblHeadTierData, i, lngMode)
            ' lngProxyId is passed ByRef and grows across all keys, so proxy ids stay unique over
            ' the whole table.
            SetActionsToDb(arrKeyActions, tblFnKey, tblHeadFnProxy, tblHeadProgAction, tblTorsoFnProxy, lngProxyId, lngMode, i)
        Next i

        'sort head partition
        arrFnKeys(0) = tblHeadProgAction.Fields("DSDBM_UI_PROG_ACTION_OP_MODE")
        arrFnKeys(1) = tblHeadProgAction.Fields("DSDBM_UI_PROG_ACTION_PROXY_ID")
        ' Head programmable actions are looked up by binary search on op mode then proxy id in
        ' GetHeadActionFromPointer. The table must be in this order after new records were
        ' appended at the end.
        tblHeadProgAction.SortValuesByField(arrFnKeys, -1)

        'sort torso partition
        arrFnKeys(0) = tblTorsoFnProxy.Fields("DSDBM_TORSO_FN_PROXY_OP_MODE")
        arrFnKeys(1) = tblTorsoFnProxy.Fields("DSDBM_TORSO_FN_PROXY_ID")
        ' Same ordering requirement for the torso proxy table, which GetTorsoActionFromPointer
        ' searches by op mode then proxy id.
        tblTorsoFnProxy.SortValuesByField(arrFnKeys, -1)

        ' The head key tables are mirrored into the torso only when the provider has a torso
        ' function proxy item.
        If objTier.CurrentProvider.Items.Exists(TR_FN_PROXY) Then
            CopyHeadKeyConfigToTorso(objTier)
        End If
    End Sub

    Public Overridable Function GetHeadActionFromPointer(ByVal headFnProxy As Types.IdbItem, ByVal headProgAction As Types.IdbItem, ByVal rec As Integer, ByVal mode As Integer) As FunctionKeyRawData

        ' nullRawAction is the "not found" result. Callers compare actionType against
        ' pactype_none.
        Dim result As FunctionKeyRawData = nullRawAction()

        ' A reference beyond the proxy table yields no action rather than an out-of-range read.
        If headFnProxy.RecordCount < rec Then
            Return result
        End If

        Dim dbRec As Integer
        Dim lngFunctionID As Integer
        Dim lngProxyType As Integer
        lngFunctionID = headFnProxy.Fields(FD_FN_PROXY_ID).ValueLong(rec)
        lngProxyType = headFnProxy.Fields(FD_FN_PROXY_TYPE).ValueLong(rec)

        ' Only head programmable action proxies resolve here. Any other proxy type, or a failed
        ' search (0), returns the null action.
        If lngProxyType = HDR_FN_PROXY_TYPE_HEAD_PROG_ACT Then
            dbRec = headProgAction.FindMatchBinary(New String() {FD_UI_PROG_ACTION_OP_MODE, FD_UI_PROG_ACTION_PROXY_ID}, _
                                                               New Object() {mode, lngFunctionID})
            If dbRec <> 0 Then
                result.actionType = rdclcm_proxyActionType_t.pactype_headProgAction
                result.headAction = headProgAction.Fields(FD_PROGRAMMABLE_ACTION_TYPE).ValueLong(dbRec)
                result.param1 = headProgAction.Fields("Parameter1").ValueLong(dbRec)
                result.param2 = headProgAction.Fields("Parameter2").ValueLong(dbRec)
            End If
        End If
        Return result

    End Function
    Public Overridable Function GetTorsoActionFromPointer(ByVal tblHeadFnProxy As Types.IdbItem, ByVal tblTorsoFnProxy As Types.IdbItem, ByVal lngRec As Integer, ByVal lngMode As Integer) As FunctionKeyRawData
        Dim objTorsoAction As FunctionKeyRawData = nullRawAction()
        If tblHeadFnProxy.RecordCount < lngRec Then
            Return objTorsoAction
        End If
        Dim lngFunctionID As Integer
        Dim lngProxyType As Integer
        Dim i As Integer
        lngFunctionID = tblHeadFnProxy.Fields(FD_FN_PROXY_ID).ValueLong(lngRec)
        lngProxyType = tblHeadFnProxy.Fields(FD_FN_PROXY_TYPE).ValueLong(lngRec)
        ' Only torso programmable action proxies resolve here. Other proxy types return the null
        ' action.
        If lngProxyType = HDR_FN_PROXY_TYPE_TORSO_PROG_ACT Then
            i = tblTorsoFnProxy.FindMatchBinary(New String() {FD_TORSO_FN_PROXY_OP_MODE, FD_TORSO_FN_PROXY_ID}, _
                                                               New Object() {lngMode, lngFunctionID})
            If i <> 0 Then
                objTorsoAction.actionType = rdclcm_proxyActionType_t.pactype_torsoProgAction
                objTorsoAction.torsoAction = tblTorsoFnProxy.Fields(FD_FN_PROXY_ACTION_TYPE).ValueLong(i)
                objTorsoAction.param1 = tblTorsoFnProxy.Fields(FD_FN_PROXY_ACTION_P1).ValueLong(i)
                objTorsoAction.param2 = tblTorsoFnProxy.Fields(FD_FN_PROXY_ACTION_P2).ValueLong(i)
            End If

        End If
        Return objTorsoAction

    End Function

    ''' <summary>
    ''' All fields are set to their "no action" values, so a caller can use the result unchanged
    ''' when nothing is found.
    ''' </summary>
    Protected Function nullRawAction() As FunctionKeyRawData
        Dim result As FunctionKeyRawData
        result.actionType = rdclcm_proxyActionType_t.pactype_none
        result.torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_NULL_TORSO_ACTION
        result.headAction = uicmpa_uiProgrammableActionType_t.UICMPA_NULL_ACTION
        result.param1 = 0
        result.param2 = 0
        result.Label = String.Empty
        Return result
    End Function
    ''' <summary>
    ''' Gets the param identifier from the provided Parameter String Name.
    ''' </summary>
    ''' <param name="parameterValue">The parameter value which should end with digit of the parameter.</param>
    ''' <returns>ID of the param, 0 based. Can return -1 if the number is not found at the end of provided 
    ''' parameter string name.</returns>
    Friend Function GetParamIdFromString(parameterValue As String, base As ComVectorLib1.CVOptBase) As Integer

        ' All trailing digits are captured, and at least one character must precede them.
        ' "Parameter12" gives 12, or 11 with base ePtOB_N0. "3" alone gives -1.
        Dim match As Match = Regex.Match(parameterValue, "^.+?(\d+)$")
        If match.Success Then
            Dim value As Integer = CInt(match.Groups(1).Captures(0).Value)
            If base = ComVectorLib1.CVOptBase.optBaseZero Then
                value -= 1
            End If

            Return value
        End If

        Return -1

    End Function

    Protected Sub SetActionsToDb(ByRef arrKeyActions() As FunctionKeyRawData, ByVal tblFnKey As Types.IdbItem, ByVal tblHeadFnProxy As Types.IdbItem, _
                                        ByVal tblHeadProgAction As Types.IdbItem, ByVal tblTorsoFnProxy As Types.IdbItem, ByRef lngProxyId As Integer, _
                                        ByVal lngMode As Integer, ByVal lngRec As Integer)

        Dim fldFnKeyAction As Types.IdbField
        Dim lngDBRec As Integer
        Dim intRawRec As Integer
        ' Array slots map to key fields as 0 = down, 1 = up, 2 = short press, 3 = long press.
        For intRawRec = VB6ArrayMethods.LBound6(arrKeyActions, 1) To VB6ArrayMethods.UBound6(arrKeyActions, 1)
            Select Case intRawRec
                Case 2
                    fldFnKeyAction = tblFnKey.Fields(FD_FN_KEY_SHORT_PRESS_PROXY_REF)
                Case 3
                    fldFnKeyAction = tblFnKey.Fields(FD_FN_KEY_LONG_PRESS_PROXY_REF)
                Case 0
                    fldFnKeyAction = tblFnKey.Fields(FD_FN_KEY_DOWN_PROXY_REF)
                Case 1
                    fldFnKeyAction = tblFnKey.Fields(FD_FN_KEY_UP_PROXY_REF)
            End Select

            If arrKeyActions(intRawRec).actionType <> rdclcm_proxyActionType_t.pactype_none Then
                ' AddRecord returns the new 1-based record number. The key field stores it
                ' zero-based, e.g. the first record after the placeholder is record 2, stored as
                ' reference 1.
                lngDBRec = tblHeadFnProxy.AddRecord
                fldFnKeyAction.ValueLong(lngRec) = lngDBRec - 1

                ' Increment before use, so each proxy gets a fresh id and the caller sees the last
                ' id used.
                lngProxyId = lngProxyId + 1

                ' This id is the link between the head proxy record and its head programmable
                ' action or torso proxy record. The readers match on it together with the op mode.
                tblHeadFnProxy.Fields(FD_FN_PROXY_ID).ValueLong(lngDBRec) = lngProxyId
                tblHeadFnProxy.Fields(FD_FN_PROXY_TYPE).ValueLong(lngDBRec) = arrKeyActions(intRawRec).actionType
                tblHeadFnProxy.Fields(FD_FN_PROXY_OP_MODE).ValueLong(lngDBRec) = lngMode

                Select Case arrKeyActions(intRawRec).actionType

                    Case rdclcm_proxyActionType_t.pactype_headProgAction
                        lngDBRec = tblHeadProgAction.AddRecord

                        tblHeadProgAction.Fields(FD_UI_PROG_ACTION_OP_MODE).ValueLong(lngDBRec) = lngMode
                        tblHeadProgAction.Fields(FD_UI_PROG_ACTION_PROXY_ID).ValueLong(lngDBRec) = lngProxyId
                        tblHeadProgAction.Fields(FD_PROGRAMMABLE_ACTION_TYPE).ValueLong(lngDBRec) = arrKeyActions(intRawRec).headAction
                        tblHeadProgAction.Fields("Parameter1").ValueLong(lngDBRec) = arrKeyActions(intRawRec).param1
                        tblHeadProgAction.Fields("Parameter2").ValueLong(lngDBRec) = arrKeyActions(intRawRec).param2
                        ' Set Programmable action name in db
                        tblHeadProgAction.Fields("DSDBM_UI_PROG_ACTION_LABEL").ValueString(lngDBRec) = arrKeyActions(intRawRec).Label

                    Case rdclcm_proxyActionType_t.pactype_torsoProgAction
                        lngDBRec = tblTorsoFnProxy.AddRecord

                        tblTorsoFnProxy.Fields(FD_TORSO_FN_PROXY_ID).ValueLong(lngDBRec) = lngProxyId
                        tblTorsoFnProxy.Fields(FD_TORSO_FN_PROXY_OP_MODE).ValueLong(lngDBRec) = lngMode
                        ' Torso proxies created here are always written with group 0.
                        tblTorsoFnProxy.Fields(FD_FN_PROXY_GROUP).ValueLong(lngDBRec) = 0
                        tblTorsoFnProxy.Fields(FD_FN_PROXY_ACTION_TYPE).ValueLong(lngDBRec) = arrKeyActions(intRawRec).torsoAction
                        tblTorsoFnProxy.Fields(FD_FN_PROXY_ACTION_P1).ValueLong(lngDBRec) = arrKeyActions(intRawRec).param1
                        tblTorsoFnProxy.Fields(FD_FN_PROXY_ACTION_P2).ValueLong(lngDBRec) = arrKeyActions(intRawRec).param2
                        ' DSDBM_TORSO_PROG_ACTION_LABEL
                        tblTorsoFnProxy.Fields("DSDBM_TORSO_PROG_ACTION_LABEL").ValueString(lngDBRec) = arrKeyActions(intRawRec).Label
                End Select
            End If
        Next intRawRec
    End Sub

    ''' <summary>
    ''' Torso items 14, 15 and 24 are emptied and then receive a copy of the head items with the
    ''' same numbers.
    ''' </summary>
    Private Sub CopyHeadKeyConfigToTorso(ByVal objTier As Types.Itier)
        Dim lngTorsoItems() As Integer
        Dim dbItmTorso As Types.IdbItem
        Dim intUbound As Integer

        ReDim lngTorsoItems(2)
        lngTorsoItems(0) = 14
        lngTorsoItems(1) = 15
        lngTorsoItems(2) = 24
        Dim objTorsoPartition As Types.IdbPartition = objTier.CurrentProvider.TorsoPartition

        For intUbound = VB6ArrayMethods.LBound6(lngTorsoItems, 1) To VB6ArrayMethods.UBound6(lngTorsoItems, 1)
            dbItmTorso = objTorsoPartition.Items(lngTorsoItems(intUbound))
            dbItmTorso.EmptyItem(True)
            objTier.CurrentProvider.HeadPartition.Items(lngTorsoItems(intUbound)).CopyToItem(objTorsoPartition.Items(lngTorsoItems(intUbound)))
        Next intUbound
    End Sub

    ''' <summary>
    ''' Checks record 1 of the virtual common table only. Keys are counted by the head function key
    ''' table, so the virtual item must have a FunctionKeyN field for each of them.
    ''' </summary>
    Public Overridable Overloads Function IsFunctionSet(ByVal objTier As Types.Itier, ByVal lngFunction As Integer) As Boolean
        Dim i As Integer

        Dim dbHeadPart As Types.IdbPartition = objTier.CurrentProvider.HeadPartition
        Dim dbTorsoPart As Types.IdbPartition = objTier.CurrentProvider.TorsoPartition
        Dim strFunctionKey As String = String.Empty

        Dim dbItmCommonKey As Types.IdbItem = dbTorsoPart.Items(VIRTUAL_COMMON_FN_KEYS)
        Dim tblFnKey As Types.IdbItem

        tblFnKey = dbHeadPart.Items(HD_Fd_FUNCTION_KEY)

        For i = 1 To tblFnKey.RecordCount
            strFunctionKey = "FunctionKey" & i
            If dbItmCommonKey.Fields(strFunctionKey).ValueLong(1) = lngFunction Then
                Return True
            End If
        Next i

        Return False
    End Function

    ''' <summary>
    ''' Keypad lock counts as on if any of three places sets it: the 16-way selector assignment, the
    ''' left selection key menu access, or the right selection key flag.
    ''' </summary>
    Public Overridable Function IsKeyLockOn(ByVal tier As Types.Itier) As Boolean
        Dim provider As Types.Iprovider = tier.CurrentProvider
        Dim headPartition As Types.IdbPartition

        ' Check the selector for dsdbm_3way_selector_assignment = KeyLock
        If provider.Items.Exists(HD_FD_16_WAY_SELECTOR_SELECTION_STATE) Then
            With provider.Items(HD_FD_16_WAY_SELECTOR_SELECTION_STATE).Fields(FD_3WAY_SELECTOR_ASSIGNMENT)
                ' CodePlug values for this setting are: off = 0, FullUnlocked = 1, keypadLock = 2, eKeypadLockHome = 3
                If .ValueLong(1) = THREE_WAY_ASSIGNMENT_SETTING_KEYPAD_LOCK_UNLOCK _
                    OrElse .ValueLong(1) = THREE_WAY_ASSIGNMENT_SETTING_KEYPAD_LOCK_UNLOCK_HOME _
                    OrElse .ValueLong(1) = 6 Then
                    Return True
                End If
            End With
        End If

        headPartition = provider.HeadPartition
        ' Check the Left Selection Key for keypad lock
        With headPartition.Items(HD_CONVENTIONAL_SCREEN_MODE).Fields(FD_CONV_LSK_ACCESS_MENU)
            If .ValueLong(1) = conv_menuAccess_t.cma_keypad_lock Then
                Return True
            End If
        End With

        ' Check the RSK for keypad lock
        If headPartition.Items(38).Fields(FD_KEYPAD_LOCK_RSK).ValueLong(1) = 1 Then
            Return True
        End If

        Return False
    End Function
    Public Function IsFunctionSetInRaw(ByVal provider As Types.Iprovider, ByVal functionId As uicmpa_radioProgrammableActionType_t) As Boolean
        Dim records() As Integer
        ' The result is whether any torso proxy has this action type. The matching record numbers
        ' are discarded.
        Return provider.Items(TR_FN_PROXY).Fields(FD_FN_PROXY_ACTION_TYPE).FindMatchesLong(functionId, records)
    End Function
    Public Function IsFunctionSetInRaw(ByVal tier As Types.Itier, ByVal functionId As uicmpa_uiProgrammableActionType_t) As Boolean
        Dim records() As Integer
        Return tier.CurrentProvider.Items(HD_UI_PROG_ACTION).Fields(FD_PROGRAMMABLE_ACTION_TYPE).FindMatchesLong(functionId, records)

    End Function
    Public Sub KeySettingsPostTransferProcessing(ByVal sourceTierName As String, ByVal destinationTierName As String, ByVal destinationProvider As Types.Iprovider)
        Dim dbKeyPartition As Types.IdbItem = destinationProvider.Items(VIRTUAL_COMMON_FN_KEYS)
        Dim fnStrings() As String
        Dim sFunctionKey As String
        Dim objField As Types.IdbField
        Dim intPosition As Integer
        Dim sFunctionKeyName As String
        Dim objComboField As Types.IdbField

        ' Only for this transfer are the key 4 action and both parameters reset to their defaults.
        If sourceTierName & "->" & destinationTierName = FROM_TM9000_TO_TP9000 Then
            '9XXX -> 9000
            'The following function keys appeared to have different defaults between the radio types, so if
            'we do TM9000->TP9000 transfer, we will overwrite the default setting in the configuration that may have
            'been different on TM9000-based radio configuration. 
            dbKeyPartition.Fields("FunctionKey4").ValueLong(1) = dbKeyPartition.Fields("FunctionKey4").DefaultValueLong
            dbKeyPartition.Fields("FK4Parameter1").ValueString(1) = dbKeyPartition.Fields("FK4Parameter1").DefaultValueString
            dbKeyPartition.Fields("FK4Parameter2").ValueLong(1) = dbKeyPartition.Fields("FK4Parameter2").DefaultValueLong
        End If

        ' APCO sources that are not TriMode have six keys. All others have twelve, and only those
        ' keys are processed below.
        If IsApcoProgTier(sourceTierName) And Not IsTriModeProgTier(sourceTierName) Then ' APCO mode, unless it is TriMode, in which case it is treated as a conv. mode
            fnStrings = New String() {"FunctionKey1", "FunctionKey2", "FunctionKey3", "FunctionKey4", "FunctionKey5", "FunctionKey6"}
        Else ' Conventional and Multiband modes.
            fnStrings = New String() {"FunctionKey1", "FunctionKey2", "FunctionKey3", "FunctionKey4", "FunctionKey5", "FunctionKey6", "FunctionKey7", "FunctionKey8", "FunctionKey9", "FunctionKey10", "FunctionKey11", "FunctionKey12"}
        End If
        Select Case (sourceTierName & "->" & destinationTierName)
            Case FROM_TM9000_TO_TP9000, FROM_TM9000_TO_TP9400, FROM_TM9400_TO_TP9400 ' Note: For now we don't have TP9300 as the destination (per #1037)
                For Each sFunctionKey In fnStrings
                    objField = destinationProvider.Field(sFunctionKey)
                    intPosition = objField.ValueLong(1)

                    ' For the listed transfers, keys set to any of these actions are put back to
                    ' the field default.
                    If intPosition = pcapps_functionKey_served_ss _
                    Or intPosition = pcapps_functionKey_flashcodePlus5 _
                    Or intPosition = pcapps_functionKey_xf2_reset _
                    Or intPosition = pcapps_functionKey_listenProScreen _
                    Or intPosition = pcapps_functionKey_disableSoundAndLight _
                    Or intPosition = pcapps_functionKey_fullPowerTransmitted _
                    Or intPosition = pcapps_functionKey_homeChannelEnable _
                    Or intPosition = pcapps_functionKey_csqAllScanEnable _
                    Or intPosition = pcapps_functionKey_queryCurrentRadioID _
                    Or intPosition = pcapps_functionKey_toggle_GPS_NMEA_for_ASTRO_mobiles Then
                        objField.ValueLong(1) = objField.DefaultValueLong

                        Continue For
                    End If

                Next
        End Select

        ' Check if any of the allowed function key actions set to values that aren't in combo boxes.
        ' If so – change the value of them to "None".
        For Each sFunctionKeyName In fnStrings
            ' Final pass, after the transfer-specific resets: any value missing from the combo's
            ' index list (compared as text) becomes the default.
            objComboField = dbKeyPartition.Fields(sFunctionKeyName)
            If Not objComboField.ComboIndexArray.Contains(objComboField.ValueLong(1).ToString) Then
                objComboField.ValueLong(1) = objComboField.DefaultValueLong
            End If
        Next
    End Sub

    Protected Friend Function ValidateScanGroupAvailabilityForFunctionKey(ByVal tier As Types.Itier, Optional ByVal strKeyNum As String = "", Optional ByVal allowInZone As Boolean = False) As ScanGroupResult
        Dim strMessage As String = String.Empty

        ' An empty key number gives -1, which matches no key because keys start at 1. A
        ' non-numeric string makes Integer.Parse throw.
        Dim lngExcludeKeyValue As Integer = If(String.IsNullOrEmpty(strKeyNum), -1, Integer.Parse(strKeyNum))
        Dim zoneId As Integer
        Dim groupNumber As Integer

        Dim aiIndicies() As Integer
        Dim lngFlexiscanKey As Integer
        Dim provider As Types.Iprovider = tier.CurrentProvider

        ' With no scan groups at all, the user is warned and the result carries success False with
        ' zone and group -1.
        If tier.CurrentProvider.Items(HD_SCAN_PROPERTIES).RecordCount <= 0 Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.NoScanGroupsCurrentlyExistPleaseCreateAtLeastOneScanGroupBeforeAssigningThisFunctio
            tier.Messenger.MsgBox(strMessage, vbExclamation)

            Return New ScanGroupResult(False, -1, -1)
        End If

        ' Returns the first other key assigned Flexiscan, or 0 when none is.
        lngFlexiscanKey = FlexiscanAlreadySelected(tier, lngExcludeKeyValue)
        ' When no other key uses Flexiscan, the first group result is returned even on failure.
        ' The warning is only shown alongside it.
        If lngFlexiscanKey <= 0 Then

            Dim groupResult As ScanGroupResult = gobjLocalTier.ScanGroups.GetFirstGroup(tier.CurrentProvider, allowInZone)
            If Not groupResult.Success Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.NoNonInzoneScanGroupsCurrentlyExistPleaseCreateAtLeastOneNonInzoneScanGroupBeforeAssigningThisFunctio, vbExclamation)
            End If

            Return groupResult
        End If

        ' When another key already uses Flexiscan, a scan record with ScanType 0 is required. The
        ' first match supplies the zone and group.
        If Not provider.Items(HD_SCAN_PROPERTIES).FindMatchesLong("ScanType", 0, aiIndicies) Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.NoStandardScanGroupsOrVotingGroupsExistAndBackgroundInzoneOrTalkgroupScanningHasAlreadyBeenAssignedT
            ' The key number already holding Flexiscan is passed into the message.
            tier.Messenger.MsgBox(strMessage, vbExclamation, lngFlexiscanKey.ToString)

            Return New ScanGroupResult(False, -1, -1)
        End If

        zoneId = provider.Items(HD_SCAN_PROPERTIES).Fields("ZoneID").ValueLong(aiIndicies(0))
        groupNumber = provider.Items(HD_SCAN_PROPERTIES).Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(aiIndicies(0))

        provider = Nothing

        Return New ScanGroupResult(True, zoneId, groupNumber)
    End Function

    Protected Function FlexiscanAlreadySelected(ByVal objTier As Types.Itier, ByVal lngExcludeKey As Integer) As Integer
        Dim lngFlexiscanAssigned As Integer = 0
        Dim i As Integer
        For i = 1 To objTier.CurrentProvider.Items(HD_Fd_FUNCTION_KEY).RecordCount
            If i <> lngExcludeKey Then
                If gobjLocalTier.KeySettings.KeyIsFlexiscan(objTier, i) Then
                    Return i
                End If
            End If
        Next
        Return lngFlexiscanAssigned
    End Function

    ''' <summary>
    ''' Sets the matching action types to 0 in place. The action records, proxy ids and key
    ''' references remain.
    ''' </summary>
    Public Overridable Sub RemoveActionFromHeadKeySettings(ByVal provider As Types.Iprovider, ByVal action As uicmpa_uiProgrammableActionType_t)
        Dim matchingRecords() As Integer
        Dim actionField As Types.IdbField = provider.HeadPartition.Items(HD_UI_PROG_ACTION).Fields(FD_PROGRAMMABLE_ACTION_TYPE)
        Dim record As Integer

        If actionField.FindMatchesLong(action, matchingRecords) Then
            For Each record In matchingRecords
                actionField.ValueLong(record) = 0
            Next
        End If
    End Sub

#Region " ValidateCFG3487ChangeSelectorOperation "
    ''' <summary>
    ''' Validates the Portable User Settings Selector Operation value (3Way and 16Way) selected by the user 
    ''' and shows an error if the value conflicts with the Power-On startup operation,
    ''' which is tier-specific. In this case it gives the user Yes, No dialog offering to
    ''' reset the Power-On startup setting to his/her Selection Key spedific value.
    ''' </summary>
    ''' <param name="tier">The tier</param>
    ''' <param name="selectorOperationValue">The value of the </param>
    ''' <returns>Returns False if the control should revert to the existing value, True otherwise</returns>
    ''' <remarks></remarks>
    Friend Function ValidateSelectorOperation(ByVal tier As Types.Itier, _
                selectorOperationValue As iohp_portableSelectorOperation_t, _
                           validationMessage As String) As Boolean

        ' Answering No returns False and leaves startup unchanged. Yes resets the startup
        ' operation and returns True.
        Dim startupItem As Types.IdbItem = tier.CurrentProvider.Items(ROW_NUM_PORT_USER_STARTUP)

        If Not CheckSelectorOperation(startupItem, selectorOperationValue) Then
            If tier.Messenger.MsgBox(validationMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) <> MsgBoxResult.Yes Then
                Return False
            End If
            ResetSelectorOperation(startupItem)
        End If

        Return True
    End Function
    ''' <summary>
    ''' Sets  Portable Startup to which Selection Keys run an operation to None (this equals to value 0)
    ''' </summary>
    ''' <param name="startupItem">Portable startup item</param>
    ''' <remarks></remarks>
    Private Sub ResetSelectorOperation(startupItem As Types.IdbItem)
        With startupItem
            .Fields(FD_STARTUP_ON_CHANNEL_OR_GROUP).ValueLong(1) = 0
            .Fields(FD_STARTUP_CHANNEL).ValueLong(1) = 0
            .Fields(FD_STARTUP_GROUP).ValueLong(1) = 0
        End With
    End Sub
    ''' <summary>
    ''' Validates that the prvided selector operation for the Portable 
    ''' startup is within the allowed values. It only controls 
    ''' the values that differ between firmware MCU-2 and MCU-1.
    ''' </summary>
    ''' <param name="startupItem">The portable Startup Item</param>
    ''' <param name="selectorOperationValue">The input value of the 3-way or 16-way selector</param>
    ''' <returns>The value of True means that the settings are consistent and valid.</returns>
    ''' <remarks></remarks>
    Private Function CheckSelectorOperation(startupItem As Types.IdbItem, selectorOperationValue As iohp_portableSelectorOperation_t) As Boolean
        ' Only the frame mute selector operation is restricted. Every other value passes.
        If selectorOperationValue = iohp_portableSelectorOperation_frameMute Then
            Dim startupOperationValue As Integer = startupItem.Fields(FD_STARTUP_ON_CHANNEL_OR_GROUP).ValueLong(1)
            If startupOperationValue = 1 Or startupOperationValue = 2 Or startupOperationValue = 3 Then 'if power-on startup operates zone, trunked channel or talkroup
                Return False
            End If
        End If

        Return True
    End Function
#End Region

    ''' <summary>
    ''' Sets the settings higher to those existing in lower firmware versions
    ''' </summary>
    ''' <param name="provider">The provider</param>
    Public Sub CorrectFaultySelectorOptions413(provider As Types.Iprovider)
        Dim startupItem As Types.IdbItem = provider.Items(ROW_NUM_PORT_USER_STARTUP)

        ' If the startup is lower than or equal to MCU-1, and we find the selectors set to UI settings that don't exist there, we need to set it back
        'to "None"
        Dim selectorValue As iohp_portableSelectorOperation_t = CType(provider.Field(FD_3WAY_SELECTOR_OPERATION).ValueLong(1), iohp_portableSelectorOperation_t)
        ' The 3-way and 16-way selectors are checked against the same startup item. Either
        ' conflict resets it, and resetting twice is harmless.
        If Not CheckSelectorOperation(startupItem, selectorValue) Then
            ResetSelectorOperation(startupItem)
        End If


        selectorValue = CType(provider.Field(FD_16WAY_SELECTOR_OPERATION).ValueLong(1), iohp_portableSelectorOperation_t)
        If Not CheckSelectorOperation(startupItem, selectorValue) Then
            ResetSelectorOperation(startupItem)
        End If
    End Sub

    Public Sub ClearEnabledOnPositionCheckboxes(provider As Types.Iprovider)
        If provider.Items.Exists(HD_FD_16_WAY_SELECTOR_SELECTION_STATE) Then
            Dim keyLockPositions16Way = provider.Items(HD_FD_16_WAY_SELECTOR_SELECTION_STATE).Fields(FD_3WAY_SELECTOR_ASSIGNMENT).ValueLong(1)
            ' For any assignment other than 5, all three enabled-state entries are set to 0.
            If keyLockPositions16Way <> 5 Then
                Dim only1stCheckboxEnabled As New ComVectorLib1.VLong
                only1stCheckboxEnabled.AddRange(New Integer() {0, 0, 0})
                provider.Items(HD_FD_16_WAY_SELECTOR_SELECTION_STATE).Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE").ValueNumList(1) = only1stCheckboxEnabled
            End If
        End If
    End Sub

    Public Sub EnsureEnabledOnPositionCheckboxesValid(provider As Types.Iprovider)
        If provider.Items.Exists(HD_FD_16_WAY_SELECTOR_SELECTION_STATE) Then
            Dim values As IEnumerable(Of Integer) = provider.Items(HD_FD_16_WAY_SELECTOR_SELECTION_STATE).Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE").ValueNumList(1)
            'Fix the invalid set of values
            If values.All(Function(v) (v = 0)) Then
                Dim onlyFirstEnabled As New ComVectorLib1.VLong
                onlyFirstEnabled.AddRange(New Integer() {1, 0, 0})
                provider.Items(HD_FD_16_WAY_SELECTOR_SELECTION_STATE).Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE").ValueNumList(1) = onlyFirstEnabled
            End If
        End If
    End Sub


    Public Function ValidateLSKSetToKeypadLock(tier As Types.Itier) As Boolean
        ' Check "Keypad lock via Right Select Key"
        If IsKeyLockOn(tier) Then
            Dim strMessage As String
            If IsPortableTier(tier.CurrentTierInfo.TierName) Then
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignLockunlockKeypadToTheLeftSelectionKeyAsKeypadLockViaRskIsEnabledOr3WayIsSetToKeyLock
            Else
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignLockunlockKeypadToTheLeftSelectionKeyAsKeypadLockViaRskIsEnabled
            End If
            tier.Messenger.MsgBox(strMessage, vbExclamation)
            Return False
        End If
        Return True
    End Function

    Public Function ValidateLeftSelectionKey(tier As Types.Itier, ByVal newValue As Integer) As Boolean
        Dim message As String = String.Empty
        Dim currentProvider As Types.Iprovider = tier.CurrentProvider

        ' Value 0 is rejected when item 1119 holds exactly one record.
        Select Case newValue
            Case 0
                If currentProvider.Items(1119).RecordCount = 1 Then
                    message = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignZoneScrollToTheLeftSelectionKeyAsOnlyOneZoneDefined
                    tier.Messenger.MsgBox(message, vbExclamation)
                    Return False
                End If
            Case conv_menuAccess_t.cma_keypad_lock
                If Not ValidateLSKSetToKeypadLock(tier) Then Return False
        End Select

        currentProvider = Nothing

        ' Tiers apply their specific rules.
        If Not ValidateTierSpecificLeftSelectionKey(tier, newValue) Then
            Return False
        End If

        Return True
    End Function

    Protected MustOverride Function ValidateTierSpecificLeftSelectionKey(ByVal tier As Types.Itier, ByVal newValue As Integer) As Boolean

    Public Function ValidateRightSelectionKeyKeypadLock(tier As Types.Itier, ByVal newValue As Integer) As Boolean
        ' Only value 1 is checked. Any other value is accepted without consulting the lock state.
        If newValue = 1 _
            And IsKeyLockOn(tier) Then

            Dim message As String
            If IsPortableTier(tier.CurrentTierInfo.TierName) Then
                message = TerminalSupportSoftwareResources.Properties.Resources.CannotEnableKeypadLockViaRskBecauseLeftSelectionKeyOr3WaySelectorIsSetToAKeypadLockAction
            Else
                message = TerminalSupportSoftwareResources.Properties.Resources.CannotEnableKeypadLockViaRskBecauseLeftSelectionKeyIsSetToAKeypadLockAction
            End If
            tier.Messenger.MsgBox(message, vbExclamation)
            Return False
        End If
        Return True

    End Function

    ''' <param name="provider">Tier provider</param>
    ''' <param name="actionType">The type of the action to be removed</param>
    ''' <remarks></remarks>
    Public Sub ResetFunctionKeyToNoneRaw(provider As Types.Iprovider, actionType As uicmpa_uiProgrammableActionType_t)
        Dim headPart = provider.HeadPartition
        Dim actionItem = headPart.Items(HD_UI_PROG_ACTION)
        Dim actionTypeField = actionItem.Fields("programmableActionType")
        Dim actionProxyIdentifierField = actionItem.Fields(FD_UI_PROG_ACTION_PROXY_ID)
        Dim actionRecordNumbers = From record In actionItem.RecordNumbers
                                  Where actionTypeField.ValueLong(record) = actionType
                                  Select record

        Dim fnProxyItem = headPart.Items(HD_FN_PROXY)
        Dim proxyIdentifierField = fnProxyItem.Fields(FD_FN_PROXY_ID)

        ' ToList fixes the proxy record numbers before any deletion. The deferred action query
        ' would otherwise be re-run after its records are gone.
        Dim proxyRecordsToDelete As IEnumerable(Of Integer) = (From actionRecord In actionRecordNumbers
                                                               Select actionRecord, proxyId = actionProxyIdentifierField.ValueLong(actionRecord)
                                                               From proxyRecord In fnProxyItem.RecordNumbers
                                                               Where proxyIdentifierField.ValueLong(proxyRecord) = proxyId
                                                               Select proxyRecord).ToList()

        Dim fnKeyItem = headPart.Items(HD_Fd_FUNCTION_KEY)
        Dim downField = fnKeyItem.Fields(FD_FN_KEY_DOWN_PROXY_REF)
        Dim upField = fnKeyItem.Fields(FD_FN_KEY_UP_PROXY_REF)
        Dim shortPressField = fnKeyItem.Fields(FD_FN_KEY_SHORT_PRESS_PROXY_REF)
        Dim longPressField = fnKeyItem.Fields(FD_FN_KEY_LONG_PRESS_PROXY_REF)

        Dim functionKeysToReset = From functionKeyRecord In fnKeyItem.RecordNumbers
                                  From proxyActionRecord In proxyRecordsToDelete
                                  Where downField.ValueLong(functionKeyRecord) = proxyActionRecord - 1 _
                                     Or upField.ValueLong(functionKeyRecord) = proxyActionRecord - 1 _
                                     Or shortPressField.ValueLong(functionKeyRecord) = proxyActionRecord - 1 _
                                     Or longPressField.ValueLong(functionKeyRecord) = proxyActionRecord - 1
                                  Select functionKeyRecord

        ' Reverse buffers the query before yielding, and highest records go first, so deleting
        ' does not shift the record numbers still to be deleted.
        For Each record In actionRecordNumbers.Reverse()
            actionItem.DeleteRecord(record)
        Next

        For Each record In proxyRecordsToDelete.Reverse()
            fnProxyItem.DeleteRecord(record)
        Next

        ' A key referencing any deleted proxy has all four of its press references cleared to 0,
        ' the placeholder.
        For Each record In functionKeysToReset
            downField.ValueLong(record) = 0
            upField.ValueLong(record) = 0
            shortPressField.ValueLong(record) = 0
            longPressField.ValueLong(record) = 0
        Next

        ' Remaining references move down by the number of deleted proxy records below them.
        For Each keyRecord In fnKeyItem.RecordNumbers
            For Each refField As Types.IdbField In New Types.IdbField() {downField, upField, shortPressField, longPressField}
                Dim reference As Integer = refField.ValueLong(keyRecord)
                refField.ValueLong(keyRecord) = reference - proxyRecordsToDelete.Count(Function(r) r <= reference)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Ensures that the same function key type pointed to by any function key does not appear in more than one of the function 
    ''' keys.
    ''' </summary>
    ''' <param name="messenger">Tier Trace</param>
    ''' <param name="provider">Current Provider</param>
    ''' <param name="uiid">The Uiid of the firing control</param>
    ''' <param name="newValue">The new value the function key is going to be changed to</param>
    ''' <returns>Returns false if validation fails, true if the value change can continue</returns>
    ''' <remarks></remarks>
    Protected Function ValidateMultipleKeyRules(messenger As Types.ITransMessage, provider As Types.Iprovider, uiid As String, newValue As Integer) As Boolean

        ' See if we care about the value of newValue
        If Not UniqueFunctionKeyActions.Contains(newValue) Then
            Return True
        End If

        Dim strMessage As String
        Dim mode As rdclcm_uiOpMode_t = rdclcm_uiOpMode_t.opm_conv
        ' Keys at index 6 and above are checked against trunked (MPT) assignments, the rest
        ' against conventional ones.
        If GetFunctionKeyIndexByUiid(uiid) >= 6 Then
            mode = rdclcm_uiOpMode_t.opm_mpt
        End If

        ' See if we have a problem with conv & value selected
        If mode = rdclcm_uiOpMode_t.opm_conv AndAlso Not IsFunctionAssignedToConventionalOrP25Key(provider, CType(newValue, pcapps_functionKey_t)) Then
            Return True
        End If

        ' See if we have a problem with mpt & value selected
        If mode = rdclcm_uiOpMode_t.opm_mpt AndAlso Not IsFunctionAssignedToMptOrDmrTrunkedKey(provider, CType(newValue, pcapps_functionKey_t)) Then
            Return True
        End If

        ' The warning names the action using the label for the mode the key belongs to.
        Dim description As String = GetFunctionKeyLabel(provider, newValue)
        strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCannotAssign_ToMoreThanOneFunctionKey
        messenger.MsgBox(strMessage, vbExclamation, description)
        Return False

    End Function

    Protected Function GetLoneWorkerRecordNumber(tier As Types.Itier, functionKeyNumber As Integer) As Integer


        ' Get the conv/MPT group id if any
        Dim loneWorker As CommonTier.LoneWorker = gobjLocalTier.LoneWorker
        Dim tierName As String = tier.CurrentTierInfo.TierName

        ' APCO tiers that are not TriMode always use the conventional lone worker record.
        If IsApcoProgTier(tierName) AndAlso Not IsTriModeProgTier(tierName) Then
        Else
            ' Keys 7 and above use the trunked record when a trunked network exists, otherwise -1.
            If functionKeyNumber >= 7 Then
                If gobjLocalTier.MPT.TrunkedNetworkExists(tier.CurrentProvider) Then
                    Return loneWorker.GetTrunkedRecordNumber(tier.CurrentProvider)
                End If
                Return -1
            End If
        End If
        Return loneWorker.GetConventionalOrP25RecordNumber(tier.CurrentProvider)

    End Function

#Region "EEPROM tablte coiping"


    Protected Sub OnPreWriteCustomFunctionKeyLabelsImpl(tier As Types.Itier, _
                                                        pairs As IEnumerable(Of CustomLabelCombination), _
                                                        actionField As Types.IdbField, _
                                                        labelField As Types.IdbField, _
                                                        customLabelDefinedField As Types.IdbField)

        For Each actionAndLabelFields In pairs
            ' Get the record number of the action.
            Dim labelIsCustomised As Boolean = False
            Dim pairLabelField = actionAndLabelFields.Field
            Dim label As String = String.Empty
            Dim labelRecordNumber As Integer

            ' The label comes from record 1 of the paired field.
            label = pairLabelField.ValueString(1)

            ' If default label – we assume it's not customised. Otherwise – we assume it's customised.
            If label <> pairLabelField.DefaultRecordValue(1) Then
                labelIsCustomised = True
            End If

            ' A label is written only when some record of actionField holds this action. Otherwise
            ' nothing is stored for the pair.
            labelRecordNumber = actionField.FindLong(actionAndLabelFields.EnumValue)
            If labelRecordNumber > 0 Then
                labelField.ValueString(labelRecordNumber) = label
                customLabelDefinedField.ValueLong(labelRecordNumber) = If(labelIsCustomised, 1, 0)
            End If
        Next
    End Sub

    Protected Sub FinalValidateCustomFunctionKeyLabelsImpl(tier As Types.Itier, _
                                                           pairs As IEnumerable(Of CustomLabelCombination))

        For Each pair In pairs
            ' The message is shown at most once, for the first customised label whose action is on
            ' no key.
            Dim labelIsCustomised As Boolean = pair.Field.ValueString(1) <> pair.Field.DefaultValueString

            ' Is this function assigned somewhere?
            If Not IsFunctionAssignedToKey(tier.CurrentProvider, pair.EnumValue) _
            And labelIsCustomised Then
                Dim message As String = TerminalSupportSoftwareResources.Properties.Resources.YouHaveCustomisedFunctionKeyLabelsButHaveNotAssignedTheseFunctionKeyActionsToAnyFunctionKeyTheseCust
                tier.Messenger.MsgBox(message, vbInformation)
                Exit For
            End If
        Next
    End Sub

    Protected Sub OnPostReadCustomFunctionKeyLabelsImpl(tier As Types.Itier, _
                                                        pairs As IEnumerable(Of CustomLabelCombination), _
                                                        actionField As Types.IdbField, _
                                                        labelField As Types.IdbField, _
                                                        customLabelDefinedField As Types.IdbField)
        Dim labelRecordNumber As Integer

        For Each actionAndLabelFields In pairs
            ' Get the record number of the action. If the function key has that action assigned, set its label as customised.
            labelRecordNumber = actionField.FindLong(actionAndLabelFields.EnumValue)
            ' The label is copied back only when the stored flag is exactly 1. Otherwise the field
            ' keeps its current value.
            If labelRecordNumber > 0 _
            AndAlso customLabelDefinedField.ValueLong(labelRecordNumber) = 1 Then
                actionAndLabelFields.Field.ValueString(1) = labelField.ValueString(labelRecordNumber)
            End If
        Next
    End Sub

#End Region

End Class
