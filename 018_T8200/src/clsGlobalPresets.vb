Imports XpaCore
Imports Types
Imports TssResources = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' Keeps the address book (global presets) records consistent with the channels, groups, signalling
''' formats, function keys and sequence items that refer to them. Record numbers passed around are
''' one-based. The REF_ITEM_ID, default channel, burst index and alpha label ID fields hold
''' zero-based numbers, hence the +1 and -1 throughout. The virtual fields are the editable form;
''' LoadVirtualFields and WriteVirtualValuesToRaw convert between them and the stored fields.
''' </summary>
Public Class clsGlobalPresets

    Private Const cFIELD_CHANNEL_TYPE As String = "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"
    Private Const cFIELD_SIGNALLING_TYPE As String = "DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"
    Private Const cFIELD_DEFAULT_CHANNEL As String = "DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL"
    Private Const cFIELD_CIB_CHANNEL_NR As String = "DSDBM_CIB_CHANNEL_NUMBER"
    Private Const cFIELD_ZONE_ID As String = "ZoneID"
    Private Const cFIELD_CIB_ZONE_ID As String = "DSDBM_CIB_ZONE_ID"
    Private Const cFIELD_GP_CALL_SEQUENCE As String = "DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"
    Private Const cFIELD_GP_NETWORK_ID As String = "DSDBM_GLOBAL_PRESET_NETWORK_ID"
    Private Const cFIELD_GP_STATUS_VIRTUAL As String = "DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"
    Private Const cFIELD_GP_CHAN_GROUP As String = "DSDBM_GLOBAL_PRESET_CHAN_GROUP"
    Private Const cFIELD_GP_ZONE As String = "DSDBM_GLOBAL_PRESET_ZONE"
    Private Const cFIELD_PRESET_RPT_INDEX As String = "DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER"
    Private Const cFIELD_PRESET_TXCALL_INDEX As String = "DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER"
    Private Const cFIELD_PRESET_CALLER_ID_INDEX As String = "DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER"
    Private Const cFIELD_PRESET_STATUS_INDEX As String = "DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER"


    ''' <summary>
    ''' Joins the parts of a call sequence and pads the gap after a burst. A trailing one is trimmed
    ''' when nothing follows it.
    ''' </summary>
    Private Const cBURST_SEPARATOR As String = "-"

    ''' <summary>
    ''' Returns the ItemConstant for the GlobalPresets item for the given tier
    ''' </summary>
    Public Function GetGlobalPresetsItemNumber(ByVal tierName As String) As dsdbm_items_main
        Dim itmNum As dsdbm_items_main

        ' Tri-mode programming tiers keep their address book in a separate item. Every lookup
        ' through GetGlobalPresetsItem follows this choice.
        If CommonGlobals.IsTriModeProgTier(tierName) Then
            itmNum = dsdbm_items_main.ditm_trimode_global_presets
        Else
            itmNum = dsdbm_items_main.ditm_global_presets
        End If

        Return itmNum
    End Function

    ''' <summary>
    ''' Returns the ItemConstant for the GlobalPresets item for the given provider
    ''' </summary>
    Public Function GetGlobalPresetsItemNumber(ByVal provider As Iprovider) As dsdbm_items_main
        Return GetGlobalPresetsItemNumber(provider.TierName)
    End Function

    Public Function GetGlobalPresetsItemNumber(ByVal tier As Itier) As dsdbm_items_main
        Return GetGlobalPresetsItemNumber(tier.CurrentProvider)
    End Function

    ''' <summary>
    '''   Returns the DBItem for Global Presets.
    ''' </summary>
    Public Function GetGlobalPresetsItem(ByVal provider As Iprovider) As IdbItem
        Return provider.Items(GetGlobalPresetsItemNumber(provider))
    End Function

    Public Function GetGlobalPresetsItem(ByVal tier As Itier) As IdbItem
        Return GetGlobalPresetsItem(tier.CurrentProvider)
    End Function

    ''' <summary>
    ''' Returns the ChannelType of the given Global Presets record.
    ''' </summary>
    Public Function GetGlobalPresetChannelType(ByVal item As IdbItem, ByVal recordNumber As Integer) As pscmgp_globalPresetsChannelType_t
        Return CType(item.Fields(cFIELD_CHANNEL_TYPE).ValueLong(recordNumber), pscmgp_globalPresetsChannelType_t)
    End Function

    ''' <summary>
    ''' Returns the Signalling Type of the Global Presets record
    ''' </summary>
    Public Function GetGlobalPresetSignallingType(ByVal item As IdbItem, ByVal recordNumber As Integer) As pscvgp_globalPresetsSignallingType_t
        Return CType(item.Fields(cFIELD_SIGNALLING_TYPE).ValueLong(recordNumber), pscvgp_globalPresetsSignallingType_t)
    End Function

    ''' <summary>
    ''' This function checks that an entered label is unique
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="strValue">The entered label</param>
    ''' <param name="lngRecordNr">The record being edited</param>
    ''' <returns>true if the name is ok</returns>
    ''' <remarks>Called from gridvalidate function.</remarks>
    Public Function ValidateNameLabel(objTier As Itier, strValue As String, _
            ByVal lngRecordNr As Integer) As Boolean

        Dim strMsg As String = String.Empty
        Dim intI As Integer
        Dim strOldName As String = String.Empty
        Dim strNewName As String = String.Empty
        Dim blnReturn As Boolean = True
        Dim objField As IdbField

        ' The uniqueness scan runs before any function key is touched, so a duplicate label leaves
        ' the keys unchanged.
        objField = GetGlobalPresetsItem(objTier).Fields("DSDBM_GLOBAL_PRESET_NAME")

        For intI = 1 To objField.RecordCount
            ' A third argument of 0 is a binary compare, so two names that differ only in case
            ' both pass as unique.
            If StrComp(objField.ValueString(intI), strValue, 0) = 0 Then
                ' The record being edited may still hold the same text, so a match on itself is
                ' not a duplicate.
                If intI <> lngRecordNr Then
                    strMsg = TssResources.TheNameMustBeUniqueWithinThisGrid
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                    Return False
                End If
            End If
        Next intI

        With objTier.CurrentProvider
            ' do all the FKeys that use this GP
            For intI = 1 To .Items(dsdbm_items_main.ditm_fn_keys_buttons).RecordCount
                ' Only keys with the proxy GP action carry an address book name in Parameter1; all
                ' other keys are skipped.
                If .Field(dsdbm_items_main.ditm_FN_KEYS & _
                          ".FunctionKey" & CStr(intI)).ValueLong(1) = _
                  dsProgrammableActions_t.dsdbm_fn_key_proxy_gp Then

                    strOldName = .Field(dsdbm_items_main.ditm_FN_KEYS & _
                                        ".FK" & CStr(intI) & "Parameter1").ValueString(1)

                    ' This reads the value stored for the record, not strValue. The stored value
                    ' is the name the keys still carry, and every key that matches it is moved to
                    ' the entered label.
                    strNewName = GetGlobalPresetsItem(objTier).Fields("DSDBM_GLOBAL_PRESET_NAME").ValueString(lngRecordNr)

                    If StrComp(strOldName, strNewName, CompareMethod.Binary) = 0 Then
                        ' update fk params with new name
                        .Field(dsdbm_items_main.ditm_FN_KEYS & _
                               ".FK" & CStr(intI) & "Parameter1").ValueString(1) = strValue
                    End If
                End If
            Next intI
        End With

        Return blnReturn
    End Function

    ''' <summary>
    ''' This function is called from gridvalidate - it checks that the combination of chan group
    ''' and network is ok
    ''' </summary>
    ''' <param name="objTier">The Tier object</param>
    ''' <param name="lngValue">The value just entered</param>
    ''' <param name="lngRecordNumber">the GP record nr being edited</param>
    ''' <returns>True if all ok</returns>
    Public Function ValidateChanGroup(ByVal objTier As Itier, ByVal lngValue As Integer, _
            ByVal lngRecordNumber As Integer) As Boolean
        Dim lngChangeZone As Integer
        Dim eChannelType As pscmgp_globalPresetsChannelType_t
        Dim objItemGlobalPresets As IdbItem
        Dim strMsg As String = String.Empty
        Dim MbResult As MsgBoxResult

        objItemGlobalPresets = GetGlobalPresetsItem(objTier)

        eChannelType = GetGlobalPresetChannelType(objItemGlobalPresets, lngRecordNumber)

        ' The question comes before the reset, so a No answer leaves both the signalling and the
        ' channel or group untouched.
        If EntryHasSignalling(objItemGlobalPresets, lngRecordNumber) Then
            If eChannelType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups Then
                strMsg = TssResources.ChangingGroupsWillResetSignallingForThisAddressBookEntryToNone_Tk0_DoYouWantToContinue
            Else
                strMsg = TssResources.ChangingChannelsWillResetSignallingForThisAddressBookEntryToNone_Tk0_DoYouWantToContinue
            End If
            MbResult = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo _
              Or MsgBoxStyle.Information, System.Environment.NewLine)
            If MbResult <> MsgBoxResult.Yes Then
                Return False
            End If
            ResetSignallingToNone(objItemGlobalPresets, lngRecordNumber)
        End If

        ' The zone stays as stored; only the channel or group number is new.
        lngChangeZone = CInt(objItemGlobalPresets.Fields(cFIELD_GP_ZONE).ValueLong(lngRecordNumber))
        ' The network update decides the result. A zone and channel pair missing from the hidden
        ' channels item rejects the entry.
        Return UpdateNetworkId(objTier, lngChangeZone, lngValue, eChannelType, _
                objItemGlobalPresets, lngRecordNumber)
    End Function

    ''' <summary>
    ''' Looks up the channel behind a zone and a channel or group number, and stores its network ID
    ''' on the record. Returns False, leaving the network ID as it was, when the channel is not in
    ''' the hidden channels item or the channel type is neither channels nor groups.
    ''' </summary>
    Public Function UpdateNetworkId(ByVal objTier As Itier, ByVal lngZoneId As Integer, _
                  ByVal lngChanGroupNum As Integer, _
                  ByVal eChannelType As pscmgp_globalPresetsChannelType_t, _
                  ByVal globalPresets As IdbItem, _
                  ByVal lngRecordNr As Integer) As Boolean
        Dim lngChannelId As Integer
        Dim objItem As IdbItem
        Dim objProvider As Iprovider
        Dim lngNets As Integer
        Dim lngChanRec As Integer

        objProvider = objTier.CurrentProvider

        objItem = objProvider.Items(dsdbm_items_main.ditm_hidden_channels)
        Select Case eChannelType
            Case pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current, _
                    pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only

                ' A result of 0 is treated as no match.
                lngChanRec = objItem.FindMatch(New String() {cFIELD_ZONE_ID, "DSDBM_CHANNEL_CHANNEL_NUMBER"}, (New Object() {lngZoneId, lngChanGroupNum}), MatchType.mtFirst)

                If lngChanRec = 0 Then
                    Return False
                End If

                lngChannelId = objItem.Fields("ChannelIDTracker").ValueLong(lngChanRec)
            Case pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups
                lngChannelId = ChannelIDForGroup(objTier, lngChanGroupNum, lngZoneId)
            Case Else
                Return False
        End Select


        lngNets = NetworkIdOfChannel(lngChannelId, objTier)

        globalPresets.Fields(cFIELD_GP_NETWORK_ID).ValueLong(lngRecordNr) = lngNets
        Return True
    End Function

    ''' <summary>
    '''   Validates the Global Presets Items
    ''' </summary>
    Public Function FinalValidation(ByVal objTier As Itier) As Boolean
        ' Three passes. Bad signalling is reset to other. channels_Current entries lacking both
        ' status and sequence are deleted. Patch entries lacking a patch sequence become selcall.
        ' Each pass asks at most once, and after a Yes the rest of that pass is fixed without
        ' asking. A No or a blocking message returns False at once, leaving the changes of earlier
        ' passes in place.
        Dim intI As Integer
        Dim strMsg As String = String.Empty
        Dim blnSigTypeWarning As Boolean
        ' Works on the ditm_global_presets item directly, not on the tier-dependent item from
        ' GetGlobalPresetsItem.
        Dim objItemGlobalPresets As IdbItem = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)
        blnSigTypeWarning = False
        For intI = 1 To objItemGlobalPresets.RecordCount
            If Not SignallingCorrect(objItemGlobalPresets, intI, objTier) Then
                If Not blnSigTypeWarning Then
                    'This message is suppressed during import, 
                    'so currently called maximum of 2 times, but possibly 4 times 
                    'after enhancement GIN099908
                    strMsg = TssResources.OneOrMoreAddressBookEntriesHaveASignallingTypeSetButNoNewStatusOrAnIncorrectSequence_Tk0_DoYouWantTo
                    If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or _
                               MsgBoxStyle.Information, System.Environment.NewLine) _
                       <> MsgBoxResult.Yes Then
                        Return False
                    End If
                    blnSigTypeWarning = True
                End If
                objItemGlobalPresets.Fields(cFIELD_SIGNALLING_TYPE).ValueLong(intI) = _
                    CInt(pscvgp_globalPresetsSignallingType_t.pscvgp_other)

                objItemGlobalPresets.Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(intI) = String.Empty
                objItemGlobalPresets.Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(intI) = String.Empty
            End If
        Next intI


        blnSigTypeWarning = False
        ' Runs from the last record down because DeleteRecord shifts the numbers of the records
        ' after the deleted one.
        For intI = objItemGlobalPresets.RecordCount To 1 Step -1
            If Not ChannelTypeCorrect(objItemGlobalPresets, intI) Then
                If Not blnSigTypeWarning Then
                    ' this attempts to deal with a problem seen on T8300. That's too late.
                    ' It's a system data error and should have been picked up by validation
                    ' all the way through the app.
                    If objTier.CurrentProvider.Items.Exists(dsdbm_items_main.ditm_trimode_fk_cfg) Then
                        objTier.Messenger.MsgBox(TssResources.OneOrMoreAddressBookEntriesHaveTheChannelTypeSetToCurrentButNoNewStatusOrSequencePleaseFix, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                    'This message is suppressed during import, 
                    'so currently called only once, but possibly 2 times 
                    'after enhancement GIN099908
                    strMsg = TssResources.OneOrMoreAddressBookEntriesHaveTheChannelTypeSetToCurrentButNoNewStatusOrSequence_Tk0_DoYouWantToDel
                    If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, System.Environment.NewLine) <> MsgBoxResult.Yes Then
                        Return False
                    End If
                    blnSigTypeWarning = True
                End If
                ' Function keys are cleared first because DeleteFKeysUsingGP finds them through
                ' this record's name, which can no longer be read after DeleteRecord.
                DeleteFKeysUsingGP(objTier, intI)
                objItemGlobalPresets.DeleteRecord(intI)
            End If
        Next intI

        blnSigTypeWarning = False
        For intI = objItemGlobalPresets.RecordCount To 1 Step -1
            If Not PatchCorrect(objItemGlobalPresets, intI) Then
                ' A patch entry with neither a patch sequence nor a status cannot be turned into
                ' selcall, so validation stops without asking.
                If String.IsNullOrEmpty(objItemGlobalPresets.Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(intI)) Then
                    objTier.Messenger.MsgBox(TssResources.OneOrMoreAddressBookEntriesHaveTheSignallingTypeSetToPatchButNoSequence, MsgBoxStyle.Information)
                    Return False
                End If
                If Not blnSigTypeWarning Then
                    'This message is suppressed during import, 
                    'so currently called maximum of 2 times, but possibly 4 times 
                    'after enhancement GIN099908
                    ' this means there has been a selcall sequence specified, instead of patch (UQUO-61834)
                    strMsg = TssResources.ThereIsAnErrorWithOneOrMoreAddressBookEntriesTheSignallingTypeMustBeSelcallIfThereIsAStatusSelectedA
                    If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) <> MsgBoxResult.Yes Then
                        Return False
                    End If
                    blnSigTypeWarning = True
                End If
                ' Entries with a status but no patch sequence are switched to selcall, and their
                ' status is kept.
                objItemGlobalPresets.Fields(cFIELD_SIGNALLING_TYPE).ValueLong(intI) = CInt(pscvgp_globalPresetsSignallingType_t.pscvgp_selcall)
            End If
        Next intI

        ' refresh to show all the call strings in the grid
        Dim blnSave As Boolean

        ' Field change updates are forced on only for this refresh; the caller's setting is
        ' restored afterwards.
        blnSave = objTier.CurrentProvider.UpdateUIOnFieldChange
        Try
            objTier.CurrentProvider.UpdateUIOnFieldChange = True
            objTier.Messenger.RefreshGridByUIID("DSDBM_GLOBAL_PRESET_NAME")
        Finally
            ' make sure this is restored no matter what
            objTier.CurrentProvider.UpdateUIOnFieldChange = blnSave
        End Try


        Return True
    End Function

    ''' <summary>
    ''' Deletes from the FN_KEYS item, any Fkeys that use the given gp record
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="lngGPRecordNr">the gp record to be checked</param>
    Private Sub DeleteFKeysUsingGP(ByVal objTier As Itier, ByVal lngGPRecordNr As Integer)

        Dim intI As Integer
        Dim lngButtonValue As Integer
        Dim strBtnName As String = String.Empty
        Dim strParamName As String = String.Empty
        Dim strGPName As String
        Dim strButtonParam As String = String.Empty
        Dim strButtonParamValue As String = String.Empty

        strButtonParamValue = String.Empty

        ' The name is read by record number, so call this before the record is deleted or any
        ' records are renumbered.
        strGPName = objTier.CurrentProvider.Field("DSDBM_GLOBAL_PRESET_NAME").ValueString(lngGPRecordNr)

        With objTier.CurrentProvider
            ' do all the FKeys that use this GP
            For intI = 1 To .Items(dsdbm_items_main.ditm_fn_keys_buttons).RecordCount

                strBtnName = dsdbm_items_main.ditm_FN_KEYS & ".FunctionKey" & CStr(intI)
                lngButtonValue = CInt(.Field(strBtnName).ValueLong(1))

                If lngButtonValue = dsProgrammableActions_t.dsdbm_fn_key_proxy_gp Then

                    strButtonParam = ("FK" & CStr(intI) & "Parameter1")
                    strParamName = dsdbm_items_main.ditm_FN_KEYS & "." & strButtonParam
                    strButtonParamValue = .Field(strParamName).ValueString(1)

                    ' Keys are matched by name with a binary compare. A key naming an entry that
                    ' differs only in case is left alone.
                    If StrComp(strButtonParamValue, strGPName, CompareMethod.Binary) = 0 Then

                        'delete if gps no longer exist
                        lngButtonValue = 0
                        strButtonParamValue = "0"

                        .Field(strBtnName).ValueLong(1) = lngButtonValue
                        .Field(strParamName).ValueString(1) = strButtonParamValue
                    End If
                End If
            Next intI
        End With

    End Sub

    ''' <summary>
    ''' Returns whether the given Global Presets record has a consistent signalling type
    ''' and contents.
    ''' </summary>
    ''' <remarks>False if the signalling types and contents are incompatible; True otherwise.</remarks>
    Public Function SignallingCorrect(ByVal globalPresetsItem As IdbItem, _
            ByVal recordNumber As Integer, ByVal tier As Itier) As Boolean
        Dim strValue As String
        Dim strSequence As String

        ' Entries with signalling type other are always consistent. All others need a status or a
        ' call sequence, and any sequence must fit the Tx format of their signalling system.
        If globalPresetsItem.Fields(cFIELD_SIGNALLING_TYPE).ValueLong(recordNumber) _
          = pscvgp_globalPresetsSignallingType_t.pscvgp_other Then
            Return True
        End If
        strValue = globalPresetsItem.Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(recordNumber)
        strSequence = globalPresetsItem.Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(recordNumber)
        If strValue = String.Empty AndAlso strSequence = String.Empty Then
            Return False
        End If

        ' now check sequence
        If SequenceIncorrect(globalPresetsItem, recordNumber, tier) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the sequence does not conform. Only selcall entries that have a call
    ''' sequence are checked. An entry whose signalling system has no format record also counts as
    ''' conforming.
    ''' </summary>
    Public Overridable Function SequenceIncorrect(ByVal objItemGlobalPresets As IdbItem, ByVal lngGPRecordNr As Integer, ByVal objTier As Itier) As Boolean
        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t
        Dim strNewBurst As String = String.Empty
        Dim strNewCallerId As String = String.Empty
        Dim strNewTxCall As String = String.Empty
        Dim strNewCurrentValue As String = String.Empty

        If StrComp(objItemGlobalPresets.Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngGPRecordNr), "", _
                   CompareMethod.Binary) = 0 Then
            ' if there's no sequence, there's no sequence problem
            Return False
        End If


        eSignallingType = GetGlobalPresetSignallingType(objItemGlobalPresets, lngGPRecordNr)

        ' if Signalling is anything but Selcall, then the sequence will not conform
        If eSignallingType <> pscvgp_globalPresetsSignallingType_t.pscvgp_selcall Then
            Return False
        End If

        Dim lngSigSys As Integer = SigSysOfRecord(objItemGlobalPresets, lngGPRecordNr, objTier)

        Dim lngRec As Integer = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_network_signalling_formats).FindRecNumOfId("SignalSystemId", lngSigSys, ComVectorLib1.CVOptBase.optBaseOne)


        If lngRec = -1 Then
            Return False
        End If


        strNewCurrentValue = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_network_signalling_formats).Fields("DerivedTxFormat").ValueString(lngRec)
        Dim hasCallerID As Boolean
        Dim hasTxCall As Boolean
        ' Comparing a String with Nothing treats Nothing as an empty string. An empty or missing
        ' format therefore leaves both flags False, and the checks below then demand empty
        ' repeater and caller ID bursts.
        If strNewCurrentValue <> Nothing Then
            ' make sure that if the SigSys has a specific format, that the sequence in the AB conforms
            hasCallerID = InStr(1, strNewCurrentValue, "B", CompareMethod.Binary) <> 0
            hasTxCall = InStr(1, strNewCurrentValue, "C", CompareMethod.Binary) <> 0
        End If

        strNewBurst = objItemGlobalPresets.Fields("RepeaterBurstSeq").ValueString(lngGPRecordNr)
        strNewTxCall = objItemGlobalPresets.Fields("TXCallBurstSeq").ValueString(lngGPRecordNr)
        strNewCallerId = objItemGlobalPresets.Fields("CallerIDBurstSeq").ValueString(lngGPRecordNr)

        ' A "B" in the format sets hasCallerID, which requires a repeater burst. A "C" sets
        ' hasTxCall, which requires a caller ID burst. Without the letter, that burst must be
        ' empty. The TX call burst is always required, so format "BRC" needs all three bursts and
        ' "R" allows only the TX call burst.
        If hasCallerID Then
            ' Nothing and "" compare equal here, so either one counts as no burst.
            If strNewBurst = Nothing Then
                Return True
            End If
        Else
            If strNewBurst <> Nothing Then
                Return True
            End If
        End If
        If hasTxCall Then
            If strNewCallerId = Nothing Then
                Return True
            End If
        Else
            If strNewCallerId <> Nothing Then
                Return True
            End If
        End If
        If strNewTxCall = Nothing Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Only channels_Current entries are checked, and they need a status or a call sequence. Every
    ''' other channel type passes.
    ''' </summary>
    Private Function ChannelTypeCorrect(ByVal objItemGlobalPresets As IdbItem, ByVal lngRecordNr As Integer) As Boolean
        Dim strValue As String
        Dim strSequence As String

        If GetGlobalPresetChannelType(objItemGlobalPresets, lngRecordNr) = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current Then
            strValue = objItemGlobalPresets.Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngRecordNr)
            strSequence = objItemGlobalPresets.Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngRecordNr)
            If StrComp(strValue, "", CompareMethod.Binary) = 0 And StrComp(strSequence, "", CompareMethod.Binary) = 0 Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' False only for a line patch entry whose patch sequence is empty or Nothing.
    ''' </summary>
    Private Function PatchCorrect(ByVal objItemGlobalPresets As IdbItem, ByVal lngRecordNr As Integer) As Boolean
        If objItemGlobalPresets.Fields(cFIELD_SIGNALLING_TYPE).ValueLong(lngRecordNr) = pscvgp_globalPresetsSignallingType_t.pscvgp_line_patch Then
            Dim strSequence As String = objItemGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE").ValueString(lngRecordNr)
            If strSequence = Nothing Then Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Called from gridAdd function - associates the GP record number with the new AB record
    ''' </summary>
    ''' <param name="objItemAlphaLabels">alpha labels item</param>
    ''' <param name="objProvider">the provider</param>
    ''' <param name="lngSourceRecordNr">the new AB record number</param>
    ''' <returns>True if all ok</returns>
    Public Function AddNameLabelToRaw(ByVal objItemAlphaLabels As IdbItem, _
        ByVal objProvider As Iprovider, _
        ByVal lngSourceRecordNr As Integer) As Boolean

        Dim strName As String = objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngSourceRecordNr)
        ' The alpha label refers to its address book record by zero-based number, so 0 means
        ' record 1.
        Dim lngNewRecord As Integer = objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngSourceRecordNr) + 1

        ' just look after the name - update_uifn has done the rest
        objProvider.Items(dsdbm_items_main.ditm_global_presets).Fields("DSDBM_GLOBAL_PRESET_NAME").ValueString(lngNewRecord) = strName

        Return True
    End Function

    Public Function SetName(ByVal objProvider As Iprovider, _
      ByVal objTier As Itier) As Boolean

        Dim objItemGlobalPresets As IdbItem
        Dim lngNewRecord As Integer
        Dim strOldName As String = String.Empty
        Dim strPrefix As String
        Dim strLabel As String
        Dim strName As String = String.Empty

        objItemGlobalPresets = GetGlobalPresetsItem(objProvider)

        strLabel = TssResources.Address_Tk0_
        strPrefix = TssResources.Add_Tk0_

        ' The new entry is the last record. Its number is the record count, which is also the
        ' number shown in the default label.
        lngNewRecord = objItemGlobalPresets.RecordCount

        '***** create a new unique address book name *****
        strName = objTier.Messenger.Translate(strLabel, CStr(lngNewRecord))

        strOldName = gobjLocalTier.AlphaLabelUtil.GetNewLabel(lngNewRecord, _
            objItemGlobalPresets, _
            strName, _
            "DSDBM_GLOBAL_PRESET_NAME", _
            strLabel, _
            strPrefix, _
            lngNewRecord)

        objProvider.Field("DSDBM_GLOBAL_PRESET_NAME").ValueString(lngNewRecord) = strOldName

        Return True

    End Function

    ''' <summary>
    ''' Points each address book entry at its signalling data by storing a zero-based number in
    ''' DSDBM_GLOBAL_PRESET_REF_ITEM_ID. Entries that no row refers to keep their old value. When an
    ''' entry appears in more than one item, the item processed last wins.
    ''' </summary>
    Public Sub UpdateRecordNumbers(ByVal objTier As Itier)
        Dim lngPresetNr As Integer
        Dim intI As Integer
        Dim intJ As Integer
        Dim objItemTmp As IdbItem
        Dim objItemGP As IdbItem = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)
        Dim aryToDo As Integer() = New Integer() {dsdbm_items_main.ditm_selcall_call_format_sigsys, _
                dsdbm_items_main.ditm_patch_and_dtmf_sequence, dsdbm_items_main.ditm_dtmf_channel_presets}

        For intI = 0 To UBound(aryToDo)

            objItemTmp = objTier.CurrentProvider.Items(aryToDo(intI))

            For intJ = 1 To objItemTmp.RecordCount

                lngPresetNr = objItemTmp.Fields("GlobalPresetRecord").ValueLong(intJ)

                ' A GlobalPresetRecord of 0 means the row belongs to no entry.
                If lngPresetNr > 0 Then
                    If aryToDo(intI) = dsdbm_items_main.ditm_patch_and_dtmf_sequence Then
                        ' Patch entries are referenced by the sequence type offset from the fixed
                        ' format base, not by row, matching SetPatch. Entry 3 gets base + 2.
                        objItemGP.Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(lngPresetNr) = CInt((lngPresetNr - 1) + _
                          pscvtbl_selcall_tables_t.pscvdsd_TBL_SelcallFixedFormatBase)
                    Else
                        ' For the other items the reference is the row itself, zero-based, so row
                        ' 4 gives 3.
                        objItemGP.Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(lngPresetNr) = CInt(intJ - 1)
                    End If
                End If
            Next intJ

        Next intI

    End Sub

    ''' <summary>
    ''' Appends one alpha label per address book entry, in record order, and links the labels into a
    ''' circular list by zero-based label ID. With labels added at records 5, 6 and 7, the IDs are
    ''' 4, 5 and 6. The next links run 4 to 5 to 6 and back to 4, and the prev links run the other
    ''' way. A single entry links to itself. Nothing is added with the tri-mode function key
    ''' configuration, or when there are no entries.
    ''' </summary>
    Public Sub PopulateNameAlphaLabels(ByVal objTier As Itier)
        Dim lngFirstRec As Integer
        Dim lngLastRec As Integer
        Dim objItemAlphaLabels As IdbItem
        Dim intI As Integer
        Dim objItemGlobalPresets As IdbItem
        Dim objProvider As Iprovider

        objProvider = objTier.CurrentProvider

        objItemGlobalPresets = objProvider.Items(dsdbm_items_main.ditm_global_presets)
        objItemAlphaLabels = objProvider.Items(dsdbm_items_main.ditm_Alpha_Labels)

        lngFirstRec = -1
        lngLastRec = -1

        If objTier.CurrentProvider.Items.Exists(dsdbm_items_main.ditm_trimode_fk_cfg) = True Then
            Return
        End If
        With objItemGlobalPresets
            For intI = 1 To .RecordCount
                ' add a new alpha labels record
                Dim lngNewALRec As Integer
                lngNewALRec = objItemAlphaLabels.AddRecord
                If lngFirstRec = -1 Then
                    lngFirstRec = lngNewALRec
                    ' The global list pointer is set once, to the ID of the first label added.
                    objProvider.Items(dsdbm_items_main.ditm_global_list).Fields("DSDBM_GLOBAL_LIST_POINTER").ValueLong(8) = lngNewALRec - 1
                End If
                objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngNewALRec) = .Fields("DSDBM_GLOBAL_PRESET_NAME").ValueString(intI)
                objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_ID").ValueLong(lngNewALRec) = lngNewALRec - 1
                ' we're adding to a Global Presets FKey list
                objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngNewALRec) = 7

                objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngNewALRec) = intI - 1

                ' only one record at the mo
                objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngNewALRec) = lngNewALRec - 1
                objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngNewALRec) = lngNewALRec - 1
                If lngLastRec <> -1 Then
                    ' do P&N
                    objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngNewALRec) = lngLastRec - 1
                    objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngLastRec) = lngNewALRec - 1
                End If
                ' check for last record
                If intI = .RecordCount Then
                    ' On the last entry the ring is closed: the first label's prev points to this
                    ' one, and this one's next points to the first.
                    objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngFirstRec) = lngNewALRec - 1
                    objItemAlphaLabels.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngNewALRec) = lngFirstRec - 1
                End If

                ' CreateAlphaLabelRefs runs after the label exists, because the references store
                ' the label's zero-based ID.
                lngLastRec = lngNewALRec
                ' add presetcall label refs and dtmf patch seq label refs
                CreateAlphaLabelRefs(objProvider, intI, lngNewALRec)

            Next intI
        End With

    End Sub

    ''' <summary>
    ''' Adds references in the selcall call format item to a particular alpha label
    ''' and in the patch and DTMF sequence item
    ''' </summary>
    ''' <param name="objProvider">The active provider object</param>
    ''' <param name="lngGPRecrd">The global presets record that is being selected from</param>
    ''' <param name="lngALRecord">The alpha label record that is being added</param>
    Private Sub CreateAlphaLabelRefs(ByVal objProvider As Iprovider, _
            ByVal lngGPRecrd As Integer, _
            ByVal lngALRecord As Integer)
        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t
        Dim objItemGlobalPresets As IdbItem
        Dim intJ As Integer
        Dim intPresetRec As Integer


        objItemGlobalPresets = objProvider.Items(dsdbm_items_main.ditm_global_presets)

        eSignallingType = (GetGlobalPresetSignallingType(objItemGlobalPresets, lngGPRecrd))

        Select Case eSignallingType
            Case pscvgp_globalPresetsSignallingType_t.pscvgp_selcall
                ' set the alpha label ref in the selcall call format item
                If StrComp(objItemGlobalPresets.Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngGPRecrd), "", CompareMethod.Binary) <> 0 Then
                    ' DSDBM_GLOBAL_PRESET_REF_ITEM_ID must already hold the zero-based row of the
                    ' entry's selcall call format record, as UpdateRecordNumbers sets it.
                    intPresetRec = objItemGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(lngGPRecrd)

                    objProvider.Field(dsdbm_items_main.ditm_selcall_call_format_sigsys & ".DSDBM_PRESET_CALL_LABEL_REF").ValueLong(intPresetRec + 1) = lngALRecord - 1
                End If
            Case pscvgp_globalPresetsSignallingType_t.pscvgp_line_patch
                ' set the alpha label ref in the patch and DTMF sequence item
                With objProvider.Field(dsdbm_items_main.ditm_patch_and_dtmf_sequence & ".GlobalPresetRecord")
                    ' The patch row is found through its GlobalPresetRecord back link, which holds
                    ' the one-based address book record number.
                    For intJ = 1 To .RecordCount
                        If .ValueLong(intJ) = lngGPRecrd Then
                            Exit For
                        End If
                    Next intJ
                End With

                objProvider.Field(dsdbm_items_main.ditm_patch_and_dtmf_sequence & ".DSDBM_DTMF_PATCH_SEQ_LABEL_REF").ValueLong(intJ) = lngALRecord - 1
        End Select

    End Sub

    ''' <summary>
    ''' Fills a combo box with the zones that can be selected for the given GP record
    ''' </summary>
    ''' <param name="objProvider">The provider object</param>
    ''' <param name="xComboItems">The combo box items to fill</param>
    ''' <param name="lngRecordNr">The GP record number that is being edited</param>
    Public Sub GetZones(ByVal objProvider As Iprovider, ByVal xComboItems As System.Collections.Generic.List(Of String), _
              ByVal lngRecordNr As Integer)
        ' Only whether the entry is a group entry is passed on to the zone list.
        Dim blnGroups As Boolean = (GetGlobalPresetsItem(objProvider).Fields(cFIELD_CHANNEL_TYPE).ValueLong(lngRecordNr) = _
            pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups)

        gobjLocalTier.ZoneUtilities.GetZones(objProvider, xComboItems, blnGroups, False, False, False)
    End Sub

    ''' <summary>
    ''' Fills a combo box UNIQUELY with all the selcall Or dtmf statuses that aren't already used
    ''' </summary>
    ''' <param name="objTier">The tier object - to get at the messenger</param>
    ''' <param name="Provider">The provider object, to populate the combo</param>
    ''' <param name="lngRecordNumber">The GP record number that is being edited</param>
    ''' <param name="xComboItems">The combo box object that is associated with the current GP record</param>
    Public Sub GetNewStatuses(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal lngRecordNumber As Integer, _
              ByVal xComboItems As System.Collections.Generic.List(Of String))
        Dim lngTempRec As Integer
        Dim intTempArray() As Integer
        Dim lngTempRec2 As Integer
        Dim objItemGlobalPresets As IdbItem
        Dim strFormat As String = String.Empty
        Dim intRepFlag As Integer
        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t
        Dim lngTempRec4 As Integer
        Dim x As Integer
        Dim intMaxStatus As Integer
        Dim strMsg As String = String.Empty
        Dim strValidation As String = String.Empty

        objItemGlobalPresets = GetGlobalPresetsItem(Provider)

        With objItemGlobalPresets
            ' The list always starts with an empty item so the status can be cleared. It stays
            ' that way for entries that are neither selcall nor patch, for channels whose network
            ' is not selcall, and when the format record is missing.
            xComboItems.Clear()
            xComboItems.Add(String.Empty)
            If .RecordCount > 0 Then

                eSignallingType = GetGlobalPresetSignallingType(objItemGlobalPresets, lngRecordNumber)

                If eSignallingType = pscvgp_globalPresetsSignallingType_t.pscvgp_selcall Or eSignallingType = pscvgp_globalPresetsSignallingType_t.pscvgp_line_patch Then
                    lngTempRec = ChannelIDOfRecord(objItemGlobalPresets, lngRecordNumber, objTier)

                    If CType(SignallingTypeOfChannelID(lngTempRec, objTier), cpcvnw_networkType_t) _
                      <> cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK Then
                        Exit Sub
                    End If
                    Dim lngSigSys As Integer = SigSysOfRecord(objItemGlobalPresets, lngRecordNumber, objTier)

                    lngTempRec4 = Provider.Items(dsdbm_items_main.ditm_network_signalling_formats).FindRecNumOfId( _
                    "SignalSystemId", lngSigSys, ComVectorLib1.CVOptBase.optBaseOne)

                    If lngTempRec4 = -1 Then
                        strMsg = TssResources.SelcallRecordNumberNotSet
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If

                    strFormat = Provider.Field("TxFormat_t9k").ValueString(lngTempRec4)
                    strValidation = Provider.Field("TxFormat_t9k").Validation

                    Dim arrNumbers() As Integer = Nothing
                    Dim arrQty() As Integer = Nothing
                    Dim arrLength() As Integer = Nothing
                    FormatCount(strFormat, strValidation, arrNumbers, arrQty, arrLength)
                    ' FormatCount reports a quantity at the position of "S" in the validation
                    ' string, and that quantity decides the range. 1 offers statuses 0 to 15, 2
                    ' offers 0 to 99, and anything else offers none.
                    intRepFlag = arrQty(InStr(1, strValidation, "S"))

                    '************ Get All Selcall formats for this Selcall channel ************

                    lngTempRec2 = 0
                    ReDim intTempArray(0)
                    ' Values that this signalling system uses as escape codes are collected so
                    ' they are left out of the list.
                    For x = 1 To Provider.Items(dsdbm_items_main.ditm_sigsys_selcall_escape_codes).RecordCount
                        If Provider.Field(dsdbm_items_main.ditm_sigsys_selcall_escape_codes & _
                          ".SignalSystemId").ValueLong(x) = lngSigSys Then
                            lngTempRec2 = lngTempRec2 + 1
                            ReDim Preserve intTempArray(lngTempRec2)
                            intTempArray(lngTempRec2) = Provider.Field(dsdbm_items_main.ditm_sigsys_selcall_escape_codes & ".Value").ValueLong(x)
                        End If
                    Next x

                    Select Case intRepFlag
                        Case 1 : intMaxStatus = 16
                        Case 2 : intMaxStatus = 100
                        Case Else : intMaxStatus = 0
                    End Select
                    If intMaxStatus > 0 Then
                        Dim bftemp As Boolean
                        Dim lngCount As Integer = 0
                        For x = 0 To intMaxStatus - 1
                            bftemp = False
                            For lngTempRec2 = 1 To UBound(intTempArray)
                                If intTempArray(lngTempRec2) = x Then
                                    bftemp = True
                                    Exit For
                                End If
                            Next lngTempRec2
                            If Not bftemp Then
                                lngCount = lngCount + 1
                                xComboItems.Add(CStr(x))
                            End If
                        Next x
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fills a combo box with all the bursts of a certain type that are valid
    ''' for a given global presets record.
    ''' </summary>
    ''' <param name="objTier">The tier object - to get at the messenger</param>
    ''' <param name="Provider">The provider object, to populate the combo</param>
    ''' <param name="strUIID">The grid cell's string ID - to know which burst</param>
    ''' <param name="lngRecordNumber">The GP record number that is being edited</param>
    ''' <param name="xComboItems">The combo box object that is associated with the current GP record</param>
    Public Sub GetBursts(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal strUIID As String, ByVal lngRecordNumber As Integer, _
                         ByVal xComboItems As System.Collections.Generic.List(Of String))
        Dim lngTempRec As Integer
        Dim objItemGlobalPresets As IdbItem
        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t

        ' Record 0 means no row is selected, so the combo is left as it is.
        If lngRecordNumber = 0 Then
            Exit Sub
        End If

        objItemGlobalPresets = GetGlobalPresetsItem(Provider)

        eSignallingType = GetGlobalPresetSignallingType(objItemGlobalPresets, lngRecordNumber)

        lngTempRec = ChannelIDOfRecord(objItemGlobalPresets, lngRecordNumber, objTier)

        Select Case strUIID
            Case "DSDBM_GLOBAL_PRESET_REPEATER_BURST", "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST", _
                "DSDBM_GLOBAL_PRESET_TX_CALL_BURST", "DSDBM_GLOBAL_PRESET_STATUS_BURST"
                If eSignallingType = pscvgp_globalPresetsSignallingType_t.pscvgp_selcall Then
                    GetSelcallPreset(objTier, strUIID, lngTempRec, xComboItems)
                End If
            Case "DSDBM_GLOBAL_PRESET_LINE_CAPTURE", "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE", "DSDBM_GLOBAL_PRESET_LINE_RELEASE"
                'do nothing - the captured sequence is always done from the preset to a user-defined
            Case "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE"
                If eSignallingType = pscvgp_globalPresetsSignallingType_t.pscvgp_dtmf Then
                    ' get the dtmf preset sequence comboitems
                    GetDTMFPreset(objTier, objItemGlobalPresets, lngRecordNumber, xComboItems)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Fills a combo box with all the channels/groups that can be associated with the 
    ''' current Global Preset record.  (In accordance with GIN99030)
    ''' </summary>
    ''' <param name="objTier">The tier object - to get at the messenger</param>
    ''' <param name="Provider">The provider object, to populate the combo</param>
    ''' <param name="lngRecordNumber">The GP record number that is being edited</param>
    ''' <param name="xComboItems">The combo box object that is associated with the current GP record</param>
    Public Sub GetDefaultChannels(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal lngRecordNumber As Integer, _
              ByVal xComboItems As System.Collections.Generic.List(Of String))
        Dim lngZoneID As Integer
        Dim objItemGlobalPresets As IdbItem
        Dim eChannelType As pscmgp_globalPresetsChannelType_t

        objItemGlobalPresets = GetGlobalPresetsItem(Provider)

        If objItemGlobalPresets.RecordCount > 0 Then

            eChannelType = GetGlobalPresetChannelType(objItemGlobalPresets, lngRecordNumber)

            lngZoneID = objItemGlobalPresets.Fields(cFIELD_GP_ZONE).ValueLong(lngRecordNumber)

            gobjLocalTier.ChannelUtils.GetChannelsOrGroupsInZone(objTier, Provider, lngZoneID, eChannelType, xComboItems, False)

        End If


    End Sub

    ''' <summary>
    ''' This function loads certain Global Presets fields as "virtual" fields
    ''' </summary>
    ''' <param name="Provider">The active Provider Object.</param>
    ''' <param name="objTier">The current tier</param>
    Public Sub LoadVirtualFields(ByVal Provider As Iprovider, ByVal objTier As Itier)
        Dim lngStatusValue As Integer
        Dim objItem As IdbItem
        Dim objItemGlobalPresets As IdbItem
        Dim intRecordNr As Integer
        Dim strSequence As String = String.Empty
        Dim lngTempRec As Integer
        Dim eChannelType As pscmgp_globalPresetsChannelType_t
        Dim lngCIBchannel As Integer
        Dim lngChanGroupNum As Integer
        Dim objItemCIB As IdbItem
        Dim lngCibRec As Integer
        Dim lngChan2 As Integer
        Dim lngNetworkRec As Integer
        Dim lngZoneId As Integer
        Dim lngRptIndex As Integer
        Dim lngCallerIDIndex As Integer
        Dim lngTxCallIndex As Integer
        Dim lngStatusIndex As Integer
        Dim lngSeqType As Integer
        Dim objItemGroup As IdbItem

        ' Fills the editable (virtual) fields from the stored ones. WriteVirtualValuesToRaw does
        ' the reverse.
        objItemGlobalPresets = Provider.Items(dsdbm_items_main.ditm_global_presets)

        With objItemGlobalPresets

            For intRecordNr = 1 To .RecordCount

                ' The default channel is stored zero-based, so a stored 0 means record 1 of the
                ' channel info blocks or groups item.
                lngCIBchannel = .Fields(cFIELD_DEFAULT_CHANNEL).ValueLong(intRecordNr) + 1

                ' populate the signalling type virtual field
                eChannelType = GetGlobalPresetChannelType(objItemGlobalPresets, intRecordNr)

                lngStatusValue = CInt(.Fields("DSDBM_GLOBAL_PRESET_STATUS_VALUE").ValueLong(intRecordNr))

                ' Status values above 99 mean "no status". WriteVirtualValuesToRaw stores 100 for
                ' an empty status, and that value comes back here as an empty field.
                If lngStatusValue > 99 Then
                    ' load as empty field
                    .Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(intRecordNr) = String.Empty
                Else
                    .Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(intRecordNr) = lngStatusValue.ToString
                End If
                ' populate the channel/group and network virtual fields
                Select Case eChannelType
                    Case pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current, pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only
                        objItemCIB = Provider.Items(dsdbm_items_main.ditm_channel_info_blocks)

                        lngChanGroupNum = Provider.Items(dsdbm_items_main.ditm_channel_info_blocks).Fields(cFIELD_CIB_CHANNEL_NR).ValueLong(lngCIBchannel)

                        .Fields(cFIELD_GP_CHAN_GROUP).ValueLong(intRecordNr) = lngChanGroupNum

                        lngZoneId = objItemCIB.Fields(cFIELD_CIB_ZONE_ID).ValueLong(lngCIBchannel)
                        lngCibRec = CInt(Provider.Field(dsdbm_items_main.ditm_channel_info_blocks & _
                                      ".CibChannelRec").ValueLong(lngCIBchannel) + 1)

                        lngNetworkRec = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, lngCibRec, dsdbm_items_main.ditm_channels)
                        .Fields(cFIELD_GP_NETWORK_ID).ValueLong(intRecordNr) = Provider.Items(dsdbm_items_main.ditm_channel_profiles).Fields("NetworkIDTracker").ValueLong(lngNetworkRec)
                    Case pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups
                        objItemGroup = Provider.Items(dsdbm_items_main.ditm_groups)
                        ' A stored group index past the end is clamped to the last group.
                        If lngCIBchannel > objItemGroup.RecordCount Then
                            lngCIBchannel = objItemGroup.RecordCount
                        End If
                        lngChan2 = objItemGroup.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngCIBchannel)

                        .Fields(cFIELD_GP_CHAN_GROUP).ValueLong(intRecordNr) = lngChan2

                        lngZoneId = objItemGroup.Fields(cFIELD_ZONE_ID).ValueLong(lngCIBchannel)
                End Select
                .Fields(cFIELD_GP_ZONE).ValueLong(intRecordNr) = lngZoneId

                If .Fields(cFIELD_SIGNALLING_TYPE).ValueLong(intRecordNr) = pscvgp_globalPresetsSignallingType_t.pscvgp_dtmf Then
                    ' For DTMF the reference is the zero-based row in the DTMF channel presets
                    ' item.
                    lngTempRec = .Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(intRecordNr)
                    strSequence = Provider.Field(dsdbm_items_main.ditm_dtmf_channel_presets & _
                                      ".DTMFChannelPresetSequenceUI").ValueString(lngTempRec + 1)
                    .Fields("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE").ValueString(intRecordNr) = strSequence
                    .Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(intRecordNr) = strSequence
                End If
            Next

            ' get the Virtual (UI controlled) Fields (UIFN) from the various item
            objItem = Provider.Items(dsdbm_items_main.ditm_selcall_call_format_sigsys)
            For lngTempRec = 1 To objItem.RecordCount
                lngSeqType = objItem.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(lngTempRec)
                ' Sequence types 121 to 220 belong to address book entries. Type 121 is entry 1
                ' and type 220 is entry 100, the reverse of the entry number + base - 1 written by
                ' SetSelcallSequence and SetPatch.
                If (lngSeqType >= 121) And (lngSeqType <= 220) Then
                    lngRptIndex = objItem.Fields(cFIELD_PRESET_RPT_INDEX).ValueLong(lngTempRec)
                    ' Stored burst indices are zero-based rows of the burst sequence item; +1
                    ' turns them into record numbers.
                    lngRptIndex = lngRptIndex + 1
                    lngCallerIDIndex = objItem.Fields(cFIELD_PRESET_CALLER_ID_INDEX).ValueLong(lngTempRec)
                    lngCallerIDIndex = lngCallerIDIndex + 1
                    lngTxCallIndex = objItem.Fields(cFIELD_PRESET_TXCALL_INDEX).ValueLong(lngTempRec)
                    lngTxCallIndex = lngTxCallIndex + 1
                    lngStatusIndex = objItem.Fields(cFIELD_PRESET_STATUS_INDEX).ValueLong(lngTempRec)
                    lngStatusIndex = lngStatusIndex + 1

                    intRecordNr = lngSeqType - 121 + 1
                    ' Row 1 of the burst sequence item is never loaded. GetBurstindexOf stores 0
                    ' both for "no burst" and for row 1, so after +1 both show up as 1, and
                    ' GetSelcallPreset never offers row 1 anyway.
                    With Provider.Field(dsdbm_items_main.ditm_burst_sequence & ".UGBurstSeq")
                        ' good enough code to not waste time indexing if index is 1
                        ' model seems to use 0 or 1 for empty value
                        If lngRptIndex > 1 Then
                            objItemGlobalPresets.Fields("RepeaterBurstSeq").ValueString(intRecordNr) = .ValueString(lngRptIndex)
                        End If
                        If lngCallerIDIndex > 1 Then
                            objItemGlobalPresets.Fields("CallerIDBurstSeq").ValueString(intRecordNr) = .ValueString(lngCallerIDIndex)
                        End If
                        If lngTxCallIndex > 1 Then
                            objItemGlobalPresets.Fields("TXCallBurstSeq").ValueString(intRecordNr) = .ValueString(lngTxCallIndex)
                        End If

                        If lngStatusIndex > 1 Then
                            objItemGlobalPresets.Fields("StatusBurstSeq").ValueString(intRecordNr) = .ValueString(lngStatusIndex)
                        End If
                    End With

                    ' Rebuilt after the bursts are loaded, because the call sequence is assembled
                    ' from them.
                    UpdateCallSequence(objItemGlobalPresets, objTier, intRecordNr)
                End If
            Next

            ' do Line Capture, Patch Seq and Line Release
            objItem = Provider.Items(dsdbm_items_main.ditm_patch_and_dtmf_sequence)
            For lngTempRec = 1 To objItem.RecordCount
                lngSeqType = objItem.Fields("DTMFPatchSeqSequenceType").ValueLong(lngTempRec)
                If (lngSeqType >= 121) And (lngSeqType <= 220) Then
                    intRecordNr = lngSeqType - 121 + 1

                    ' Patch sequences are stored as tone lists and shown as text. SetPatch
                    ' converts them back with SequenceToTones.
                    objItemGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_LINE_CAPTURE").ValueString(intRecordNr) = _
                        gobjLocalTier.DTMF.TonesToSequence(DorteTia.VB6Library.VB6SpecialMethods.ByVal6(objItem.Fields("DTMFPatchSeqLineCapturedSeq").ValueNumList(lngTempRec)))

                    objItemGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE").ValueString(intRecordNr) = _
                        gobjLocalTier.DTMF.TonesToSequence(DorteTia.VB6Library.VB6SpecialMethods.ByVal6(objItem.Fields("DTMFPatchSeqSequence").ValueNumList(lngTempRec)))

                    objItemGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_LINE_RELEASE").ValueString(intRecordNr) = _
                        gobjLocalTier.DTMF.TonesToSequence(DorteTia.VB6Library.VB6SpecialMethods.ByVal6(objItem.Fields("DTMFPatchSeqLineReleaseSeq").ValueNumList(lngTempRec)))

                    UpdateCallSequence(objItemGlobalPresets, objTier, intRecordNr)

                End If
            Next


        End With


    End Sub

    ''' <summary>
    ''' Updates the Call Sequence in the Global Presets Item 
    ''' </summary>
    ''' <param name="globalPresetsItem">The Global Presets Item</param>
    ''' <param name="objTier">The Tier object</param>
    ''' <param name="lngGlobalPresetRecNo">The Global Presets record that need the call Sequence updated</param>
    Private Sub UpdateCallSequence(ByVal globalPresetsItem As IdbItem, ByVal objTier As Itier, ByVal lngGlobalPresetRecNo As Integer)
        Dim strBurst As String = String.Empty
        Dim strSequence As String
        With globalPresetsItem
            ' Builds the text shown as the call sequence from the parts that belong to the entry's
            ' signalling type. Other types leave the call sequence unchanged.
            Select Case .Fields(cFIELD_SIGNALLING_TYPE).ValueLong(lngGlobalPresetRecNo)
                Case pscvgp_globalPresetsSignallingType_t.pscvgp_selcall
                    strSequence = SelcallSequence(objTier, globalPresetsItem, lngGlobalPresetRecNo)
                    .Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngGlobalPresetRecNo) = strSequence

                Case pscvgp_globalPresetsSignallingType_t.pscvgp_line_patch
                    ' Non-empty parts are joined with the separator and any trailing separator is
                    ' dropped. Capture "12", patch "" and release "34" give "12-34"; all three
                    ' empty give an empty sequence.
                    strBurst = .Fields("DSDBM_GLOBAL_PRESET_LINE_CAPTURE").ValueString(lngGlobalPresetRecNo)
                    If Not String.IsNullOrEmpty(strBurst) Then
                        strSequence = strSequence & strBurst & cBURST_SEPARATOR
                    End If
                    strBurst = .Fields("DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE").ValueString(lngGlobalPresetRecNo)
                    If Not String.IsNullOrEmpty(strBurst) Then
                        strSequence = strSequence & strBurst & cBURST_SEPARATOR
                    End If
                    strBurst = .Fields("DSDBM_GLOBAL_PRESET_LINE_RELEASE").ValueString(lngGlobalPresetRecNo)
                    If Not String.IsNullOrEmpty(strBurst) Then
                        strSequence = strSequence & strBurst
                    End If
                    If StrComp(Microsoft.VisualBasic.Right(strSequence, 1), cBURST_SEPARATOR, 0) = 0 Then
                        strSequence = Left(strSequence, Len(strSequence) - 1)
                    End If
                    .Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngGlobalPresetRecNo) = strSequence

                Case pscvgp_globalPresetsSignallingType_t.pscvgp_dtmf
                    strSequence = .Fields("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE").ValueString(lngGlobalPresetRecNo)
                    If strSequence = Nothing Then
                        .Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngGlobalPresetRecNo) = String.Empty
                        Exit Select
                    End If
                    .Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngGlobalPresetRecNo) = strSequence

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Writes the virtual fields back to raw fields for GlobalPresets and its associated items.
    ''' </summary>
    Public Sub WriteVirtualValuesToRaw(ByVal objTier As Itier, ByVal Provider As Iprovider)
        Dim objItemTmp As IdbItem

        Dim lngTempRec As Integer
        Dim lngTempRec2 As Integer
        Dim objItemGlobalPresets As IdbItem
        Dim lngGroupNum As Integer
        Dim lngChannelO As Integer
        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t
        Dim eChannelType As pscmgp_globalPresetsChannelType_t
        Dim lngSeqType As Integer
        Dim lngZone As Integer
        Dim strStatusvalue As String = String.Empty
        Dim lngGlobalChannelID As Integer


        objItemGlobalPresets = Provider.Items(dsdbm_items_main.ditm_global_presets)

        ' Every address book row in the selcall call format item (types 121 to 220) is removed
        ' here and re-added below by SetSelcallSequence, so those rows always follow the current
        ' entries. Deleting runs backwards so the remaining row numbers stay valid.
        objItemTmp = Provider.Items(dsdbm_items_main.ditm_selcall_call_format_sigsys)
        For lngTempRec = objItemTmp.RecordCount To 1 Step -1
            lngSeqType = objItemTmp.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(lngTempRec)
            If (lngSeqType >= 121) And (lngSeqType <= 220) Then
                objItemTmp.DeleteRecord(lngTempRec)
            End If
        Next lngTempRec

        For lngTempRec = 1 To objItemGlobalPresets.RecordCount

            lngZone = objItemGlobalPresets.Fields(cFIELD_GP_ZONE).ValueLong(lngTempRec)

            lngGroupNum = objItemGlobalPresets.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngTempRec)

            eChannelType = GetGlobalPresetChannelType(objItemGlobalPresets, lngTempRec)

            strStatusvalue = objItemGlobalPresets.Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngTempRec)

            ' An empty status is stored as 100, which LoadVirtualFields reads back as empty. Any
            ' other text must parse as an integer, or Integer.Parse throws a FormatException.
            If StrComp(strStatusvalue, "", CompareMethod.Binary) = 0 Then
                ' no status value yet
                objItemGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_STATUS_VALUE").ValueLong(lngTempRec) = 100
            Else
                objItemGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_STATUS_VALUE").ValueLong(lngTempRec) = Integer.Parse(strStatusvalue)
            End If

            Select Case eChannelType
                Case pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current, pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only
                    ' FindCibRec gives a zero-based record. It is stored as is, and read here with
                    ' +1.
                    lngChannelO = gobjLocalTier.CibTable.FindCibRec(objTier, lngZone, lngGroupNum, ComVectorLib1.CVOptBase.optBaseZero)

                    lngGlobalChannelID = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_channel_info_blocks).Fields("CibChannelID").ValueLong(lngChannelO + 1)
                    objItemGlobalPresets.Fields(cFIELD_DEFAULT_CHANNEL).ValueLong(lngTempRec) = lngChannelO

                Case pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups
                    lngGlobalChannelID = ChannelIDForGroup(objTier, lngGroupNum, lngZone)
                    lngTempRec2 = Provider.Items(dsdbm_items_main.ditm_groups).FindMatch(New String() {cFIELD_ZONE_ID, "DSDBM_GROUP_GROUP_NUMBER_UI"}, _
                      New Object() {lngZone, lngGroupNum}, MatchType.mtFirst)
                    ' A group entry's default channel is stored as the zero-based row of the
                    ' groups item matched on zone and group number.
                    objItemGlobalPresets.Fields(cFIELD_DEFAULT_CHANNEL).ValueLong(lngTempRec) = lngTempRec2 - 1
            End Select
            eSignallingType = GetGlobalPresetSignallingType(objItemGlobalPresets, lngTempRec)
            Select Case eSignallingType
                Case pscvgp_globalPresetsSignallingType_t.pscvgp_selcall
                    ' The channel ID lets SetSelcallSequence find the signalling system the bursts
                    ' belong to.
                    SetSelcallSequence(objTier, objItemGlobalPresets, lngTempRec, lngGlobalChannelID)

                Case pscvgp_globalPresetsSignallingType_t.pscvgp_line_patch
                    SetPatch(objTier, objItemGlobalPresets, lngTempRec)

                Case pscvgp_globalPresetsSignallingType_t.pscvgp_dtmf
                    SetDTMF(objTier, objItemGlobalPresets, lngTempRec)
                Case Else
                    ' nothing
            End Select
        Next lngTempRec
    End Sub

    ''' <summary>
    '''   Writes the raw Patch & DTMF Sequence field.
    ''' </summary>
    ''' <param name="objTier">  The active tier object</param>
    ''' <param name="globalPresets">  The global presets item</param>
    ''' <param name="lngGlobalPresetRecNo">  The global presets record</param>
    Private Sub SetPatch(ByVal objTier As Itier, _
                         ByVal globalPresets As IdbItem, _
                         ByVal lngGlobalPresetRecNo As Integer)
        Dim lngTempRec As Integer
        Dim objItem As IdbItem

        objItem = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_patch_and_dtmf_sequence)

        ' A new row is added for every patch entry written.
        lngTempRec = objItem.AddRecord
        With objItem
            .Fields("DTMFPatchSeqNetworkID").ValueLong(lngTempRec) = _
                    globalPresets.Fields(cFIELD_GP_NETWORK_ID).ValueLong(lngGlobalPresetRecNo)

            ' Sequence type and reference are both entry number + base - 1, the mapping that
            ' LoadVirtualFields and UpdateRecordNumbers use. Entry 1 gets the base itself.
            .Fields("DTMFPatchSeqSequenceType").ValueLong(lngTempRec) = _
                lngGlobalPresetRecNo + pscvtbl_selcall_tables_t.pscvdsd_TBL_SelcallFixedFormatBase - 1

            .Fields("DTMFPatchSeqSequence").ValueNumList(lngTempRec) = _
                gobjLocalTier.DTMF.SequenceToTones(globalPresets.Fields("DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE").ValueString(lngGlobalPresetRecNo))

            .Fields("DTMFPatchSeqLineCapturedSeq").ValueNumList(lngTempRec) = _
                gobjLocalTier.DTMF.SequenceToTones(globalPresets.Fields("DSDBM_GLOBAL_PRESET_LINE_CAPTURE").ValueString(lngGlobalPresetRecNo))


            .Fields("DTMFPatchSeqLineReleaseSeq").ValueNumList(lngTempRec) = _
                gobjLocalTier.DTMF.SequenceToTones(globalPresets.Fields("DSDBM_GLOBAL_PRESET_LINE_RELEASE").ValueString(lngGlobalPresetRecNo))
        End With
        globalPresets.Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(lngGlobalPresetRecNo) = _
          CInt(lngGlobalPresetRecNo - 1 + _
          pscvtbl_selcall_tables_t.pscvdsd_TBL_SelcallFixedFormatBase)

        ' The one-based back link lets CreateAlphaLabelRefs and UpdateRecordNumbers find this row.
        objItem.Fields("GlobalPresetRecord").ValueLong(lngTempRec) = lngGlobalPresetRecNo

    End Sub

    ''' <summary>
    '''   Writes the raw DTMF Preset Sequence field.
    ''' </summary>
    ''' <param name="objTier">  The active tier object</param>
    ''' <param name="globalPresets">  The global presets item</param>
    ''' <param name="lngGlobalPresetRecNo">  The global presets record</param>
    Private Sub SetDTMF(ByVal objTier As Itier, ByVal globalPresets As IdbItem, _
              ByVal lngGlobalPresetRecNo As Integer)
        Dim lngTempRec As Integer
        Dim lngFoundRec As Integer
        Dim strSequence As String = String.Empty
        Dim lngSigSys As Integer
        Dim objProvider As Iprovider

        objProvider = objTier.CurrentProvider
        lngSigSys = SigSysOfRecord(globalPresets, lngGlobalPresetRecNo, objTier)
        ' The entry holds the sequence text, not the row, so the row is found again by signalling
        ' system and exact text.
        strSequence = globalPresets.Fields("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE").ValueString(lngGlobalPresetRecNo)
        ' we have to find the dtmf preset record to associate it with the GP record...

        For lngTempRec = 1 To objProvider.Items(dsdbm_items_main.ditm_dtmf_channel_presets).RecordCount
            If objProvider.Field(dsdbm_items_main.ditm_dtmf_channel_presets & _
                  ".DTMFChannelPresetSeqSigSysID").ValueLong(lngTempRec) = _
               lngSigSys Then
                If StrComp(strSequence, objProvider.Field(dsdbm_items_main.ditm_dtmf_channel_presets & _
                  ".DTMFChannelPresetSequenceUI").ValueString(lngTempRec), CompareMethod.Binary) = 0 Then
                    lngFoundRec = lngTempRec
                    Exit For
                End If
            End If
        Next lngTempRec

        ' When no preset matches, the reference and the back link keep their old values.
        If lngFoundRec > 0 Then
            globalPresets.Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(lngGlobalPresetRecNo) = _
                lngFoundRec - 1

            objProvider.Field(dsdbm_items_main.ditm_dtmf_channel_presets & _
              ".GlobalPresetRecord").ValueLong(lngFoundRec) = lngGlobalPresetRecNo
        End If
    End Sub

    ''' <summary>
    ''' Fills a combo box with the selcall bursts of the type given by the UIID
    ''' that are defined for the signalling system of the given channel
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="UIID">The grid cell's string ID - to know which burst</param>
    ''' <param name="lngChannelId">The channel ID of the GP record</param>
    ''' <param name="xComboItems">The combo box items to fill</param>
    Private Sub GetSelcallPreset(ByVal objTier As Itier, ByVal UIID As String, ByVal lngChannelId As Integer, _
              ByVal xComboItems As System.Collections.Generic.List(Of String))
        Dim lngMatches() As Integer = Nothing
        Dim eBurstType As eFixedFormatBurstType
        Dim intI As Integer
        Dim lngSigSys As Integer
        Dim objProvider As Iprovider
        Dim strMsg As String = String.Empty
        Dim vBursts As ComVectorLib1.VString

        xComboItems.Clear()
        xComboItems.Add(String.Empty)

        Select Case UIID
            Case "DSDBM_GLOBAL_PRESET_REPEATER_BURST"
                eBurstType = eFixedFormatBurstType.effbtRepeater
            Case "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST"
                eBurstType = eFixedFormatBurstType.effbtCallerID
            Case "DSDBM_GLOBAL_PRESET_TX_CALL_BURST"
                eBurstType = eFixedFormatBurstType.effbtTxCall
            Case "DSDBM_GLOBAL_PRESET_STATUS_BURST"
                eBurstType = eFixedFormatBurstType.effbtStatus
            Case Else
                Exit Sub
        End Select

        objProvider = objTier.CurrentProvider
        ' The signalling system comes from the channel's network profile; -1 means the channel has
        ' none.
        lngSigSys = SigSysOfChannel(lngChannelId, objTier)
        If lngSigSys = -1 Then
            strMsg = TssResources.SelcallRecordNumberNotSet
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        vBursts = New ComVectorLib1.VString()
        vBursts.Capacity = 201
        ' The leading empty string lets the user clear the burst.
        vBursts.Add("")
        With objProvider.Items(dsdbm_items_main.ditm_burst_sequence)
            If .FindMatchesLong("FixedFormatSigSystemID", lngSigSys, lngMatches) Then
                For intI = LBound(lngMatches) To UBound(lngMatches)
                    ' Row 1 is skipped because its zero-based index, 0, is the value stored for
                    ' "no burst". Offering it would produce an entry that saves as empty.
                    If lngMatches(intI) <> 1 AndAlso .Fields("FixedFormatBurstType").ValueLong(lngMatches(intI)) = eBurstType Then
                        vBursts.Add(.Fields("UGBurstSeq").ValueString(lngMatches(intI)))
                    End If
                Next intI
            End If
        End With

        ' Clearing again drops the empty item added at the start, which vBursts already carries.
        xComboItems.Clear()
        For intI = 0 To vBursts.Count - 1
            xComboItems.Add(vBursts(intI))
        Next intI
    End Sub

    ''' <summary>
    ''' Fills a combo box with the DTMF preset sequences of the signalling system
    ''' of the given global presets record
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="globalPresets">The global presets item</param>
    ''' <param name="lngRecordNr">The GP record number that is being edited</param>
    ''' <param name="xComboItems">The combo box items to fill</param>
    Private Sub GetDTMFPreset(ByVal objTier As Itier, ByVal globalPresets As IdbItem, ByVal lngRecordNr As Integer, _
              ByVal xComboItems As System.Collections.Generic.List(Of String))
        Dim blnEmpty As Boolean = False
        Dim lngMatches() As Integer = Nothing
        Dim intI As Integer
        Dim intCount As Integer
        Dim lngSigSys As Integer
        Dim lstSequences As System.Collections.Generic.List(Of String)
        Dim strSequence As String
        Dim vntValues As Object() = Nothing

        strSequence = String.Empty
        lstSequences = New System.Collections.Generic.List(Of String)
        intCount = -1
        With objTier.CurrentProvider
            lngSigSys = SigSysOfRecord(globalPresets, lngRecordNr, objTier)
            ' With no signalling system (channel type current, or no network signalling ID), the
            ' combo is left as it was.
            If lngSigSys < 0 Then
                Exit Sub
            End If

            If .Items(dsdbm_items_main.ditm_dtmf_channel_presets).FindMatchesLong("DTMFChannelPresetSeqSigSysID", lngSigSys, lngMatches) Then
                Dim strFields As String() = New String() {"DTMFChannelPresetSequenceUI"}
                vntValues = .Items(dsdbm_items_main.ditm_dtmf_channel_presets).GetValuesAtRecNums(lngMatches, strFields(0))
                For intI = LBound(lngMatches) To UBound(lngMatches)
                    strSequence = CStr(vntValues(intI))
                    ' Presets with an empty sequence are not offered.
                    If strSequence <> Nothing Then
                        intCount = intCount + 1
                        lstSequences.Add(strSequence)
                    End If
                Next intI
            Else
                blnEmpty = True
            End If
        End With

        If intCount <> -1 Then
            xComboItems.Clear()
            xComboItems.Add(String.Empty)
            For intI = 0 To intCount
                xComboItems.Add(lstSequences(intI))
            Next intI
        Else
            blnEmpty = True
        End If

        ' With no matches the combo holds only the empty item.
        If blnEmpty Then
            xComboItems.Clear()
            xComboItems.Add(String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the call sequence of a global presets record when one of its sequence cells changes
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="strUIID">The UIID of the cell being changed</param>
    ''' <param name="strNewValue">The new value of the cell</param>
    ''' <param name="lngRec">The global presets record number</param>
    ''' <returns>Always True</returns>
    Public Function ValidateSequence(ByVal objTier As Itier, ByVal strUIID As String, ByVal strNewValue As String, _
            ByVal lngRec As Integer) As Boolean
        Dim strSequence As String = String.Empty

        With objTier
            Select Case True
                ' InStr on the joined names matches any strUIID contained in them, so the branch
                ' relies on the id being one of these names. InStr also finds an empty strUIID at
                ' position 1, which sends an empty id down this branch.
                Case InStr(1, "DSDBM_GLOBAL_PRESET_REPEATER_BURST" & "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST" & _
                        "DSDBM_GLOBAL_PRESET_TX_CALL_BURST" & "DSDBM_GLOBAL_PRESET_STATUS_BURST", strUIID, CompareMethod.Binary) > 0
                    strSequence = SelcallSequence(objTier, GetGlobalPresetsItem(objTier), lngRec, strUIID, strNewValue)
                Case InStr(1, "DSDBM_GLOBAL_PRESET_LINE_CAPTURE" & "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE" & _
                        "DSDBM_GLOBAL_PRESET_LINE_RELEASE", strUIID, CompareMethod.Binary) > 0
                    strSequence = SequenceFromUiids(.CurrentProvider, strUIID, strNewValue, lngRec, _
                        "DSDBM_GLOBAL_PRESET_LINE_CAPTURE", "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE", "DSDBM_GLOBAL_PRESET_LINE_RELEASE")
                Case StrComp("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE", strUIID, CompareMethod.Binary) = 0
                    strSequence = SequenceFromUiids(.CurrentProvider, strUIID, strNewValue, lngRec, _
                        "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE")
                Case Else
                    Return True
            End Select
        End With

        GetGlobalPresetsItem(objTier).Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngRec) = strSequence
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the call sequence of every selcall global presets record that uses the
    ''' signalling system whose Tx format has changed
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="strNewValue">The new Tx format</param>
    ''' <param name="lngRecordNr">The signalling format record being changed</param>
    Public Sub UpdateSequencesUsingSigSys(ByVal objTier As Itier, ByVal strNewValue As String, ByVal lngRecordNr As Integer)
        Dim intI As Integer
        Dim lngSigSys As Integer
        Dim strSequence As String = String.Empty
        Dim objItemGlobalPresets As IdbItem

        With objTier.CurrentProvider
            objItemGlobalPresets = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)
            lngSigSys = .Items(dsdbm_items_main.ditm_network_signalling_formats).Fields("SignalSystemId").ValueLong(lngRecordNr)
            For intI = 1 To objItemGlobalPresets.RecordCount
                ' Only selcall entries take their call sequence from the Tx format; DTMF and line
                ' patch entries on the same system keep their own.
                If SigSysOfRecord(objItemGlobalPresets, intI, objTier) = lngSigSys _
                  AndAlso GetGlobalPresetSignallingType(objItemGlobalPresets, intI) = pscvgp_globalPresetsSignallingType_t.pscvgp_selcall Then
                    ' The new format is passed in, so the sequence is built from it rather than
                    ' from the DerivedTxFormat stored for the system.
                    strSequence = SelcallSequence(objTier, objItemGlobalPresets, intI, Nothing, Nothing, strNewValue)
                    objItemGlobalPresets.Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(intI) = strSequence
                End If
            Next intI
            ' Refreshes the virtual copy of the current entry once the call sequences have
            ' changed.
            gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider)
        End With
    End Sub


    ''' <summary>
    ''' Gets the SelcallSequence for the current Global Preset Record Number
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="globalPresets">The global presets item</param>
    ''' <param name="lngGPRecNo">the global presets record number</param>
    ''' <param name="strUIID">The UiID of the cell being changed if the function is called from a cell changing</param>
    ''' <param name="strNewValue">The value in the cell being changed if it is called as a result of a data change</param>
    ''' <param name="strTxFormat">The current TxFormat, only for copy when it is called as a result of  SigSys change</param>
    Private Function SelcallSequence(ByVal objTier As Itier, ByVal globalPresets As IdbItem, ByVal lngGPRecNo As Integer, _
        Optional ByVal strUIID As String = Nothing, Optional ByVal strNewValue As String = Nothing, _
        Optional ByVal strTxFormat As String = Nothing) As String
        Dim strTxCallBurst As String = String.Empty
        Dim strNewBurst As String
        Dim strNewCallerId As String = String.Empty
        Dim lngPosCallerId As Integer
        Dim lngPosTxCall As Integer
        Dim lngPosRepBurst As Integer
        Dim lngRecNo As Integer
        Dim lngSigSys As Integer

        strNewBurst = String.Empty
        ' Without a format argument, the signalling system's DerivedTxFormat is used. Nothing is
        ' returned when the entry's system has no format record.
        If strTxFormat = Nothing Then
            lngSigSys = SigSysOfRecord(globalPresets, lngGPRecNo, objTier)

            lngRecNo = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_network_signalling_formats).FindRecNumOfId("SignalSystemId", _
                    lngSigSys, ComVectorLib1.CVOptBase.optBaseOne)
            If lngRecNo = -1 Then
                Return Nothing
            End If
            strTxFormat = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_network_signalling_formats).Fields("DerivedTxFormat").ValueString(lngRecNo)
        End If


        ' Each burst keeps the separators that follow the last occurrence of its letter in the
        ' format. With format "B-R--C", repeater "12", TX call "34" and caller ID "56", the parts
        ' are "12-", "34--" and "56".
        strNewBurst = BurstAndGap(strTxFormat, "B", "DSDBM_GLOBAL_PRESET_REPEATER_BURST", strUIID, strNewValue, _
                           globalPresets.Fields("RepeaterBurstSeq").ValueString(lngGPRecNo), lngPosRepBurst)
        ' A burst with no letter in the format, or an empty burst, is also cleared in the record.
        If strNewBurst = Nothing Then
            globalPresets.Fields("RepeaterBurstSeq").ValueString(lngGPRecNo) = String.Empty
        End If

        strTxCallBurst = BurstAndGap(strTxFormat, "R", "DSDBM_GLOBAL_PRESET_TX_CALL_BURST", strUIID, strNewValue, _
                           globalPresets.Fields("TXCallBurstSeq").ValueString(lngGPRecNo), lngPosTxCall)
        strNewCallerId = BurstAndGap(strTxFormat, "C", "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST", strUIID, strNewValue, _
                                     globalPresets.Fields("CallerIDBurstSeq").ValueString(lngGPRecNo), lngPosCallerId)
        If strNewCallerId = Nothing Then
            globalPresets.Fields("CallerIDBurstSeq").ValueString(lngGPRecNo) = String.Empty
        End If

        ' The repeater always comes first. TX call and caller ID follow in the order of their last
        ' letters in the format, and status is always last. The example above gives "12-34--56",
        ' then the status burst.
        If lngPosTxCall < lngPosCallerId Then
            ' put TxCall first
            strNewBurst &= strTxCallBurst
            strNewBurst &= strNewCallerId
        Else
            strNewBurst &= strNewCallerId
            strNewBurst &= strTxCallBurst
        End If

        ' When the status cell is the one changing, its new value is used; otherwise the stored
        ' status burst is used.
        If StrComp("DSDBM_GLOBAL_PRESET_STATUS_BURST", strUIID, CompareMethod.Binary) = 0 Then
            strNewCallerId = strNewValue
        Else
            strNewCallerId = globalPresets.Fields("StatusBurstSeq").ValueString(lngGPRecNo)
        End If
        If Not String.IsNullOrEmpty(strNewCallerId) Then
            strNewBurst = strNewBurst & strNewCallerId
        Else
            ' StrBurst can end with the Caller Id TxCall seq or my be empty
            'so no need to check for TxCall
            While Microsoft.VisualBasic.Right(strNewBurst, 1) = cBURST_SEPARATOR
                strNewBurst = Left(strNewBurst, Len(strNewBurst) - 1)
            End While
            ' An empty result also clears the stored status burst.
            If strNewBurst = Nothing Then
                globalPresets.Fields("StatusBurstSeq").ValueString(lngGPRecNo) = String.Empty
            End If
        End If
        Return strNewBurst

    End Function
    ''' <summary>
    ''' Returns the burst for one format letter, followed by as many separators as directly follow
    ''' the letter's last occurrence in the format, and sets lngPos to that position. Returns
    ''' Nothing if the letter is absent (lngPos is then 0) or the burst is empty. The new value is
    ''' used when strUIIDNewBurst names this burst; otherwise the current value is used.
    ''' </summary>
    Private Function BurstAndGap(ByVal strTxFormat As String, ByVal strBurstChar As String, ByVal strUIIDBurst As String, _
                     ByVal strUIIDNewBurst As String, ByVal strNewValue As String, ByVal strCurrentValue As String, ByRef lngPos As Integer) As String
        Dim lngGapCount As Integer = 0
        Dim lngIndex As Integer
        Dim strNewBurst As String = String.Empty

        lngPos = InStrRev(strTxFormat, strBurstChar)
        If lngPos > 0 Then
            If StrComp(strUIIDBurst, strUIIDNewBurst, CompareMethod.Binary) = 0 Then
                strNewBurst = strNewValue
            Else
                strNewBurst = strCurrentValue
            End If
            If Not String.IsNullOrEmpty(strNewBurst) Then
                For lngIndex = lngPos + 1 To Len(strTxFormat)
                    If StrComp(Mid(strTxFormat, lngIndex, 1), cBURST_SEPARATOR, CompareMethod.Binary) = 0 Then
                        lngGapCount = lngGapCount + 1
                    Else
                        Exit For
                    End If
                Next
                strNewBurst = strNewBurst & (StrDup(lngGapCount, cBURST_SEPARATOR))
            Else
                strNewBurst = Nothing
            End If
        Else
            strNewBurst = Nothing
        End If
        Return strNewBurst
    End Function

    ''' <summary>
    ''' Joins the non-empty values of the given cells with the separator, using strNewValue for the
    ''' cell being changed. "12", "" and "34" give "12-34". Returns Nothing when all the values are
    ''' empty.
    ''' </summary>
    Private Function SequenceFromUiids(ByVal objProvider As Iprovider, ByVal strUIID As String, ByVal strNewValue As String, ByVal lngRec As Integer, ByVal ParamArray strUIIDs() As String) As String
        Dim strValue As String = Nothing
        Dim strFinal As String = String.Empty
        Dim strElement As String
        For Each strElement In strUIIDs
            If StrComp(strElement, strUIID, CompareMethod.Binary) = 0 Then
                strFinal = strNewValue
            Else
                strFinal = objProvider.Field(strElement).ValueString(lngRec)
            End If
            If Not String.IsNullOrEmpty(strFinal) Then
                strValue += strFinal & cBURST_SEPARATOR
            End If
        Next

        ' Right returns an empty string for Nothing, so an all-empty result passes this check
        ' unchanged.
        If StrComp(Microsoft.VisualBasic.Right(strValue, 1), cBURST_SEPARATOR, 0) = 0 Then
            strValue = Left(strValue, Len(strValue) - 1)
        End If

        Return strValue

    End Function

    ''' <summary>
    ''' This Function returns the state to which this UIFN is to be initialized
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="strUIID">The UIID string</param>
    ''' <param name="lngRecordNr">The record number of the current Global Preset Record</param>
    ''' <returns>True if the UIFN is to be enabled</returns>
    Public Function GetEnabledState(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngRecordNr As Integer) As Boolean
        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t
        Dim objItemGlobalPresets As IdbItem

        objItemGlobalPresets = GetGlobalPresetsItem(objTier)

        eSignallingType = GetGlobalPresetSignallingType(objItemGlobalPresets, lngRecordNr)

        ' A cell is enabled only when it belongs to the entry's signalling type, so every sequence
        ' cell is disabled for other.
        Select Case eSignallingType
            Case pscvgp_globalPresetsSignallingType_t.pscvgp_selcall
                If InStr(1, _
                    "DSDBM_GLOBAL_PRESET_REPEATER_BURST" & "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST" & _
                    "DSDBM_GLOBAL_PRESET_TX_CALL_BURST" & "DSDBM_GLOBAL_PRESET_STATUS_BURST", _
                    strUIID, _
                    CompareMethod.Binary _
                      ) > 0 Then
                    ' this is correct for the current Signalling type
                    Return True
                End If
            Case pscvgp_globalPresetsSignallingType_t.pscvgp_line_patch
                If InStr(1, _
                    "DSDBM_GLOBAL_PRESET_LINE_CAPTURE" & _
                    "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE" & _
                    "DSDBM_GLOBAL_PRESET_LINE_RELEASE", _
                    strUIID, _
                    CompareMethod.Binary _
                      ) > 0 Then
                    ' this is correct for the current Signalling type
                    Return True
                End If
            Case pscvgp_globalPresetsSignallingType_t.pscvgp_dtmf
                If StrComp( _
                  "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE", _
                  strUIID, _
                  CompareMethod.Binary _
                    ) = 0 Then
                    ' this is correct for the current Signalling type
                    Return True
                End If
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Sets the txcall to the new selcallfixedformat item in selcall_call_format_sigsys
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="globalPresets">The globalpresets item object</param>
    ''' <param name="lngGPRecordNr">the global presets record nr being changed</param>
    ''' <param name="lngChannelId">the channel ID of the global presets record</param>
    ''' <remarks>Note this is only called for Selcall</remarks>
    Private Sub SetSelcallSequence(ByVal objTier As Itier, ByVal globalPresets As IdbItem, _
                               ByVal lngGPRecordNr As Integer, ByVal lngChannelId As Integer)
        Dim strBurst As String = String.Empty
        Dim lngBurstIndex As Integer
        Dim lngTempRec As Integer
        Dim objProvider As Iprovider
        Dim objItem As IdbItem

        objProvider = objTier.CurrentProvider
        objItem = objProvider.Items(dsdbm_items_main.ditm_selcall_call_format_sigsys)

        ' One row is added per selcall entry; WriteVirtualValuesToRaw removed the old rows
        ' beforehand.
        lngTempRec = objItem.AddRecord()

        ' ****** Repeater Burst Pointer ******
        strBurst = globalPresets.Fields("RepeaterBurstSeq").ValueString(lngGPRecordNr)
        ' An empty burst is stored as index 0.
        If StrComp(strBurst, "", 0) = 0 Then
            lngBurstIndex = 0
        Else
            lngBurstIndex = GetBurstindexOf(strBurst, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_REPEATER_BURST, lngChannelId, objTier)
        End If
        objItem.Fields(cFIELD_PRESET_RPT_INDEX).ValueLong(lngTempRec) = lngBurstIndex

        ' ****** TX Call Burst Pointer ******
        strBurst = globalPresets.Fields("TXCallBurstSeq").ValueString(lngGPRecordNr)
        If StrComp(strBurst, "", 0) = 0 Then
            lngBurstIndex = 0
        Else
            lngBurstIndex = GetBurstindexOf(strBurst, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_TXCALLID_BURST, lngChannelId, objTier)
        End If
        objItem.Fields(cFIELD_PRESET_TXCALL_INDEX).ValueLong(lngTempRec) = lngBurstIndex

        ' ****** CallerID Burst Pointer ******
        strBurst = globalPresets.Fields("CallerIDBurstSeq").ValueString(lngGPRecordNr)
        If StrComp(strBurst, "", 0) = 0 Then
            lngBurstIndex = 0
        Else
            lngBurstIndex = GetBurstindexOf(strBurst, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_CALLERID_BURST, lngChannelId, objTier)
        End If
        objItem.Fields(cFIELD_PRESET_CALLER_ID_INDEX).ValueLong(lngTempRec) = lngBurstIndex

        ' ****** Status Burst Pointer ******
        strBurst = globalPresets.Fields("StatusBurstSeq").ValueString(lngGPRecordNr)
        If StrComp(strBurst, "", 0) = 0 Then
            lngBurstIndex = 0
        Else
            lngBurstIndex = GetBurstindexOf(strBurst, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_STATUS_BURST, lngChannelId, objTier)
        End If

        objItem.Fields(cFIELD_PRESET_STATUS_INDEX).ValueLong(lngTempRec) = lngBurstIndex

        ' Entry number + base - 1 is the sequence type that LoadVirtualFields maps back to this
        ' entry.
        objItem.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(lngTempRec) = lngGPRecordNr + pscvtbl_selcall_tables_t.pscvdsd_TBL_SelcallFixedFormatBase - 1

        objItem.Fields("GlobalPresetRecord").ValueLong(lngTempRec) = lngGPRecordNr

    End Sub

    Private Function GetBurstindexOf(ByVal strBurst As String, ByVal burstType As cpcvsl_fixedFormatBurstType_t, _
             ByVal lngChannelId As Integer, ByVal tier As Itier) As Integer

        Dim lngRtx As Integer
        Dim objItem As IdbItem
        Dim lngSigSysID As Integer

        lngSigSysID = SigSysOfChannel(lngChannelId, tier)
        objItem = tier.CurrentProvider.Items(dsdbm_items_main.ditm_burst_sequence)

        ' The burst text must match exactly, within the channel's signalling system and the given
        ' burst type.
        lngRtx = objItem.FindMatch(New String() {"FixedFormatSigSystemID", "FixedFormatBurstType", _
            "UGBurstSeq"}, _
           New Object() {lngSigSysID, burstType, strBurst}, MatchType.mtFirst)
        ' A burst that is not found returns 0, the same value as no burst and as row 1.
        If lngRtx <= 0 Then
            Return 0
        End If
        Return lngRtx - 1
    End Function

    ''' <summary>
    ''' This function handles validation for the changed channel type
    ''' </summary>
    ''' <param name="tier">The tier object</param>
    ''' <param name="newValue">ChannelType</param>
    ''' <param name="recordNumber">GlobalPresets Record Number</param>
    ''' <returns>True if entry OK, false if not.</returns>
    Public Function ValidateChannelType(ByVal tier As Itier, ByVal newValue As pscmgp_globalPresetsChannelType_t, _
            ByVal recordNumber As Integer) As Boolean
        Dim oldChanType As pscmgp_globalPresetsChannelType_t
        Dim strMsg As String
        Dim Msg As MsgBoxResult
        Dim objItemGP As IdbItem = GetGlobalPresetsItem(tier)

        ' bypass on import case
        If newValue = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_current Then
            Return True
        End If
        oldChanType = GetGlobalPresetChannelType(objItemGP, recordNumber)

        ' Switching between the two channel types keeps zone, channel and signalling, so it is
        ' allowed without a question.
        If (oldChanType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current) Or _
                (oldChanType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only) Then
            If (newValue = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current) Or _
                    (newValue = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only) Then
                ' toggling between channel & scan group is allowed
                Return True
            End If
        End If

        ' if the new type is groups, there must be a group created in the grid
        If (newValue = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups AndAlso _
           tier.CurrentProvider.Items(dsdbm_items_main.ditm_scan_groups).RecordCount = 0) Then

            tier.Messenger.MsgBox(TssResources.ThereAreNoScanGroupsDefinedCreateAScanGroupOnTheScanGroupsFormBeforeSelectingADedicatedGroupInTheAdd, MsgBoxStyle.Exclamation)
            Return False
        End If

        ' eCAP 107901 --- disallow channel entries if all channels are hidden
        ' So long as at least one channel in a zone has the hide checkbox unchecked then 
        ' channel sis ok. If all channels are hidden, then channels are disallowed.
        If (newValue = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current) Or _
               (newValue = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only) Then
            If AllChannelsAreHidden(tier.CurrentProvider) Then
                tier.Messenger.MsgBox(TssResources.YouCannotSelectForChannelTypeWhenAllChannelsAreHiddenAtLeastOneChannelWithTheHideChannelCheckBo, MsgBoxStyle.Exclamation)
                Return False
            End If
        End If

        ' This only asks. The reset happens in ChannelTypeValidated once the new type is stored.
        If EntryHasSignalling(objItemGP, recordNumber) Then
            strMsg = TssResources.ChangingChannelTypesWillResetSignallingForThisAddressBookEntryToNone _
              & System.Environment.NewLine & TssResources.DoYouWantToContinue
            Msg = tier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
            If Msg <> MsgBoxResult.Yes Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' This function completes processing for a valid channel type change
    ''' </summary>
    ''' <param name="provider">The provider object</param>
    ''' <param name="oldValue">Original ChannelType</param>
    ''' <param name="recordNumber">The GP record number</param>
    Public Sub ChannelTypeValidated(ByVal provider As Iprovider, ByVal oldValue As pscmgp_globalPresetsChannelType_t, _
            ByVal recordNumber As Integer)
        Dim newChanType As pscmgp_globalPresetsChannelType_t
        Dim objItemGlobalPresets As IdbItem = GetGlobalPresetsItem(provider)
        Dim objItemGroup As IdbItem = provider.Items(dsdbm_items_main.ditm_scan_groups)

        ' Reads the new type from the record, so this must run after the new value has been
        ' written.
        newChanType = GetGlobalPresetChannelType(objItemGlobalPresets, recordNumber)
        If (oldValue = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current) Or _
                (oldValue = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only) Then
            If (newChanType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current) Or _
                    (newChanType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only) Then
                Return
            End If
        End If

        If EntryHasSignalling(objItemGlobalPresets, recordNumber) Then
            ResetSignallingToNone(objItemGlobalPresets, recordNumber)
        End If

        'eCAP 107901
        'zone and group are already guaranteed to be populated
        Dim lngNewZoneId As Integer = 0
        Dim lngNewGroup As Integer = 0
        If (newChanType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups) Then
            ' Group entries default to the first scan group record; ValidateChannelType refused
            ' groups when there are none.
            lngNewZoneId = objItemGroup.Fields(cFIELD_ZONE_ID).ValueLong(1)
            lngNewGroup = objItemGroup.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(1)
        End If

        If (newChanType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only) Or _
           (newChanType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current) Then
            ' find the first visible channel of the current zone
            gobjLocalTier.ZoneChannels.FirstVisibleChannel(provider, lngNewZoneId, lngNewGroup)

        End If

        ' For a type that is neither groups nor channels, zone and chan group are both written as
        ' 0.
        objItemGlobalPresets.Fields(cFIELD_GP_ZONE).ValueLong(recordNumber) = lngNewZoneId
        objItemGlobalPresets.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(recordNumber) = lngNewGroup


    End Sub

    ''' <summary>
    ''' Note - do not call ResetStatusAndBurstsToNone especially for selcall
    ''' channels and scan groups, or the FKeys will be deleted.
    ''' In the case of call formats, such behavior
    ''' is desired, but not here. We only reset the signal type to
    ''' none for zone, channeltype, and channel
    ''' changes.
    ''' Resets SignallingType for the given Global Presets record to None or Unknown.  Also sets
    '''     Status to blank
    '''     Selcall Sequence to blank
    '''     DTMF Sequence to blank
    '''     Line Capture Sequence to blank
    '''     Patch Sequence to blank
    '''     Line Release Sequence to blank
    ''' </summary>
    ''' <param name="objItemGlobalPresets">  The GP item object.</param>
    ''' <param name="lngRecordNr">  The GP record number.</param>
    Private Sub ResetSignallingToNone(ByVal objItemGlobalPresets As IdbItem, ByVal lngRecordNr As Integer)
        objItemGlobalPresets.Fields(cFIELD_SIGNALLING_TYPE).ValueLong(lngRecordNr) = _
               CInt(pscvgp_globalPresetsSignallingType_t.pscvgp_other)

        ResetStatusAndBurstsToNone(objItemGlobalPresets, lngRecordNr)

    End Sub

    ''' <summary>
    ''' Clears every status and sequence field but leaves the signalling type as it is.
    ''' </summary>
    Private Sub ResetStatusAndBurstsToNone(ByVal objItemGlobalPresets As IdbItem, ByVal lngRecordNr As Integer)
        With objItemGlobalPresets
            .Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngRecordNr) = String.Empty

            .Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngRecordNr) = String.Empty

            .Fields("RepeaterBurstSeq").ValueString(lngRecordNr) = String.Empty
            .Fields("CallerIDBurstSeq").ValueString(lngRecordNr) = String.Empty
            .Fields("TXCallBurstSeq").ValueString(lngRecordNr) = String.Empty
            .Fields("StatusBurstSeq").ValueString(lngRecordNr) = String.Empty
            .Fields("DSDBM_GLOBAL_PRESET_LINE_CAPTURE").ValueString(lngRecordNr) = String.Empty
            .Fields("DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE").ValueString(lngRecordNr) = String.Empty
            .Fields("DSDBM_GLOBAL_PRESET_LINE_RELEASE").ValueString(lngRecordNr) = String.Empty
            .Fields("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE").ValueString(lngRecordNr) = String.Empty

        End With
    End Sub

    ''' <summary>
    ''' Called from gridvalidate function - checks whether zone change to this entry
    ''' is allowed.
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="lngNewValue">The zoneid to go into the entry</param>
    ''' <param name="lngRecordNr">the record to be changed</param>
    ''' <returns>True if all is ok</returns>
    Public Function ValidateZone(ByVal objTier As Itier, ByVal lngNewValue As Integer, _
            ByVal lngRecordNr As Integer) As Boolean


        Dim eChannelType As pscmgp_globalPresetsChannelType_t
        Dim objItemGlobalPresets As IdbItem
        Dim intTempRec As Integer
        Dim intTempRec2 As Integer
        Dim strMsg As String = String.Empty
        Dim bReset As Boolean
        Dim MbResult As MsgBoxResult
        Dim bReturn As Boolean

        ' first check that the new zone isn't all hidden channels...
        If Not ThisZoneHasAVisibleChannel(objTier.CurrentProvider, lngNewValue) Then
            strMsg = TssResources.AllChannelsInZone_AreHiddenYouCannotSelectThisZoneUnlessItContainsAtLeastOneChannelWithTheHideCh
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, lngNewValue.ToString, _
                        gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngNewValue))
            Return False
        End If

        objItemGlobalPresets = GetGlobalPresetsItem(objTier)

        ' A No answer returns False before any field is changed.
        If EntryHasSignalling(objItemGlobalPresets, lngRecordNr) Then
            strMsg = TssResources.ChangingZonesWillResetSignallingForThisAddressBookEntryToNone
            strMsg = strMsg & System.Environment.NewLine & TssResources.DoYouWantToContinue
            MbResult = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
            bReturn = (MbResult = MsgBoxResult.Yes)
            bReset = True
        Else
            bReturn = True
        End If

        If bReturn Then
            eChannelType = GetGlobalPresetChannelType(objItemGlobalPresets, lngRecordNr)
            Select Case eChannelType
                Case pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current, pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only
                    With objTier.CurrentProvider.Items(dsdbm_items_main.ditm_hidden_channels)
                        ' find the channel nr of a channel in the new zone to default to
                        For intTempRec = 1 To .RecordCount
                            ' The first channel record of the new zone in the hidden channels item
                            ' becomes the default. If the zone has none, the old number stays.
                            If .Fields(cFIELD_ZONE_ID).ValueLong(intTempRec) = lngNewValue Then
                                objItemGlobalPresets.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngRecordNr) = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(intTempRec)
                                Exit For
                            End If
                        Next intTempRec
                    End With
                Case pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups
                    With objTier.CurrentProvider.Items(dsdbm_items_main.ditm_scan_groups)
                        ' find the channel nr of a group in the new zone to default to
                        For intTempRec2 = 1 To .RecordCount
                            If .Fields(cFIELD_ZONE_ID).ValueLong(intTempRec2) = lngNewValue Then
                                objItemGlobalPresets.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngRecordNr) = .Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(intTempRec2)
                                Exit For
                            End If
                        Next intTempRec2
                    End With
            End Select
            ' The reset comes after the chan group change and before the network update.
            If bReset Then
                ResetSignallingToNone(objItemGlobalPresets, lngRecordNr)
            End If
            ' look up the chan group number of the f/c/key
            intTempRec = objItemGlobalPresets.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngRecordNr)

            ' The network update decides the result, returning False when the zone and channel
            ' pair cannot be found.
            Return UpdateNetworkId(objTier, lngNewValue, intTempRec, eChannelType, objItemGlobalPresets, lngRecordNr)

        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Called from gridvalidate - checks that the signalling is ok for the
    ''' current network
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="lngNewValue">The signalling type</param>
    ''' <param name="lngRecordNr">the global preset record that is being changed</param>
    ''' <returns>True if the signalling is supported</returns>
    Public Function ValidateSignallingType(ByVal objTier As Itier, ByVal lngNewValue As Integer, _
            ByVal lngRecordNr As Integer) As Boolean
        Dim eChannelType As pscmgp_globalPresetsChannelType_t
        Dim eSignallingType As cpcvnw_networkType_t
        Dim strMsg As String = String.Empty
        Dim bSuccess As Boolean
        Dim objItemGlobalPresets As IdbItem
        Dim lngChannelO As Integer
        Dim lngNetworkRec As Integer
        Dim eChannelSigType As cpcvnw_networkType_t

        eSignallingType = CType(lngNewValue, cpcvnw_networkType_t)

        objItemGlobalPresets = GetGlobalPresetsItem(objTier)

        ' lngNetworkRec holds the zone of the record and is passed on as the zone to the lookups
        ' below.
        lngNetworkRec = objItemGlobalPresets.Fields(cFIELD_GP_ZONE).ValueLong(lngRecordNr)

        eChannelType = GetGlobalPresetChannelType(objItemGlobalPresets, lngRecordNr)

        ' note that the new signalling type, for the given channel/group/zone combo, will be put in by the DD,
        ' and if the channel doesn't support it, it will be changed back.
        ' we want to let fields & system affected items change, then test against the DD result
        Select Case eChannelType
            Case pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Current, pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only
                lngChannelO = ChannelIDOfRecord(objItemGlobalPresets, lngRecordNr, objTier)

                Dim lngFOofChannel As Integer = objItemGlobalPresets.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngRecordNr)

                Dim sChanLabel As String = gobjLocalTier.ChannelUtils.GetChannelLabelForMessage( _
                  objTier.CurrentProvider, lngNetworkRec, lngFOofChannel)
                strMsg = String.Format(TssResources.Channel_DoesNotSupport, lngFOofChannel, _
                              sChanLabel)


            Case pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups
                Dim lngFO As Integer = objItemGlobalPresets.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngRecordNr)

                lngChannelO = ChannelIDForGroup(objTier, lngFO, lngNetworkRec)

                ' eCAP 100428 more informative error message
                Dim sGroupLabel As String = gobjLocalTier.ScanGroups.GetScanGroupLabelForMessage( _
                    objTier.CurrentProvider, lngNetworkRec, lngFO)

                strMsg = String.Format(TssResources.ScanGroup_DoesNotSupport, lngFO, _
                               sGroupLabel)
        End Select

        ' For channel type current, neither branch above runs. lngChannelO then stays 0 and the
        ' message has no channel or group text.
        eChannelSigType = SignallingTypeOfChannelID(lngChannelO, objTier)
        ' Not accessible and line are accepted on any channel. Selcall and DTMF need the channel's
        ' network to have that same type. Any other value fails, showing the message as built so
        ' far.
        Select Case eSignallingType
            Case cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED
                bSuccess = True
            Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
                bSuccess = (eChannelSigType = eSignallingType)
                strMsg = strMsg & TssResources.Selcall
            Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                bSuccess = (eChannelSigType = eSignallingType)
                strMsg = strMsg & TssResources.Dtmf
            Case cpcvnw_type_line
                bSuccess = True
        End Select
        If Not bSuccess Then
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
        Else
            ' need to reset status and bursts to none
            ResetStatusAndBurstsToNone(objItemGlobalPresets, lngRecordNr)
        End If
        Return bSuccess
    End Function

    ''' <summary>
    ''' Looks up the channel type of the given channel ID
    ''' </summary>
    ''' <param name="channelId">Channel to be looked for</param>
    ''' <param name="tier">Tier object</param>
    ''' <returns>SignallingType of the channel</returns>
    Public Overridable Function SignallingTypeOfChannelID(ByVal channelId As Integer, ByVal tier As Itier) As cpcvnw_networkType_t
        Dim lngNetworkRec As Integer
        Dim eChannelSigType As cpcvnw_networkType_t

        ' the signalling of the channel type is in the channelProfiles item
        lngNetworkRec = NetworkRecNoOfChannel(channelId, tier)
        ' When the channel has no network record, the enumeration's zero value is returned.
        If lngNetworkRec > 0 Then
            eChannelSigType = gobjLocalTier.ChannelProfiles.GetSignallingType(tier.CurrentProvider, lngNetworkRec)
        End If

        Return eChannelSigType
    End Function

    ''' <summary>
    ''' Function is called from gridvalidate when the channel number is being changed
    ''' </summary>
    ''' <param name="tier">The Tier object</param>
    ''' <param name="lngZoneId">The zoneID</param>
    ''' <param name="lngChannelNr">The current channel number</param>
    ''' <returns>true if channel number deletion is ok</returns>
    Public Function ChannelDeletion(ByVal tier As Itier, ByVal lngZoneId As Integer, _
                          ByVal lngChannelNr As Integer) As Boolean

        ' For duplicate zone/channel pairs in ditm_GLOBAL_PRESETS
        ' and ditm_GP_SCAN_GROUPS (defined) the first match is found
        ' and that record is used to report the Lable in message, when
        ' the user enters (or duplicates) such a record.  (UAT 1046)

        Dim blnReturn As Boolean = True
        Dim lngTempRec As Integer
        Dim intI As Integer
        Dim objField As IdbField
        Dim objFldChanType As IdbField
        Dim strChanLabel As String
        Dim MbResult As MsgBoxResult
        Dim strMsg As String
        Dim objItem As IdbItem

        ' does this channel belong to any preset
        objItem = tier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)
        ' zone
        objField = objItem.Fields(cFIELD_GP_ZONE)
        ' chan group
        objFldChanType = objItem.Fields(cFIELD_GP_CHAN_GROUP)
        ' type
        Dim objFldZone As IdbField = objItem.Fields(cFIELD_CHANNEL_TYPE)

        ' Scans from the last entry down, and the first entry on this zone and channel decides. On
        ' Yes, every entry on that channel is deleted with its function keys and the scan stops.
        For intI = objItem.RecordCount To 1 Step -1
            ' The arguments follow the parameter order: objFldZone holds the channel type field,
            ' objField the zone field and objFldChanType the chan group field.
            If UsesThisChannel(tier, objFldZone, objField, objFldChanType, lngZoneId, _
                              lngChannelNr, intI) Then

                strChanLabel = gobjLocalTier.ChannelUtils.GetChannelLabelForMessage( _
                  tier.CurrentProvider, lngZoneId, lngChannelNr)

                ' With the tri-mode function key configuration, the channel cannot be removed
                ' while an entry uses it.
                If tier.CurrentProvider.Items.Exists(dsdbm_items_main.ditm_trimode_fk_cfg) Then
                    strMsg = TssResources.ThisChannelIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisChannelListBeforeItC
                    tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, _
                        lngChannelNr.ToString, strChanLabel, _
                    lngZoneId.ToString, _
                       gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, lngZoneId))
                    Return False
                Else
                    strMsg = TssResources.Channel_InZone_IsUsedInTheAddressBook_DoYouWantToRemoveTheAddressBookEntriesThatUseThisC

                    MbResult = tier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                        lngChannelNr.ToString, _
                        strChanLabel, _
                        lngZoneId.ToString, _
                          gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, lngZoneId), System.Environment.NewLine)

                    If MbResult = MsgBoxResult.Yes Then
                        lngTempRec = ChannelIDOfRecord(objItem, intI, tier)

                        DeleteGPsForChannel(lngTempRec, tier, False)

                        Exit For
                    Else
                        Return False
                    End If
                End If
            End If
        Next intI

        Return blnReturn
    End Function

    ''' <summary>
    ''' Returns whether the Global Presets record uses the given zone/channel.
    ''' </summary>
    ''' <param name="objTier">The tier</param>
    ''' <param name="objFldChanType">The channel type field</param>
    ''' <param name="objFldZoneID">The zone id field</param>
    ''' <param name="objFldChanGroupNr">The chan/group no field</param>
    ''' <param name="lngZoneId">The desired zone ID</param>
    ''' <param name="lngChannelNr">THe desired channel no</param>
    ''' <param name="lngRecordNr">The record number to check</param>
    ''' <returns>True if the record uses the channel, false otherwise.</returns>
    Private Function UsesThisChannel(ByVal objTier As Itier, ByVal objFldChanType As IdbField, _
               ByVal objFldZoneID As IdbField, ByVal objFldChanGroupNr As IdbField, ByVal lngZoneId As Integer, _
                ByVal lngChannelNr As Integer, ByVal lngRecordNr As Integer) As Boolean

        Dim lngResult As pscmgp_globalPresetsChannelType_t
        Dim lngField2 As Integer
        Dim lngField3 As Integer

        lngResult = CType(objFldChanType.ValueLong(lngRecordNr), pscmgp_globalPresetsChannelType_t)

        ' Every non-group type (channels_Current, channels_Only and current) is matched on zone
        ' and channel number.
        If lngResult <> pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups Then

            lngField2 = CInt(objFldZoneID.ValueLong(lngRecordNr))

            lngField3 = CInt(objFldChanGroupNr.ValueLong(lngRecordNr))

            If lngField2 = lngZoneId And lngField3 = lngChannelNr Then
                Return True
            End If
        End If
        Return False


    End Function

    ''' <summary>
    ''' Deletes all GlobalPresets relating to the deleted zone
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="lngZoneId">The deleted zoneId</param>
    Public Sub DeleteZone(ByVal objTier As Itier, ByVal lngZoneId As Integer)
        Dim lngTempRec As Integer
        Dim objItemGlobalPresets As IdbItem


        objItemGlobalPresets = GetGlobalPresetsItem(objTier)

        With objItemGlobalPresets
            ' Goes from the last record down, clearing function keys before each delete while the
            ' record's name can still be read.
            For lngTempRec = .RecordCount To 1 Step -1
                If .Fields(cFIELD_GP_ZONE).ValueLong(lngTempRec) = lngZoneId Then

                    DeleteFKeysUsingGP(objTier, lngTempRec)

                    .DeleteRecord(lngTempRec)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Called from gridValidate function - checks whether the given group record can be
    ''' deleted.
    ''' </summary>
    ''' <param name="objTier">The tier object, to get at messenger</param>
    ''' <param name="lngRecordNr">The group record number to check</param>
    ''' <returns>True if all ok</returns>
    Public Function CanDeleteGroup(ByVal objTier As Itier, ByVal lngRecordNr As Integer) As Boolean

        Dim strMsg As String = String.Empty
        Dim strGroupDescr As String
        Dim strGroupLbl As String
        Dim objItemGlobalPresets As IdbItem
        Dim intI As Integer
        Dim blnReturn As Boolean
        Dim lngGroupNr As Integer
        Dim lngZoneId As Integer
        Dim MbResult As MsgBoxResult
        Dim intJ As Integer

        objItemGlobalPresets = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)

        blnReturn = True
        ' to find the group, we need the zone/group
        With objTier.CurrentProvider.Items(dsdbm_items_main.ditm_groups)

            lngZoneId = CInt(.Fields(cFIELD_ZONE_ID).ValueLong(lngRecordNr))
            lngGroupNr = CInt(.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngRecordNr))
            strGroupLbl = .Fields("GroupLabel").ValueString(lngRecordNr)
        End With
        With objItemGlobalPresets
            ' The highest matching record triggers the question. On Yes, it and every lower match
            ' are deleted with their function keys, so one answer covers them all.
            For intI = .RecordCount To 1 Step -1
                ' Does anyone use this group?
                If UsesThisGroup(objItemGlobalPresets, lngZoneId, lngGroupNr, intI) Then
                    If objTier.CurrentProvider.Items.Exists(dsdbm_items_main.ditm_trimode_fk_cfg) Then
                        strMsg = TssResources.ThisGroupIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisGroupBeforeItC
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                        Return False
                    Else
                        strGroupDescr = TssResources.Group_IsUsedInTheAddressBook & System.Environment.NewLine
                        strGroupDescr = strGroupDescr & TssResources.DoYouWantToRemoveTheAddressBookEntriesThatUseThisGroup

                        MbResult = objTier.Messenger.MsgBox(strGroupDescr, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngGroupNr.ToString, strGroupLbl)

                        If MbResult = MsgBoxResult.Yes Then
                            DeleteFKeysUsingGP(objTier, intI)
                            .DeleteRecord(intI)
                            For intJ = intI - 1 To 1 Step -1
                                If UsesThisGroup(GetGlobalPresetsItem(objTier), lngZoneId, lngGroupNr, intJ) Then
                                    DeleteFKeysUsingGP(objTier, intJ)
                                    .DeleteRecord(intJ)
                                End If
                            Next intJ
                        Else
                            Return False
                        End If
                    End If
                    Exit For
                End If
            Next intI

            Return blnReturn
        End With

    End Function

    ''' <summary>
    ''' Returns whether the Global Presets record uses the given group
    ''' </summary>
    ''' <param name="objItemGlobalPresets">The global presets item</param>
    ''' <param name="lngZoneId">The zone of the group</param>
    ''' <param name="lngGroupNr">The group number</param>
    ''' <param name="lngRec">The global presets record to check</param>
    ''' <returns>True if the record uses the group</returns>
    Private Function UsesThisGroup(ByVal objItemGlobalPresets As IdbItem, ByVal lngZoneId As Integer, _
                ByVal lngGroupNr As Integer, ByVal lngRec As Integer) As Boolean
        Dim eChannelType As pscmgp_globalPresetsChannelType_t
        Dim lngGroup As Integer
        Dim lngZone As Integer
        Dim blnReturn As Boolean

        blnReturn = False
        eChannelType = GetGlobalPresetChannelType(objItemGlobalPresets, lngRec)
        If eChannelType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups Then

            lngZone = objItemGlobalPresets.Fields(cFIELD_GP_ZONE).ValueLong(lngRec)

            lngGroup = objItemGlobalPresets.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngRec)

            Return lngZoneId = lngZone And lngGroupNr = lngGroup
        End If
        Return blnReturn
    End Function

    ''' <summary>
    ''' Called from gridValidate - checks whether the group member record represents
    ''' the last instance of the signalling of its channel
    ''' </summary>
    ''' <param name="objTier">The Tier object to access messenger</param>
    ''' <param name="lngRecordNr">The GroupMember record number being deleted</param>
    ''' <returns>True if record can be removed</returns>
    Public Function CanRemoveGroupMember(ByVal objTier As Itier, ByVal lngRecordNr As Integer) As Boolean
        Dim objItemGlobalPresets As IdbItem
        Dim blnReturn As Boolean
        Dim lngGroupChanNr As Integer
        Dim lngTempRec2 As Integer
        Dim lngTempRec4 As Integer
        Dim lngGroupId As Integer
        Dim lngGroup As Integer
        Dim lngZone As Integer
        Dim lngChannelO As Integer

        objItemGlobalPresets = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)

        blnReturn = True

        ' get the Group record - using groupIdTracked
        lngGroupId = objTier.CurrentProvider.Field(dsdbm_items_main.ditm_GROUP_MEMBER & ".GroupIDTracker").ValueLong(lngRecordNr)
        With objTier.CurrentProvider.Items(dsdbm_items_main.ditm_groups)
            ' The group is found by its tracked ID, not by its record number.
            lngTempRec4 = .Fields("GroupIDTracker").FindLong(lngGroupId, ComVectorLib1.CVSearchDirection.searchForward)
            lngGroup = .Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngTempRec4)
            lngZone = .Fields(cFIELD_ZONE_ID).ValueLong(lngTempRec4)
        End With

        ' get the channel of the group member
        lngGroupChanNr = objTier.CurrentProvider.Field(dsdbm_items_main.ditm_GROUP_MEMBER & ".GroupChannelUI").ValueLong(lngRecordNr)
        ' get the ChannelO for the first channel of zone and groupNo
        lngChannelO = ChannelIDForGroup(objTier, lngGroup, lngZone)

        ' if the relevant group member is also the first record we don't need to do anything special with the sigs:
        If lngGroupChanNr = lngChannelO Then
            With objItemGlobalPresets
                For lngTempRec2 = .RecordCount To 1 Step -1
                    ' does this GP record use this group?
                    If UsesThisGroup(objItemGlobalPresets, lngZone, lngGroup, lngTempRec2) Then
                        Return WarningRemoveGPSignalling(objTier, objItemGlobalPresets, lngZone, lngGroup, lngRecordNr)

                    End If
                Next lngTempRec2
            End With
        End If

        Return blnReturn
    End Function

    ''' <summary>
    ''' Uses 'HasList' method to get a list of hits for given criteria
    ''' Cannot specify strFieldName as a constant because fields other than record identifier fields
    ''' may be changed.  Cannot check for duplicate values must be checked on the calling method
    ''' </summary>
    ''' <param name="globalPresets">Item object to execute search on</param>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="strFieldName">Calling grid id</param>
    ''' <param name="vntOldVal">The current cell value in the grid that was clicked</param>
    ''' <param name="lngSigSys">The signalling system of the hits to keep</param>
    ''' <param name="lngRet">A list of hits yet to be confirmed as unique</param>
    ''' <returns>False if no matches were found, True otherwise</returns>
    ''' <remarks>Called from GridValidate</remarks>
    Public Function GetListConfirmedHits(ByVal globalPresets As IdbItem, ByVal objTier As Itier, _
        ByVal strFieldName As String, ByVal vntOldVal As Object, _
        ByVal lngSigSys As Integer, ByRef lngRet As Integer()) As Boolean

        Dim intI As Integer
        Dim intJ As Integer
        Dim intRemoveCount As Integer
        Dim lngHits As Integer() = Nothing

        If Not String.IsNullOrEmpty(vntOldVal.ToString) Then
            ' Get initial list of matches using VB list function
            If Not globalPresets.FindMatchesString(strFieldName, CStr(vntOldVal), lngHits) Then
                'No matches found
                Return False
            Else
                For intI = LBound(lngHits) To UBound(lngHits)
                    ' Hits are marked -1 first and compacted afterwards, keeping their order. Hits
                    ' 2, 5 and 7, with 5 on another system, give 2 and 7.
                    If SigSysOfRecord(globalPresets, lngHits(intI), objTier) <> lngSigSys Then
                        intRemoveCount = intRemoveCount + 1
                        'remove hits for different signalling systems from the list
                        'by setting the unwanted ones to -1 - they will be left out when populating
                        'the next array in the next block of code
                        lngHits(intI) = -1
                    End If
                Next intI
                ' create new list of hits to be edited
                If UBound(lngHits) - intRemoveCount >= 0 Then
                    ' lngRet is resized only when at least one hit remains; otherwise it keeps
                    ' whatever the caller passed.
                    ReDim lngRet(UBound(lngHits) - intRemoveCount)
                    intJ = 0
                    For intI = LBound(lngHits) To UBound(lngHits)
                        If lngHits(intI) <> -1 Then
                            lngRet(intJ) = lngHits(intI)
                            intJ = intJ + 1
                        End If
                    Next intI
                    Return True
                Else
                    'All hits relate to other signalling systems
                    Return False
                End If
            End If
        Else
            ' An empty old value returns a single -1 element and False.
            ReDim lngRet(0)
            lngRet(0) = -1
            Return False
        End If
    End Function

    ''' <summary>
    ''' Updates each record in lngHits to have the value vntNewVal in the field strFieldName
    ''' </summary>
    ''' <param name="objItem">The ditm_global_presets item</param>
    ''' <param name="lngHits">An array of hits that match the search criteria</param>
    ''' <param name="strFieldName">The name of the field to update</param>
    ''' <param name="vntNewVal">The new value</param>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="blnNumeric">Optional parameter to specify if need to save numeric or string value</param>
    ''' <returns>True if the entire list was updated successfully</returns>
    ''' <remarks>Called from GridValidate</remarks>
    Public Function UpdateHits(ByVal objItem As IdbItem, ByVal lngHits() As Integer, _
        ByVal strFieldName As String, ByVal vntNewVal As Object, ByVal objTier As Itier, _
        Optional ByVal blnNumeric As Boolean = False) As Boolean

        Dim intI As Integer
        Dim strNewVal As String = String.Empty
        Dim lngNewVal As Integer

        'Prepare value to be entered into the field for all records
        If blnNumeric = False Then
            strNewVal = CStr(vntNewVal)
        Else
            lngNewVal = CInt(vntNewVal)
        End If

        'Populate every record in lngHits
        For intI = LBound(lngHits) To UBound(lngHits)
            If blnNumeric = False Then
                objItem.Fields(strFieldName).ValueString(lngHits(intI)) = strNewVal
            Else
                objItem.Fields(strFieldName).ValueLong(lngHits(intI)) = lngNewVal
            End If
            ' The call sequence is rebuilt after each write, because it is assembled from the
            ' fields that may just have changed.
            UpdateCallSequence(objItem, objTier, lngHits(intI))
        Next intI
        'copy the current record raw data to virtual
        gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider)
        Return True
    End Function

    ''' <summary>
    ''' Looks up the Channel ID of the global presets record at lngRecordNr, using its
    ''' zone and its channel or group number.
    ''' </summary>
    ''' <param name="globalPresets">The global presets item</param>
    ''' <param name="lngRecordNr">The global presets record number being looked</param>
    ''' <param name="objTier">The tier object</param>
    ''' <returns>The ChannelId, -1 if globalPresets has a type of "Current"</returns>
    ''' <remarks>Used by several patch-related functions</remarks>
    Private Function ChannelIDOfRecord(ByVal globalPresets As IdbItem, _
                                ByVal lngRecordNr As Integer, _
                                ByVal objTier As Itier) As Integer
        Dim lngZoneId As Integer = globalPresets.Fields(cFIELD_GP_ZONE).ValueLong(lngRecordNr)
        Dim eChannelType As pscmgp_globalPresetsChannelType_t = GetGlobalPresetChannelType(globalPresets, lngRecordNr)
        Dim lngChanGroupNum As Integer = globalPresets.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngRecordNr)

        If eChannelType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_current Then
            Return -1
        End If

        If eChannelType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups Then
            ' return hidden channel
            Return ChannelIDForGroup(objTier, lngChanGroupNum, lngZoneId)
        End If
        ' Channels are looked up in the hidden channels item first, and in the channels item only
        ' when absent there.
        Dim objChannels As IdbItem = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_hidden_channels)

        Dim matchedChannels = From chanRecordNumber In objChannels.RecordNumbers _
                              Where objChannels.Fields(cFIELD_ZONE_ID).ValueLong(chanRecordNumber) = lngZoneId AndAlso _
                              objChannels.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(chanRecordNumber) = lngChanGroupNum _
                              Select chanRecordNumber

        If Not matchedChannels.Any Then
            objChannels = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_channels)
            matchedChannels = From chanRecordNumber In objChannels.RecordNumbers _
                               Where objChannels.Fields(cFIELD_ZONE_ID).ValueLong(chanRecordNumber) = lngZoneId AndAlso _
                               objChannels.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(chanRecordNumber) = lngChanGroupNum _
                               Select chanRecordNumber
        End If

        ' First throws an InvalidOperationException when neither item has the zone and channel
        ' pair.
        Return objChannels.Fields("ChannelIDTracker").ValueLong(matchedChannels.First)

    End Function

    ''' <summary>
    ''' Finds the signalling system used by the channel of this global preset
    ''' </summary>
    ''' <param name="globalPresets">The global presets item</param>
    ''' <param name="lngRecordNr">The global presets record number being looked</param>
    ''' <param name="objTier">The tier object</param>
    ''' <returns>The signalling system, -1 in error case (if no channel could be found or channel is "Current".</returns>
    ''' <remarks>Still in use by several patch-related functions</remarks>
    Private Function SigSysOfRecord(ByVal globalPresets As IdbItem, _
                                    ByVal lngRecordNr As Integer, ByVal objTier As Itier) As Integer
        ' Channel type current has no channel, so -1 is returned without a lookup.
        If globalPresets.Fields(cFIELD_CHANNEL_TYPE).ValueLong(lngRecordNr) = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_current Then
            Return -1
        End If
        Dim chanID As Integer = ChannelIDOfRecord(globalPresets, lngRecordNr, objTier)
        Return SigSysOfChannel(chanID, objTier)
    End Function


    ''' <summary>
    ''' Extracts the signalling system of the given channel via the network profile
    ''' </summary>
    ''' <param name="lngChannelId">The channel ID</param>
    ''' <param name="objTier">The tier object</param>
    ''' <returns>The signalling system, -1 if the channel has none.</returns>
    ''' <remarks>Called from GetSelcallPreset</remarks>
    Private Function SigSysOfChannel(ByVal lngChannelId As Integer, ByVal objTier As Itier) As Integer
        Dim lngNetRec As Integer
        Dim lngSigSys As Integer

        lngNetRec = NetworkRecNoOfChannel(lngChannelId, objTier)
        lngSigSys = objTier.CurrentProvider.Field(dsdbm_items_main.ditm_channel_profiles & ".NetworkSignallingID").ValueLong(lngNetRec)
        ' A NetworkSignallingID of 0 means no signalling system.
        If lngSigSys = 0 Then Return -1
        Return lngSigSys
    End Function

    ''' <summary>
    ''' Called from Gridvalidate - process for when the channel number is changed.
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="lngZoneId">The zone ID of the channel</param>
    ''' <param name="lngCurrentChan">The original channel no</param>
    ''' <param name="lngNewChannel">The new channel number to be applied</param>
    Public Sub ChangeChannelNumber(ByVal objTier As Itier, ByVal lngZoneId As Integer, _
                              ByVal lngCurrentChan As Integer, ByVal lngNewChannel As Integer)

        Dim intI As Integer

        With GetGlobalPresetsItem(objTier)
            For intI = 1 To .RecordCount
                ' Only non-group entries in the same zone are renumbered. Entries in other zones
                ' with the same number keep theirs.
                If .Fields(cFIELD_CHANNEL_TYPE).ValueLong(intI) <> _
                        CInt(pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups) Then

                    If .Fields(cFIELD_GP_ZONE).ValueLong(intI) = lngZoneId Then
                        If .Fields(cFIELD_GP_CHAN_GROUP).ValueLong(intI) = lngCurrentChan Then
                            .Fields(cFIELD_GP_CHAN_GROUP).ValueLong(intI) = lngNewChannel
                        End If
                    End If
                End If
            Next
        End With

    End Sub


    ''' <summary>
    ''' Called from gridvalidate, this checks that the changing of the network has not
    ''' affected the use of this channel/group in any Global Presets record.
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="lngRecordNr">the record to be changed</param>
    ''' <returns>boolean indicating whether the data should be changed</returns>
    Public Function OkToChangeChannelNetwork(ByVal objTier As Itier, ByVal lngRecordNr As Integer) As Boolean
        Dim lngTempRec As Integer
        Dim lngSigSys As Integer
        Dim strMsg As String
        Dim lngZoneId As Integer
        Dim objItemGlobalPresets As IdbItem
        Dim lngSigSysId As Integer
        Dim eChanSignal As cpcvnw_networkType_t
        Dim lngChanNr As Integer
        Dim lngNetId As Integer
        Dim blnResult As Boolean
        Dim strSearchFields As String()
        Dim lngfound As Object()
        Dim lngMatches As Integer() = Nothing

        strMsg = TssResources.ThisChannelUsesTheSignallingSystemOfNetwork_Tk0_ForAtLeastOnePresetOrAddressBookEntryChangingThisCha
        ReDim strSearchFields(1)
        ReDim lngfound(1)
        strSearchFields(0) = "DSDBM_PRESET_CALL_ZONE_REF"
        strSearchFields(1) = "DSDBM_PRESET_CALL_CHANNEL_REF"

        objItemGlobalPresets = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)

        ' now find the signalling system of the channel
        Dim objProvider As Iprovider = objTier.CurrentProvider
        With objProvider.Items(dsdbm_items_main.ditm_channels)
            ' lngSigSysId holds the channel's ChannelIDTracker, and lngSigSys below holds the
            ' channel ID of each entry; they are compared as channel IDs.
            lngSigSysId = .Fields("ChannelIDTracker").ValueLong(lngRecordNr)
            lngZoneId = .Fields(cFIELD_ZONE_ID).ValueLong(lngRecordNr)
            lngChanNr = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNr)
        End With

        lngfound(0) = lngZoneId
        lngfound(1) = lngChanNr

        eChanSignal = SignallingTypeOfChannelID(lngSigSysId, objTier)

        For lngTempRec = 1 To objItemGlobalPresets.RecordCount
            lngSigSys = ChannelIDOfRecord(objItemGlobalPresets, lngTempRec, objTier)

            ' An entry on this channel whose signalling type value equals the channel's network
            ' type value triggers one question. Yes deletes every selcall and DTMF entry on the
            ' channel, and the checks below are skipped.
            If lngSigSys = lngSigSysId _
              AndAlso objItemGlobalPresets.Fields(cFIELD_SIGNALLING_TYPE).ValueLong(lngTempRec) = eChanSignal Then

                ' has existing signalling
                blnResult = (objTier.Messenger.MsgBox(strMsg, _
                  MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngNetId.ToString) = MsgBoxResult.Yes)
                If Not blnResult Then
                    Return False
                End If
                ' need to delete the GPs for this channel that have signalling
                DeleteGPsForChannel(lngSigSysId, objTier, True)
                Return True
            End If
        Next lngTempRec

        ' For selcall and DTMF networks, preset calls on this channel are found by the zone and
        ' channel pair in lngfound. Any hit asks the same question but deletes nothing here.
        Select Case eChanSignal
            Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
                ' network has been changed and signalling type is selcall
                '    also check against fixed format in case of an existing Fixed Format sigsys
                If objProvider.Items(dsdbm_items_main.ditm_selcall_call_format_sigsys).FindMatches(strSearchFields, lngfound, lngMatches) = True _
                   Or objProvider.Items(dsdbm_items_main.ditm_scan_groups_selcall_call_formats).FindMatches(strSearchFields, lngfound, lngMatches) = True _
                   Or gobjLocalTier.ChannelUtils.CheckChannelHasSignallingPreset(objTier, lngZoneId, lngChanNr) Then

                    Return (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngNetId.ToString) = MsgBoxResult.Yes)
                Else
                    blnResult = True
                End If

            Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                If objProvider.Items(dsdbm_items_main.ditm_dtmf_onet_channel_sequences).FindMatches(strSearchFields, lngfound, lngMatches) = True _
                       Or objProvider.Items(dsdbm_items_main.ditm_dtmf_stag_channel_sequences).FindMatches(strSearchFields, lngfound, lngMatches) = True _
                       Or gobjLocalTier.ChannelUtils.CheckChannelHasSignallingPreset(objTier, lngZoneId, lngChanNr) Then

                    Return (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngNetId.ToString) = MsgBoxResult.Yes)
                Else
                    blnResult = True
                End If
            Case Else
                'continue
                blnResult = True
        End Select
        Return blnResult
    End Function

    ''' <summary>
    ''' Changes all GPs that reference zone and old group No to reference new group No.
    ''' </summary>
    ''' <param name="objTier">The Tier object</param>
    ''' <param name="lngZoneId">The Zone Id of the group</param>
    ''' <param name="lngOldGroupNum">The Original Group number</param>
    ''' <param name="lngNewGroupNum">The New Group number</param>
    Public Sub ChangeGroupNumber(ByVal objTier As Itier, ByVal lngZoneId As Integer, _
                                 ByVal lngOldGroupNum As Integer, ByVal lngNewGroupNum As Integer)
        Dim lngTempRec As Integer
        Dim objItemGlobalPresets As IdbItem

        objItemGlobalPresets = GetGlobalPresetsItem(objTier)

        With objItemGlobalPresets
            For lngTempRec = 1 To .RecordCount
                ' Only group entries in the same zone are renumbered. Channel entries with the
                ' same number are left alone.
                If .Fields(cFIELD_CHANNEL_TYPE).ValueLong(lngTempRec) = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups Then

                    If .Fields(cFIELD_GP_ZONE).ValueLong(lngTempRec) = lngZoneId Then
                        If .Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngTempRec) = lngOldGroupNum Then
                            .Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngTempRec) = lngNewGroupNum
                        End If
                    End If
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Called from GridvalidateCustom - checks that the update of the dtmf sequence
    ''' is only allowed when not in use.
    ''' </summary>
    ''' <param name="objTier">The Tier object</param>
    ''' <param name="strUIID">The Name of the field that is changing</param>
    ''' <param name="lngRecordNr">The record number of the the dtmf sigsys entry</param>
    ''' <param name="vntValue">The new value possibly to be entered into grid</param>
    ''' <returns>True if change allowed else false</returns>
    Public Function UpdateDTMFSequence(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngRecordNr As Integer, _
                                       ByVal vntValue As Object) As Boolean
        'This function only get triggered by a change in the dsdbm_dtmfchannelpresets.DTMFPresetSequenceUI
        Dim lngTempRec As Integer
        Dim lngTempRec2 As Integer
        Dim lngSigSys As Integer
        Dim objItemGlobalPresets As IdbItem
        Dim lngSequenceType As pscvgp_globalPresetsSignallingType_t
        Dim strCurrentValue As String = String.Empty
        Dim strNewValue As String = CStr(vntValue)
        Dim strMsg As String = String.Empty


        objItemGlobalPresets = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)

        ' UCase makes the id match regardless of case.
        If StrComp(UCase(strUIID), "DTMFPRESETSEQUENCE", CompareMethod.Binary) = 0 Then
            With objTier.CurrentProvider
                lngSigSys = .Field("CurrentDTMFNr").ValueLong(1)
                strCurrentValue = .Field(strUIID).ValueString(lngRecordNr)
                ' search through global presets to see if any other record uses this DTMFPresetSequence record
                For lngTempRec2 = 1 To objItemGlobalPresets.RecordCount
                    lngTempRec = SigSysOfRecord(objItemGlobalPresets, lngTempRec2, objTier)
                    lngSequenceType = GetGlobalPresetSignallingType(objItemGlobalPresets, lngTempRec2)
                    ' Matches DTMF entries on the current DTMF signalling system whose sequence
                    ' equals the text before the edit. An empty text is no reference: an entry
                    ' left without a sequence is not given the new one.
                    If lngTempRec = lngSigSys _
                      And lngSequenceType = pscvgp_globalPresetsSignallingType_t.pscvgp_dtmf _
                      AndAlso strCurrentValue <> String.Empty _
                      AndAlso StrComp(objItemGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE").ValueString(lngTempRec2), strCurrentValue, CompareMethod.Binary) = 0 Then
                        ' strNewValue is the same for every match. So either the first match
                        ' refuses the change or all matches are renamed; there is never a partial
                        ' rename.
                        If strNewValue = Nothing Then
                            strMsg = TssResources.ThisSequenceIsBeingUsedInOneOrMoreChannelPresetCallsOrAddressBookEntriesItCannotBeDeletedAtThisTime
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                            Return False
                        Else
                            objItemGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE").ValueString(lngTempRec2) = strNewValue
                            objItemGlobalPresets.Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngTempRec2) = strNewValue
                        End If
                        ' don't exit - need to do all the records

                    End If
                Next lngTempRec2
            End With
        End If

        ' copy the current record raw data to virtual in case of change of call seq.
        gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider)
        Return True

    End Function

    ''' <summary>
    ''' Deletes all GlobalPresets using the given channel ID,
    ''' also any references to these GlobalPresets in the f-Keys
    ''' </summary>
    ''' <param name="lngChannelId">The ChannelID to be used for lookup</param>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="blnOnlySignalling">Only delete the records that use signalling</param>
    Private Sub DeleteGPsForChannel(ByVal lngChannelId As Integer, ByVal objTier As Itier, _
    Optional ByVal blnOnlySignalling As Boolean = False)
        Dim blnDelete As Boolean = True
        Dim intTempRec As Integer
        Dim objItemGlobalPresets As IdbItem

        objItemGlobalPresets = GetGlobalPresetsItem(objTier)

        With objItemGlobalPresets
            ' Goes backwards because DeleteRecord shifts later records. With blnOnlySignalling,
            ' only selcall and DTMF entries are deleted.
            For intTempRec = .RecordCount To 1 Step -1
                If ChannelIDOfRecord(objItemGlobalPresets, intTempRec, objTier) = lngChannelId _
                Then
                    If blnOnlySignalling Then
                        blnDelete = UsesSignalling(objItemGlobalPresets, intTempRec)
                    End If
                    If blnDelete Then
                        DeleteFKeysUsingGP(objTier, intTempRec)
                        .DeleteRecord(intTempRec)
                    End If
                End If
            Next intTempRec
        End With
    End Sub

    ''' <summary>
    ''' Tests whether this record uses Selcall or DTMF signalling
    ''' </summary>
    ''' <param name="globalPresets">The ditm_global_presets item object</param>
    ''' <param name="lngRecordNr">The global presets record to be tested</param>
    ''' <returns>Boolean indicating whether it uses Selcall or DTMF</returns>
    Private Function UsesSignalling(ByVal globalPresets As IdbItem, ByVal lngRecordNr As Integer) As Boolean
        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t
        eSignallingType = GetGlobalPresetSignallingType(globalPresets, lngRecordNr)

        If eSignallingType = pscvgp_globalPresetsSignallingType_t.pscvgp_dtmf _
         Or eSignallingType = pscvgp_globalPresetsSignallingType_t.pscvgp_selcall Then

            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Deletes all the GP records using the currently selected control status
    ''' - this function is not quite like like the others. The control status
    ''' is stored in the SView - a preset can only be associated with one control status.
    ''' </summary>
    ''' <param name="objTier">The tier object that the user is editing in</param>
    ''' <param name="lngValue">The control status that the global presets items are to be deleted</param>
    ''' <returns>A boolean value to identify if the given Global Presets have been deleted</returns>
    Public Function ValidateControlStatus(ByVal objTier As Itier, _
        ByVal lngValue As Integer) As Boolean
        Dim lngTempRec As Integer
        Dim lngTempRec2 As Integer
        Dim strMsg As String = String.Empty
        Dim strCtrl As String = String.Empty
        Dim bolReturn As Boolean = True
        Dim objItemGlobalPresets As IdbItem

        objItemGlobalPresets = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)
        With objItemGlobalPresets
            For lngTempRec = .RecordCount To 1 Step -1
                strCtrl = .Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngTempRec)
                If StrComp(strCtrl, "", CompareMethod.Binary) <> 0 Then
                    ' CInt converts the status text. The first matching entry, counting from the
                    ' end, asks the question; Yes deletes it and every lower entry with the same
                    ' status.
                    If CInt(strCtrl) = lngValue Then
                        strMsg = TssResources.ThereIsAtLeastOneAddressBookEntryAssociatedWithThisControlStatus_Tk0_DoYouWantToDeleteTheseEntries


                        If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, System.Environment.NewLine) = MsgBoxResult.Yes Then
                            .DeleteRecord(lngTempRec)
                            For lngTempRec2 = lngTempRec - 1 To 1 Step -1
                                strCtrl = .Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngTempRec2)

                                If StrComp(strCtrl, "", CompareMethod.Binary) <> 0 Then
                                    If CInt(strCtrl) = lngValue Then
                                        .DeleteRecord(lngTempRec2)
                                    End If
                                End If
                            Next lngTempRec2
                        Else
                            Return False
                        End If
                    End If
                End If
            Next lngTempRec
        End With

        Return bolReturn
    End Function

    ''' <summary>
    ''' Deletes or clears all GlobalPresets with signalling that use the given network.
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="lngNetworkRec">The network that is going to be deleted</param>
    Public Sub DeleteOrClearPresetsForNetwork(ByVal objTier As Itier, _
                  ByVal lngNetworkRec As Integer)
        Dim lngTempRec As Integer
        Dim objItemGlobalPresets As IdbItem
        Dim lngChanId As Integer
        Dim lngNetId As Integer
        Dim strStatus As String = String.Empty


        Dim strSequence As String = String.Empty

        objItemGlobalPresets = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)

        For lngTempRec = objItemGlobalPresets.RecordCount To 1 Step -1
            strStatus = objItemGlobalPresets.Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngTempRec)
            strSequence = objItemGlobalPresets.Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngTempRec)
            ' Only entries with a status or a call sequence are considered. Entries of channel
            ' type current have no channel and are skipped.
            If Not StrComp(strStatus, "", CompareMethod.Binary) = 0 _
              Or Not StrComp(strSequence, "", CompareMethod.Binary) = 0 Then
                lngChanId = ChannelIDOfRecord(objItemGlobalPresets, lngTempRec, objTier)
                If lngChanId <> -1 Then
                    lngNetId = NetworkIdOfChannel(lngChanId, objTier)
                    If lngNetId = lngNetworkRec Then
                        ' if we are using TriMode FK Cfg, then patches & selcalls are cleared,
                        ' not deleted. In this case if this GP is used as an FK, then it
                        ' is never blanked or deleted.
                        If objTier.CurrentProvider.Items.Exists(dsdbm_items_main.ditm_trimode_fk_cfg) Then
                            ResetSignallingToNone(objItemGlobalPresets, lngTempRec)
                        Else
                            DeleteFKeysUsingGP(objTier, lngTempRec)
                            objItemGlobalPresets.DeleteRecord(lngTempRec)
                        End If
                    End If
                End If
            End If
        Next lngTempRec
        gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider)
    End Sub

    Public Function ValidatePresetChannel(ByVal objTier As Itier, ByVal lngGroupID As Integer, _
                Optional ByVal strMessage As String = Nothing, _
                Optional strMsgParam As String = Nothing, _
                Optional ByRef mbr As MsgBoxResult = Nothing) As Boolean

        Dim lngTempRec2 As Integer
        Dim lngTempRec3 As Integer
        Dim lngTempRec4 As Integer
        Dim lngGroup As Integer
        Dim lngZone As Integer
        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t
        Dim boolBack As Boolean
        Dim objItemGlobalPresets As IdbItem

        objItemGlobalPresets = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)
        ' mbr reports No unless a question was answered.
        mbr = MsgBoxResult.No

        boolBack = True
        ' get the Group record - using groupIdTracked
        With objTier.CurrentProvider.Items(dsdbm_items_main.ditm_groups)
            lngTempRec4 = .Fields("GroupIDTracker").FindLong(lngGroupID)
            lngGroup = .Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngTempRec4)
            lngZone = .Fields(cFIELD_ZONE_ID).ValueLong(lngTempRec4)
        End With

        With objItemGlobalPresets
            For lngTempRec3 = 1 To .RecordCount
                ' does this GP record use this group?
                If GroupSignallingUsed(lngZone, lngGroup, lngTempRec3, objItemGlobalPresets) Then
                    ' Nothing and "" compare equal, so an empty message also falls back to the
                    ' default text.
                    If strMessage = Nothing Then strMessage = TssResources.OneOrMoreAddressBookEntriesUseThisPresetChannelIfYouContinueSignallingForThoseEntriesWillBeResetToNo

                    mbr = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, System.Environment.NewLine)
                    If mbr = MsgBoxResult.Yes Then
                        .Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngTempRec3) = String.Empty
                        ' delete any other group references as well
                        eSignallingType = GetGlobalPresetSignallingType(objItemGlobalPresets, lngTempRec3)
                        ' Line patch entries keep their signalling; only their status is cleared.
                        If eSignallingType <> pscvgp_globalPresetsSignallingType_t.pscvgp_line_patch Then
                            ResetSignallingToNone(objItemGlobalPresets, lngTempRec3)
                        End If

                        ' One answer covers every later entry on the same group.
                        For lngTempRec2 = lngTempRec3 + 1 To .RecordCount
                            If GroupSignallingUsed(lngZone, lngGroup, lngTempRec2, objItemGlobalPresets) Then

                                .Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngTempRec2) = String.Empty
                                eSignallingType = GetGlobalPresetSignallingType(objItemGlobalPresets, lngTempRec2)
                                If eSignallingType <> pscvgp_globalPresetsSignallingType_t.pscvgp_line_patch Then
                                    ResetSignallingToNone(objItemGlobalPresets, lngTempRec2)
                                End If
                            End If
                        Next lngTempRec2
                        Return boolBack
                    Else
                        Return False
                    End If
                End If
            Next lngTempRec3
        End With
        gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider)
        Return boolBack
    End Function

    ''' <summary>
    ''' Returns whether the Global Presets record uses Selcall or Dtmf with the
    ''' Group specified
    ''' </summary>
    ''' <param name="lngZone">The zone of the GP record being looked at</param>
    ''' <param name="lngGroupNr">The group no of the GP record being looked at</param>
    ''' <param name="lngGPRecordNr">The record being checked</param>
    ''' <param name="globalPresets">The ditm_global_presets item object</param>
    ''' <returns>Boolean indicating whether the group uses signalling</returns>
    Private Function GroupSignallingUsed(ByVal lngZone As Integer, _
                                         ByVal lngGroupNr As Integer, _
                                         ByVal lngGPRecordNr As Integer, _
                                         ByVal globalPresets As IdbItem) As Boolean
        Dim eChannelType As pscmgp_globalPresetsChannelType_t
        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t
        Dim blnReturn As Boolean = False

        eChannelType = GetGlobalPresetChannelType(globalPresets, lngGPRecordNr)
        ' True for group entries with this zone and group number whose signalling is neither line
        ' patch nor other.
        If eChannelType = pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_groups Then
            If globalPresets.Fields(cFIELD_GP_ZONE).ValueLong(lngGPRecordNr) = lngZone And globalPresets.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngGPRecordNr) = lngGroupNr Then
                eSignallingType = GetGlobalPresetSignallingType(globalPresets, lngGPRecordNr)
                blnReturn = (eSignallingType <> pscvgp_globalPresetsSignallingType_t.pscvgp_line_patch) And _
                            (eSignallingType <> pscvgp_globalPresetsSignallingType_t.pscvgp_other)
            End If
        End If

        Return blnReturn

    End Function

    ''' <summary>
    ''' It shall be possible to change the scan default of a group from ‘preset’ to ‘first channel’ 
    ''' or from ‘first channel’ to ‘preset’.  If the default is changed from ‘preset’ to ‘first 
    ''' channel’, the scan default Tx channel for any alarm scan groups shall be set to ‘first 
    ''' channel’. (GIN99156)
    ''' </summary>
    ''' <param name="objTier">The Tier object</param>
    ''' <param name="lngOldValue">The original scan default value</param>
    ''' <param name="lngNewValue">The new value for scan default</param>
    ''' <param name="lngRecordNr">The group record being changed</param>
    ''' <returns>True if the change can happen, false if not</returns>
    Public Function ValidateScanDefault(ByVal objTier As Itier, ByVal lngOldValue As Integer, _
                                            ByVal lngNewValue As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim strMessage As String = String.Empty
        Dim lngGroupID As Integer
        Dim blnReturn As Boolean
        Dim strTxtChannelName As String()
        Dim strChannelText As String = String.Empty
        Dim strDefaultChanTxt As String = String.Empty
        Dim mbrResult As MsgBoxResult

        '***** Get the GroupID field from the Groups item *****
        lngGroupID = CInt(objTier.CurrentProvider.Field(dsdbm_items_main.ditm_groups & ".GroupIDTracker").ValueLong(lngRecordNr))
        blnReturn = True

        strChannelText = String.Empty

        ' Leaving preset Tx asks about entries on the group's preset channel. Moving to preset Tx
        ' asks about entries on the first channel, naming the old setting from the combo list.
        If lngOldValue = CInt(uicm_groupDefaultTxChannel_t.uicm_groupDefaultTxChannel_GroupPresetTx) Then
            strMessage = TssResources.OneOrMoreAddressBookEntriesUseThePresetChannelOfThisGroupIfYouContinueSignallingForThoseEntriesWillB & _
                                        System.Environment.NewLine
            strMessage = strMessage & TssResources.DoYouWantToContinue
            blnReturn = ValidatePresetChannel(objTier, lngGroupID, strMessage, , mbrResult)
        ElseIf lngNewValue = CInt(uicm_groupDefaultTxChannel_t.uicm_groupDefaultTxChannel_GroupPresetTx) Then
            strTxtChannelName = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_groups).Fields("ScanDefaultTxChannel").ComboItemArray

            ' The combo item array is indexed by the old setting's value.
            strChannelText = strTxtChannelName(CInt(lngOldValue))
            strDefaultChanTxt = TssResources.OneOrMoreAddressBookEntriesUseTheFirstChannelInThisGroupWhenTheInitiateCallChannelOptionIs_Tk0_IfYou
            blnReturn = ValidatePresetChannel(objTier, lngGroupID, strDefaultChanTxt, strChannelText, mbrResult)
        End If

        'MIC103332
        If blnReturn = True AndAlso lngNewValue = CInt(uicm_groupDefaultTxChannel_t.uicm_groupDefaultTxChannel_FirstChanInGroup) AndAlso _
            CInt(objTier.CurrentProvider.Field(dsdbm_items_main.ditm_groups & ".ScanType").ValueLong(lngRecordNr)) = _
          CInt(uicm_groups_t.uicm_groups_alarmScanGroup) Then

            objTier.CurrentProvider.Field(dsdbm_items_main.ditm_groups & ".ScanGroupDisplayIndicator").ValueLong(lngRecordNr) = CInt(uicm_groupDispInd_t.uicm_groupDispInd_asPreset)

        End If

        Return blnReturn
    End Function


    ''' <summary>
    ''' When CRM1189 has been selected, any GPs using the currently selected 
    ''' first channel of the currently selected group must warn the user and
    ''' delete any FKeys then delete the references
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <param name="lngRecordNr">The group member record being changed</param>
    ''' <returns>True if the change can happen</returns>
    Public Function ValidateGroupFirstChannel(ByVal objTier As Itier, ByVal lngRecordNr As Integer) As Boolean
        Dim eScanDefaultTx As uicm_groupDefaultTxChannel_t
        Dim j As Integer
        Dim lngGroupID As Integer
        Dim strMsg As String
        Dim strGroupFirstChannel As String
        Dim strTxtChannelName As String()
        Dim blnReturn As Boolean = True


        strMsg = String.Empty
        strGroupFirstChannel = String.Empty

        ' Only the first member record matters, since it is the group's first channel.
        If lngRecordNr = 1 Then
            With objTier.CurrentProvider
                lngGroupID = CInt(.Field(dsdbm_items_main.ditm_GROUP_MEMBER & ".GroupIdTracker").ValueLong(lngRecordNr))
                For j = 1 To .Items(dsdbm_items_main.ditm_groups).RecordCount
                    If CInt(.Field(dsdbm_items_main.ditm_groups & ".GroupIdTracker").ValueLong(j)) = lngGroupID Then
                        Exit For
                    End If
                Next j
                eScanDefaultTx = CType(.Field(dsdbm_items_main.ditm_groups & ".ScanDefaultTxChannel").ValueLong(j), uicm_groupDefaultTxChannel_t)

                If eScanDefaultTx <> uicm_groupDefaultTxChannel_t.uicm_groupDefaultTxChannel_GroupPresetTx Then
                    '*********** Get the strings that represent the scan default tx channels **********
                    strTxtChannelName = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_groups).Fields("ScanDefaultTxChannel").ComboItemArray
                    strGroupFirstChannel = strTxtChannelName(CInt(eScanDefaultTx))
                    strMsg = TssResources.OneOrMoreAddressBookEntriesUseTheFirstChannelInThisGroupWhenTheInitiateCallChannelOptionIs_Tk0_IfYou

                    blnReturn = ValidatePresetChannel(objTier, lngGroupID, strMsg, strGroupFirstChannel)

                End If

            End With
        End If
        Return blnReturn
    End Function

    ''' <summary>
    ''' Looks up the Network ID of the given channel
    ''' </summary>
    ''' <param name="lngChannelId">The channel ID</param>
    ''' <param name="objTier">The tier object</param>
    ''' <returns>NetworkID of the channel</returns>
    Private Function NetworkIdOfChannel(ByVal lngChannelId As Integer, ByVal objTier As Itier) As Integer
        Dim lngTempRec4 As Integer
        Dim lngNetId As Integer

        lngTempRec4 = NetworkRecNoOfChannel(lngChannelId, objTier)
        lngNetId = CInt(objTier.CurrentProvider.Field(dsdbm_items_main.ditm_channel_profiles & _
                                                      ".NetworkIDTracker").ValueLong(lngTempRec4))

        Return lngNetId

    End Function

    Private Function NetworkRecNoOfChannel(ByVal lngChannelId As Integer, ByVal objTier As Itier) As Integer
        Dim lngNetworkRec As Integer
        Dim objItem As IdbItem
        Dim objField As IdbField
        Dim lngTemp As Integer

        objField = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_channels).Fields("ChannelIDTracker")

        ' Visible channels are searched first. A result of -1 sends the search to the hidden
        ' channels item, searched backwards, and -1 is returned when neither item has the ID.
        lngTemp = objField.FindLong(lngChannelId, ComVectorLib1.CVSearchDirection.searchForward)

        If lngTemp >= 0 Then
            lngNetworkRec = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, lngTemp, dsdbm_items_main.ditm_channels)
        Else
            objItem = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_hidden_channels)
            lngTemp = objItem.Fields("ChannelIDTracker").FindLong(lngChannelId, ComVectorLib1.CVSearchDirection.searchReverse)
            ' once again we should never have the case where not found in hidden channels
            If lngTemp = -1 Then
                lngNetworkRec = -1
            Else
                lngNetworkRec = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, lngTemp, dsdbm_items_main.ditm_hidden_channels)
            End If
        End If
        Return lngNetworkRec
    End Function

    ''' <summary>
    ''' It is possible to add a global preset if at least either 
    '''   a) At least one zone has a visible channel
    '''   b) At least one Scan group has been defined
    ''' </summary>
    ''' <param name="objTier">The tier object</param>
    ''' <returns>Boolean indicating if a GP can be added</returns>
    Public Function CanAddGlobalPreset(ByVal objTier As Itier) As Boolean
        Dim lngZoneId As Integer
        Dim lngChannel As Integer
        Dim strMsg As String = String.Empty

        lngZoneId = ZoneWithVisibleChannel(objTier, lngChannel)
        ' A zone ID of 0 means no zone has a visible channel.
        If lngZoneId > 0 Then
            ' at least one visible channel to select
            Return True
        End If
        ' is there at least one Scan group that has been defined
        If objTier.CurrentProvider.Items(dsdbm_items_main.ditm_scan_groups).RecordCount > 0 Then
            Return True
        End If
        CanAddGlobalPreset = False
        strMsg = TssResources.AllChannelsAreHiddenAndThereAreNoScanGroupsDefinedYouCannotCreateAnAddressBookEntryUnlessThereIsACha

        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, CStr(lngZoneId))

        Return CanAddGlobalPreset

    End Function

    ''' <summary>
    ''' On loading, the settings of FK who use G.P. have to be displayed on 16 radio buttons.
    ''' </summary>
    ''' <param name="objProvider">The active provider object.</param>
    ''' <remarks>UAT Issue No 792.
    '''This function is called from OnDataLoaded function, after loading all the data is completed.
    '''SetKeySetting - saves the settings of the Light buttons and load the functions.
    '''LoadKeySetting - reloads the FK settings upon Tab Focus or loading application with light buttons
    '''</remarks>
    Public Sub LoadKeySettings(ByVal objProvider As Iprovider)
        Dim lngCurrentProgKeyRec As Integer
        Dim lngCurrentProgActTypeRec As Integer
        Dim intI As Integer
        Dim lngTempRec As Integer
        Dim strButtonParam As String = String.Empty
        Dim uiOpMode As rdclcm_uiOpMode_t
        Dim lngPgmActions As Integer
        Dim intCurrentKey As Integer
        Dim strPresetName As String


        strPresetName = String.Empty

        With objProvider.Items(dsdbm_items_main.ditm_global_presets)
            ' see if trimode - the button map is dynamically added so only if means is trimode
            If Not objProvider.Items.Exists(dsdbm_items_main.ditm_FN_KEY_BUTTON_MAP) Then

                For lngTempRec = 1 To objProvider.Items(dsdbm_items_main.ditm_fn_keys_buttons).RecordCount
                    lngCurrentProgKeyRec = CInt(objProvider.Field(dsdbm_items_main.ditm_fn_keys_buttons & _
                                        ".FnKeyShortPressActionID").ValueLong(lngTempRec))
                    lngPgmActions = 0

                    If lngCurrentProgKeyRec > 0 Then
                        ' The stored action type is zero-based, hence the +1 before comparing with
                        ' the proxy GP value. An action record of 0 means no short press action.
                        lngPgmActions = CInt(objProvider.Field(dsdbm_items_main.ditm_Programmable_Actions & _
                               ".ProgrammableActionType").ValueLong(lngCurrentProgKeyRec) + 1)
                    End If
                    If lngPgmActions = dsProgrammableActions_t.dsdbm_fn_key_proxy_gp Then

                        ' update the fkey param from just a str name
                        objProvider.Field(dsdbm_items_main.ditm_FN_KEYS & _
                          ".FunctionKey" & CStr(lngTempRec)). _
                          ValueLong(1) = dsProgrammableActions_t.dsdbm_fn_key_proxy_gp


                        intCurrentKey = CInt(objProvider.Field(dsdbm_items_main.ditm_Programmable_Actions & ".Parameter1").ValueLong(lngCurrentProgKeyRec))

                        ' Parameter1 holds the zero-based address book record, and the key shows
                        ' that entry's name instead.
                        strPresetName = .Fields("DSDBM_GLOBAL_PRESET_NAME").ValueString(intCurrentKey + 1)

                        ' this is really dirty in terms of exposing fields..... but hey.

                        objProvider.Field(dsdbm_items_main.ditm_FN_KEYS & _
                           ".FK" & CStr(lngTempRec) & "Parameter1").ValueString(1) = strPresetName

                        objProvider.Field(dsdbm_items_main.ditm_FN_KEYS & _
                           ".FK" & CStr(lngTempRec) & "Parameter2").ValueLong(1) = 0

                    End If

                Next lngTempRec
            Else
                Dim objFnKeyBtn As IdbItem = objProvider.Items(dsdbm_items_main.ditm_fn_keys_buttons)
                Dim objPgmAction As IdbItem = objProvider.Items(dsdbm_items_main.ditm_fn_key_proxies)
                Dim objFnKeyButtonMap As IdbItem = objProvider.Items(dsdbm_items_main.ditm_FN_KEY_BUTTON_MAP)
                Dim objFnKeysList As IdbItem = objProvider.Items(dsdbm_items_main.ditm_FN_KEYS)


                For intI = 1 To objFnKeyBtn.RecordCount
                    lngCurrentProgActTypeRec = -1
                    ' check if there is a shortpress action assigned to this key
                    lngCurrentProgKeyRec = objFnKeyBtn.Fields("DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF").ValueLong(intI)
                    If lngCurrentProgKeyRec <> 0 Then
                        ' get the current op mode for this key
                        uiOpMode = CType(objFnKeyBtn.Fields("DSDBM_FN_KEY_OP_MODE").ValueLong(intI), rdclcm_uiOpMode_t)

                        ' check if it is "programmable"
                        If (objPgmAction.Fields("DSDBM_FN_PROXY_TYPE").ValueLong(lngCurrentProgKeyRec) = _
                            dsdbm_fn_proxy_type_t.dsdbm_fn_proxy_type_programmable) Then
                            ' get the id of the programmable action
                            lngCurrentProgActTypeRec = objPgmAction.Fields("DSDBM_FN_PROXY_ID").ValueLong(lngCurrentProgKeyRec)
                        End If
                    End If
                    ' if you have a key operation for the FN key    
                    If lngCurrentProgActTypeRec <> -1 Then

                        lngTempRec = objFnKeyButtonMap.FindMatchBinary(New String() {"DSDBM_TORSO_FN_PROXY_OP_MODE", "DSDBM_TORSO_FN_PROXY_ID"}, New Object() {uiOpMode, lngCurrentProgActTypeRec})
                        ' 0 means there is no button map row for this op mode and proxy.
                        If lngTempRec <> 0 Then

                            ' check if it is a "choose preset" fn
                            If objFnKeyButtonMap.Fields("DSDBM_FN_PROXY_ACTION_TYPE").ValueLong(lngTempRec) = dsProgrammableActions_t.dsdbm_fn_key_choose_preset Then

                                ' DSDBM_FN_PROXY_ACTION_P1 is the zero-based address book record.
                                lngCurrentProgKeyRec = objFnKeyButtonMap.Fields("DSDBM_FN_PROXY_ACTION_P1").ValueLong(lngTempRec)

                                strButtonParam = "FK" & CStr(intI) & "Parameter1"

                                objFnKeysList.Fields(strButtonParam).ValueString(1) = .Fields("DSDBM_GLOBAL_PRESET_NAME").ValueString(lngCurrentProgKeyRec + 1)


                            End If
                        End If
                    End If
                Next intI
            End If
        End With

    End Sub

    ''' <summary>
    ''' If any FKeys refer to this GP, then it can't be deleted.
    ''' </summary>
    ''' <param name="objTier">The tier object to access fn_keys_buttons item.</param>
    ''' <param name="lngRecordNr">The record no of the GP entry to be deleted.</param>
    ''' <returns>A boolean flag stating if the GP entry can be deleted</returns>
    ''' <remarks>Addressing a potential system database problem.</remarks>
    Public Function CanDeleteGPRecord(ByVal objTier As Itier, ByVal lngRecordNr As Integer) As Boolean

        Dim intI As Integer
        Dim strButtonParam As String = String.Empty
        Dim strButtonParamValue As String = String.Empty
        Dim strParamName As String

        strParamName = String.Empty

        With objTier.CurrentProvider
            ' do all the FKeys that use this GP
            For intI = 1 To .Items(dsdbm_items_main.ditm_fn_keys_buttons).RecordCount
                strParamName = dsdbm_items_main.ditm_FN_KEYS & ".FunctionKey" & _
                    CStr(intI)
                If (.Field(strParamName).ValueLong(1) = dsProgrammableActions_t.dsdbm_fn_key_proxy_gp) Then

                    strButtonParam = dsdbm_items_main.ditm_FN_KEYS & ".FK" & CStr(intI) & _
                        "Parameter1"
                    strButtonParamValue = .Field(strButtonParam).ValueString(1)

                    strParamName = GetGlobalPresetsItem(objTier).Fields("DSDBM_GLOBAL_PRESET_NAME").ValueString(lngRecordNr)

                    ' Keys refer to entries by name, so any key carrying this entry's exact name
                    ' blocks the delete.
                    If StrComp(strButtonParamValue, strParamName, CompareMethod.Binary) = 0 Then

                        Dim strMessage As String = TssResources.OneOrMoreFunctionKeysUseThisAddressBookEntryYouCannotDeleteThisEntryUntilThereAreNoFunctionKeysUsing

                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)

                        Return False

                    End If
                End If
            Next intI
        End With
        Return True
    End Function

    ''' <summary>
    ''' Returns whether any channel in the given zone is non-hidden. Uses sview.
    ''' </summary>
    ''' <param name="objProvider">The provider object for access to the channel info</param>
    ''' <param name="lngZoneId">The zone to check</param>
    ''' <returns>A boolean flag to confirm that the indicated zone has at least one visible channel</returns>
    Private Function ThisZoneHasAVisibleChannel(ByVal objProvider As Iprovider, _
          ByVal lngZoneId As Integer) As Boolean
        Dim lngTempRec3 As Integer
        Dim blnReturn As Boolean
        Dim objItemCIB As IdbItem

        objItemCIB = objProvider.Items(dsdbm_items_main.ditm_hidden_channels)

        For lngTempRec3 = 1 To objItemCIB.RecordCount
            ' eCAP 107901 - looks silly, but we don't want any channel, we want the first channel that isn't hidden
            If objItemCIB.Fields(cFIELD_ZONE_ID).ValueLong(lngTempRec3) = lngZoneId _
                AndAlso objItemCIB.Fields("HiddenChannel").ValueLong(lngTempRec3) = 0 Then

                Exit For
            End If
        Next lngTempRec3
        ' A For loop that ends without Exit For leaves its counter at RecordCount + 1. So a
        ' counter still within range means a visible channel of the zone was found.
        blnReturn = (lngTempRec3 <= objItemCIB.RecordCount)

        Return blnReturn

    End Function

    Private Function AllChannelsAreHidden(ByVal provider As Iprovider) As Boolean
        Dim recordNumber As Integer
        Dim allHidden As Boolean
        Dim objItemCIB As IdbItem = provider.Items(dsdbm_items_main.ditm_hidden_channels)

        ' if there's just one visible, then we're good.
        For recordNumber = 1 To objItemCIB.RecordCount
            If (objItemCIB.Fields("HiddenChannel").ValueLong(recordNumber) = 0) Then

                Exit For
            End If
        Next recordNumber
        ' Uses the same For loop rule. With no channel records at all, the result is True.
        allHidden = (recordNumber > objItemCIB.RecordCount)

        Return allHidden
    End Function

    ''' <summary>
    ''' Finds the first zone that has a visible channel. Uses Sview
    ''' </summary>
    ''' <param name="objTier">The tier object to access provider object and to call function and to decide in which language to display messages</param>
    ''' <param name="lngChanId">Out: 1st available channel of the returned zone</param>
    ''' <returns>Zone Id of the first zone with at least one channel, or Zero if no channels are available for any zone</returns>
    Private Function ZoneWithVisibleChannel(ByVal objTier As Itier, ByRef lngChanId As Integer) As Integer
        'to find 1st zone with avaialbe channel
        Dim lngZoneId As Integer
        Dim lngRecordNr As Integer
        Dim channelList As New System.Collections.Generic.List(Of String)

        ZoneWithVisibleChannel = 0
        ' Zones are tried in zone name record order. 0 is returned when no zone has a channel, and
        ' lngChanId is then left unchanged.
        For lngRecordNr = 1 To objTier.CurrentProvider.Items(dsdbm_items_main.ditm_zone_names).RecordCount
            lngZoneId = objTier.CurrentProvider.Field(dsdbm_items_main.ditm_zone_names & ".ZoneID").ValueLong(lngRecordNr)
            gobjLocalTier.ChannelUtils.GetChannelsInAZone(objTier, objTier.CurrentProvider, lngZoneId, channelList, False)
            If Not channelList.Count = 0 Then
                'Break loop at first Zone with available channel
                lngChanId = CInt(channelList(0))
                Return lngZoneId
            End If
        Next lngRecordNr
        Return ZoneWithVisibleChannel

    End Function

    Private Function EntryHasSignalling(ByVal globalPresets As IdbItem, ByVal lngRecordNr As Integer) As Boolean
        Dim strStatus As String
        Dim strSequence As String

        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t
        eSignallingType = GetGlobalPresetSignallingType(globalPresets, lngRecordNr)

        If eSignallingType = pscvgp_globalPresetsSignallingType_t.pscvgp_dtmf _
         Or eSignallingType = pscvgp_globalPresetsSignallingType_t.pscvgp_selcall Then
            Return True
        End If

        ' For line patch and other, only a status counts as signalling; a patch sequence alone
        ' does not.
        strStatus = globalPresets.Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngRecordNr)
        If StrComp(strStatus, "", CompareMethod.Binary) <> 0 Then
            Return True
        End If

        If eSignallingType = pscvgp_globalPresetsSignallingType_t.pscvgp_dtmf _
         Or eSignallingType = pscvgp_globalPresetsSignallingType_t.pscvgp_selcall Then
            strSequence = globalPresets.Fields(cFIELD_GP_CALL_SEQUENCE).ValueString(lngRecordNr)
            If StrComp(strSequence, "", CompareMethod.Binary) <> 0 Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' This function deals with the question about removing GP signalling if
    ''' the last channel of a group is about to be removed.
    ''' </summary>
    ''' <param name="objTier">The Tier object.</param>
    ''' <param name="globalPresets">The globalpresets item in the sview</param>
    ''' <param name="lngZoneId">The zone ID of the GP record/Scan group data</param>
    ''' <param name="lngGroupNr">The group / scan group number</param>
    ''' <param name="lngGroupMemberRecordNr">The record nr of the group member being removed</param>
    ''' <param name="strMessage">Optional message to show instead of the default one</param>
    ''' <returns>True if the group member can be removed</returns>
    Private Function WarningRemoveGPSignalling(ByVal objTier As Itier, ByVal globalPresets As IdbItem, ByVal lngZoneId As Integer, _
                                         ByVal lngGroupNr As Integer, ByVal lngGroupMemberRecordNr As Integer, _
                                         Optional ByVal strMessage As String = Nothing) As Boolean
        Dim lngChannelID As Integer
        Dim i As Integer
        Dim blnPresetTxChanUsed As Boolean
        Dim boolGroupHasSignalling As Boolean = True
        Dim result As MsgBoxResult
        Dim objItem As IdbItem

        With objTier.CurrentProvider
            ' just check if the current group member record is the same as the first channel of a group that has signalling
            lngChannelID = ChannelIDForGroup(objTier, lngGroupNr, lngZoneId, blnPresetTxChanUsed)
            If blnPresetTxChanUsed Then
                ' the 1st channel of this group is using preset Tx, so check if any other record is using this group
                ' Don't bother if it group has 1 channel that is being removed
                objItem = .Items(dsdbm_items_main.ditm_GROUP_MEMBER)
                For i = 1 To objItem.RecordCount
                    ' Another member on the same channel keeps the group able to transmit there,
                    ' so the removal needs no question.
                    If lngGroupMemberRecordNr <> i Then
                        If objItem.Fields("GroupChannelUI").ValueLong(i) = lngChannelID Then
                            ' the group is also Tx via another channel
                            Return True
                        End If
                    End If
                Next i

                ' check that the group has signalling
                For i = 1 To globalPresets.RecordCount
                    If GroupSignallingUsed(lngZoneId, lngGroupNr, i, globalPresets) Then
                        If strMessage = Nothing Then strMessage = TssResources.OneOrMoreAddressBookEntriesUseThisPresetChannelIfYouContinueSignallingForThoseEntriesWillBeResetToNo
                        result = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, System.Environment.NewLine)
                        boolGroupHasSignalling = (result = MsgBoxResult.Yes)
                        If Not boolGroupHasSignalling Then
                            Return False
                        End If
                        ' call a function to remove the signalling of the group with this lngZoneID and lngGroupNr
                        RemoveGPSignalling(globalPresets, lngZoneId, lngGroupNr, i)
                        Exit For
                    End If
                Next i
            ElseIf lngGroupMemberRecordNr = 1 Then
                ' We are removing the 1st channel of a group that does not use preset Tx, 
                ' This means we have to check any signalling on the group - so no need to find the chanID of the group
                For i = 1 To globalPresets.RecordCount
                    If GroupSignallingUsed(lngZoneId, lngGroupNr, i, globalPresets) Then
                        If strMessage = Nothing Then strMessage = TssResources.OneOrMoreAddressBookEntriesUseThisPresetChannelIfYouContinueSignallingForThoseEntriesWillBeResetToNo
                        result = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, System.Environment.NewLine)
                        boolGroupHasSignalling = (result = MsgBoxResult.Yes)
                        If Not boolGroupHasSignalling Then
                            Return False
                        End If
                        RemoveGPSignalling(globalPresets, lngZoneId, lngGroupNr, i)
                        Exit For
                    End If
                Next i
            Else
                ' just a channel within the group is being removed
                Return True
            End If
        End With
        ' Only reached when nothing was refused.
        If boolGroupHasSignalling Then gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider)
        Return boolGroupHasSignalling
    End Function

    ''' <summary>
    ''' With a given lngZone and lngGroupNr, remove all the GPs with this signalling which
    ''' are affected by the removal of the first channel of this group.
    ''' Note that the first signalling GP record has already been determined 
    ''' </summary>
    ''' <param name="globalPresents">The global preset item</param>
    ''' <param name="lngZone">The zone of the group</param>
    ''' <param name="lngGroupNr">The group no being processed</param>
    ''' <param name="lngRecordNrStart">The first record using the signalling of the group</param>
    Private Sub RemoveGPSignalling(ByVal globalPresents As IdbItem, ByVal lngZone As Integer, _
                                   ByVal lngGroupNr As Integer, ByVal lngRecordNrStart As Integer)
        Dim i As Integer
        Dim lngReturnValue() As Integer = Nothing
        Dim eSignallingType As pscvgp_globalPresetsSignallingType_t

        globalPresents.Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngRecordNrStart) = String.Empty
        ' delete any other group references as well
        eSignallingType = GetGlobalPresetSignallingType(globalPresents, lngRecordNrStart)
        If eSignallingType <> pscvgp_globalPresetsSignallingType_t.pscvgp_line_patch Then
            ResetSignallingToNone(globalPresents, lngRecordNrStart)
        End If
        With globalPresents
            If .FindMatches(New String() {cFIELD_CHANNEL_TYPE, _
                         cFIELD_GP_ZONE, cFIELD_GP_CHAN_GROUP, _
                         cFIELD_SIGNALLING_TYPE}, _
                       New Object() {pscmgp_globalPresetsChannelType_t. _
                                       pscm_globalpresetschan_type_groups, _
                                       lngZone, lngGroupNr, eSignallingType}, lngReturnValue) Then
                For i = LBound(lngReturnValue) To UBound(lngReturnValue)
                    .Fields(cFIELD_GP_STATUS_VIRTUAL).ValueString(lngReturnValue(i)) = String.Empty
                    ResetSignallingToNone(globalPresents, lngReturnValue(i))
                Next i
            End If
        End With
    End Sub

    ''' <summary>
    ''' Populates the CallerIDLookup item from the global presets.
    ''' </summary>
    ''' <returns>A boolean flag to confirm successful population of Lookup items</returns>
    Public Function PopulateCallerIdLookup(ByVal objTier As Itier) As Boolean
        Dim i As Integer
        Dim intSigSys As Integer
        Dim intSigSysRec As Integer
        Dim strRxFormat As String = String.Empty
        Dim strTxFormat As String = String.Empty
        Dim strBurst As String = String.Empty
        Dim lngRecno As Integer
        Dim intGPRecNo As Integer
        Dim objItemCallerIDLookups As IdbItem
        Dim objItemSigSysFormat As IdbItem
        Dim objItemSelcallCallName As IdbItem
        Dim objItemGlobalPresets As IdbItem
        Dim sortFields As IdbField()

        objItemCallerIDLookups = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_TxCallerIDLookups)
        objItemSigSysFormat = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_network_signalling_formats)
        objItemSelcallCallName = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_selcall_call_format_sigsys)
        objItemGlobalPresets = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_global_presets)
        ' The lookup item is rebuilt from scratch on every call.
        objItemCallerIDLookups.EmptyItem(False)

        For i = 1 To objItemGlobalPresets.RecordCount
            If objItemGlobalPresets.Fields(cFIELD_SIGNALLING_TYPE).ValueLong(i) = pscvgp_globalPresetsSignallingType_t.pscvgp_selcall Then
                intSigSys = SigSysOfRecord(objItemGlobalPresets, i, objTier)
                intSigSysRec = objItemSigSysFormat.Fields("SignalSystemId").FindLong(intSigSys, ComVectorLib1.CVSearchDirection.searchReverse)
                If Not intSigSysRec = -1 Then
                    strTxFormat = objItemSigSysFormat.Fields("DerivedTxFormat").ValueString(intSigSysRec)
                    strRxFormat = objItemSigSysFormat.Fields("DerivedRxFormat").ValueString(intSigSysRec)

                    ' we can only have multiple bursts for CallerID if the Rx and Tx numbers match
                    '   Reflects RTL Index requirement being p.2 of N2999
                    '   Implements requirements of N2999,ItemNr p.2.7  1999-06-23
                    If CharCount(strTxFormat, "R") = CharCount(strRxFormat, "C") Then

                        strBurst = objItemGlobalPresets.Fields("TXCallBurstSeq").ValueString(i)

                        If strBurst <> Nothing Then
                            lngRecno = objItemCallerIDLookups.AddRecord

                            ' Get data from GP items
                            ' copy the network id from the global presets raw item
                            objItemCallerIDLookups.Fields("DSDBM_CONV_CALLER_ID_NETWORK_ID").ValueLong(lngRecno) = objItemGlobalPresets.Fields(cFIELD_GP_NETWORK_ID).ValueLong(i)

                            objItemCallerIDLookups.Fields("DSDBM_CONV_CALLER_ID_SORT_SEQUENCE").ValueString(lngRecno) = strBurst

                            objItemCallerIDLookups.Fields("DSDBM_CONV_CALLER_ID_SEQUENCE").ValueNumList(lngRecno) = gobjLocalTier.SelcallUtils.StringToNumarray(strBurst, strTxFormat)

                            ' REF_ITEM_ID is the zero-based row in the selcall call format item,
                            ' so the labels found here depend on UpdateRecordNumbers having set it
                            ' for the current rows.
                            intGPRecNo = objItemGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(i) + 1

                            objItemCallerIDLookups.Fields("DSDBM_CONV_CALLER_ID_ALPHA_LABEL_REF").ValueLong(lngRecno) = objItemSelcallCallName.Fields("DSDBM_PRESET_CALL_LABEL_REF").ValueLong(intGPRecNo)
                        End If
                    End If
                End If
            End If
        Next i

        If objItemCallerIDLookups.RecordCount <> 0 Then
            ReDim sortFields(1)
            sortFields(0) = objItemCallerIDLookups.Fields("DSDBM_CONV_CALLER_ID_NETWORK_ID")
            ' the sort is always ascending. the DD determines sort order on a per-item level
            sortFields(1) = objItemCallerIDLookups.Fields("DSDBM_CONV_CALLER_ID_SORT_SEQUENCE")
            ' the string sort is not affected by the tree id that can be added as the length is assured
            objItemCallerIDLookups.SortValuesByField(sortFields, -1)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the Channel Id used to transmit on the given group.
    ''' </summary>
    ''' <param name="lngGroupNr">The number of the group to be found</param>
    ''' <param name="lngZoneId">The zoneId of the group to be found</param>
    ''' <param name="blnPresetTxUsed">An out parameter that returns whether the channel is a preset Tx</param>
    ''' <returns>The ChannelId of the preset Tx channel of the group, or the
    '''          group channel of its first member if the group does not use a preset Tx.
    ''' </returns>
    ''' <remarks>Called from Function ChangePreSetChannel inside gridvalidate, 
    ''' function OkToChange in group class and two functions IsInSigSysCheckGroup  from group class. </remarks>
    Private Function ChannelIDForGroup(ByVal objTier As Itier, _
                                ByVal lngGroupNr As Integer, _
                                ByVal lngZoneId As Integer, _
                       Optional ByRef blnPresetTxUsed As Boolean = False) As Integer
        Dim lngGroupRec As Integer
        Dim lngPresetChannelNr As Integer
        Dim lngChannelId As Integer
        Dim objItemHcnNo As IdbItem
        Dim objItemGroup As IdbItem
        Dim objProvider As Iprovider

        objProvider = objTier.CurrentProvider

        objItemGroup = objProvider.Items(dsdbm_items_main.ditm_scan_groups)
        ' The groups item is used only when there are no scan groups.
        If objItemGroup.RecordCount = 0 Then
            objItemGroup = objProvider.Items(dsdbm_items_main.ditm_groups)
        End If

        ' get group here
        With objItemGroup
            Dim lngGroupIdTracker As Integer
            ' First throws an InvalidOperationException when no group has this zone and number.
            lngGroupRec = (From groupRecordNumber In objItemGroup.RecordNumbers _
                           Where objItemGroup.Fields(cFIELD_ZONE_ID).ValueLong(groupRecordNumber) = lngZoneId _
                             AndAlso objItemGroup.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(groupRecordNumber) = lngGroupNr _
                           Select groupRecordNumber).First
            lngGroupIdTracker = .Fields("GroupIDTracker").ValueLong(lngGroupRec)
            ' A ScanDefaultTxChannel of 0 uses the group's preset Tx channel. Any other value uses
            ' the channel of the group's first member record.
            If .Fields("ScanDefaultTxChannel").ValueLong(lngGroupRec) = 0 Then
                lngPresetChannelNr = .Fields("ScanPresetTxChannelUI").ValueLong(lngGroupRec)
                blnPresetTxUsed = True
            Else
                Dim lngRecordNumber As Integer

                blnPresetTxUsed = False
                objItemHcnNo = objTier.CurrentProvider.Items(dsdbm_items_main.ditm_scan_group_members)
                ' if the Tx is Dedicated, loop through the scangrpmbr record until the 
                ' Dedicated entry is found.
                For lngRecordNumber = 1 To objItemHcnNo.RecordCount
                    If objItemHcnNo.Fields("GroupIDTracker").ValueLong(lngRecordNumber) = lngGroupIdTracker Then
                        lngChannelId = objItemHcnNo.Fields("GroupChannelUI").ValueLong(lngRecordNumber)
                        Exit For
                    End If
                Next lngRecordNumber
            End If
        End With
        If blnPresetTxUsed Then
            Dim objItemCIB As IdbItem
            objItemCIB = objProvider.Items(dsdbm_items_main.ditm_hidden_channels)
            ' FirstOrDefault gives 0 when the hidden channels item lacks the preset channel.
            lngChannelId = (From chanRecordNumber In objItemCIB.RecordNumbers _
                        Where objItemCIB.Fields(cFIELD_ZONE_ID).ValueLong(chanRecordNumber) = lngZoneId _
                          AndAlso objItemCIB.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(chanRecordNumber) = lngPresetChannelNr _
                        Select chanRecordNumber).FirstOrDefault
            lngChannelId = objItemCIB.Fields("ChannelIDTracker").ValueLong(lngChannelId)

            ' not there - look for the preset channel in the channels item
            If lngChannelId = 0 Then
                Dim objChannels As IdbItem = objProvider.Items(dsdbm_items_main.ditm_channels)
                lngChannelId = (From chanRecordNumber In objChannels.RecordNumbers _
                            Where objChannels.Fields(cFIELD_ZONE_ID).ValueLong(chanRecordNumber) = lngZoneId _
                              AndAlso objChannels.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(chanRecordNumber) = lngPresetChannelNr _
                            Select chanRecordNumber).First
                lngChannelId = objChannels.Fields("ChannelIDTracker").ValueLong(lngChannelId)

            End If

        End If
        Return lngChannelId
    End Function

    ''' <summary>
    ''' Function is called from gridAdd in CGlobalPresets_Group class.
    ''' It allocates 1st free Zone & Group no for the newly added Global Preset Record
    ''' </summary>
    ''' <param name="objTier">The tier object to get access and to identify the tier object</param>
    ''' <returns>Returns true if new membmer was added</returns>
    Public Function OnPostAdd(ByVal objTier As Itier) As Boolean
        Dim lngZone As Integer
        Dim lngGrp As Integer
        Dim lngRec As Integer
        Dim objItemGP As IdbItem
        objItemGP = GetGlobalPresetsItem(objTier)

        ' The new entry is the last record.
        lngRec = objItemGP.RecordCount
        If gobjLocalTier.ZoneChannels.FirstVisibleChannel(objTier.CurrentProvider, lngZone, lngGrp) Then
            objItemGP.Fields(cFIELD_CHANNEL_TYPE).ValueLong(lngRec) = _
               CInt(pscmgp_globalPresetsChannelType_t. _
                  pscm_globalpresetschan_type_channels_Only)
        Else
            ' Without a visible channel, the entry is placed on the first scan group. This relies
            ' on at least one scan group existing, which CanAddGlobalPreset requires when no
            ' channel is visible.
            objItemGP.Fields(cFIELD_CHANNEL_TYPE).ValueLong(lngRec) = _
               CInt(pscmgp_globalPresetsChannelType_t. _
                   pscm_globalpresetschan_type_groups)
            With objTier.CurrentProvider.Items(dsdbm_items_main.ditm_scan_groups)
                lngZone = .Fields("ZoneId").ValueLong(1)
                lngGrp = .Fields("DSDBM_GROUP_GROUP_NUMBER").ValueLong(1)
            End With
        End If
        objItemGP.Fields(cFIELD_GP_ZONE).ValueLong(lngRec) = lngZone
        objItemGP.Fields(cFIELD_GP_CHAN_GROUP).ValueLong(lngRec) = lngGrp
        Return True

    End Function


End Class
