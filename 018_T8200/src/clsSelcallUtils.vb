Imports DorteTia.VB6Library
Imports Garteno.Utilities
Imports Types
Imports ComVectorLib1
Imports TerminalSupportSoftwareResources.Properties

Class clsSelcallUtils
#Region " Help Support"


    ''' <summary>
    ''' ''Find the record number of the given freeform sequence
    ''' </summary>
    Public Function FindRecrdNrOfSequence(ByRef objTier As Itier, ByVal strSequence As String, _
                                          ByRef lngSigSysId As Integer, ByRef lngEnum As Integer) As Integer

        Dim lngRecordNum As Integer
        Dim lngRec As Integer
        Dim lngStartRec As Integer
        Dim objFreeForm As IdbItem
        Dim strSequenceString As String = String.Empty

        ' Assume un-match until...
        '
        lngRecordNum = -1

        ''Get out quickly!
        If strSequence = Nothing Then Return lngRecordNum
        If StrComp(strSequence, "") = 0 Then Return lngRecordNum

        ' Point to item in question and return FreeFormSeqID from (this) record...
        '
        objFreeForm = objTier.CurrentProvider.Items("49")


        '' Get the first record for this sig sys and enum
        lngStartRec = objFreeForm.FindMatchBinary(New String() {"FreeFormSigSysID", "FreeFormSeqID"}, _
                                                            New Object() {lngSigSysId, lngEnum})

        ' A result below 1 means there is no record for this signalling system and enum, so the
        ' search stops.
        If lngStartRec < 1 Then Return lngRecordNum

        ''Scan through all the records associated with this sig sys starting
        ''with the one we have found
        For lngRec = lngStartRec To objFreeForm.RecordCount
            If objFreeForm.Fields("FreeFormSigSysID").ValueLong(lngRec) <> lngSigSysId OrElse objFreeForm.Fields("FreeFormSeqID").ValueLong(lngRec) <> lngEnum Then Exit For
            strSequenceString = objFreeForm.Fields("FreeFormSequence").ValueString(lngRec)
            ' StrComp uses binary comparison by default, so sequence matching is case-sensitive.
            If StrComp(strSequence, strSequenceString) = 0 Then
                ' The match is returned zero-based, one less than the record number searched, so a
                ' match in record 5 returns 4. -1 still means no match.
                lngRecordNum = lngRec - 1
                Exit For
            End If
        Next

        Return lngRecordNum

    End Function

    ''' <summary>
    ''' Get the FreeFormSeqId for a UI ID
    ''' </summary>
    ''' <param name="strUIID">The UIID which's value must be converted</param>
    ''' <returns>A string with the FreeFormSeqId for the UIID supplied</returns>
    ''' <remarks>There are cases where the UIID's values are not the same as the Item.Fields values, this function returns the item.field values
    ''' </remarks>
    Public Function GetFreeFormItemId(ByVal strUIID As String) As String

        ' Several UI ids share each freeform item id: 1076 for preset call, 1078 for ANI, 1080 for
        ' auto acknowledge and 1082 for emergency. Any other UIID gives "".
        Select Case strUIID
            '' Preset Call
            Case "SelcallPresetCallRptBurst", "SelcallPresetCallGap1", "SelcallPresetCallBurst1", "SelcallPresetCallGap2"
                Return "1076"
            Case "SelcallPresetCallBurst2", "SelcallPresetCallGap3", "SelcallPresetCallBurst3", "SelcallPresetCallGap4"
                Return "1076"
            Case "SelcallPresetCallStatus"
                Return "1076"
                '' Selcall ANI
            Case "SelcallANIRptBurst", "SelcallANIGap1", "SelcallANIBurst1", "SelcallANIGap2"
                Return "1078"
            Case "SelcallANIBurst2", "SelcallANIGap3", "SelcallANIBurst3", "SelcallANIGap4"
                Return "1078"
            Case "SelcallANIStatus"
                Return "1078"
                ' Selcall Auto Ack
            Case "SelcallAutoAckRptBurst", "SelcallAutoAckGap1", "SelcallAutoAckBurst1", "SelcallAutoAckGap2"
                Return "1080"
            Case "SelcallAutoAckBurst2", "SelcallAutoAckGap3", "SelcallAutoAckBurst3", "SelcallAutoAckGap4"
                Return "1080"
            Case "SelcallAutoAckStatus"
                Return "1080"

                '' Selcall Emergency
            Case "SelcallEmergencyRptBurst", "SelcallEmergencyGap1", "SelcallEmergencyBurst1", "SelcallEmergencyGap2"
                Return "1082"
            Case "SelcallEmergencyBurst2", "SelcallEmergencyGap3", "SelcallEmergencyBurst3", "SelcallEmergencyGap4"
                Return "1082"
            Case "SelcallEmergencyStatus"
                Return "1082"
            Case Else
                Return String.Empty
        End Select

    End Function

    ''' <summary>
    ''' Get the Channel Selcall Sequence Item Id for a UI ID
    ''' </summary>
    ''' <param name="strUIID">The UIID which's value must be converted</param>
    ''' <returns>The Item ID for the UIID in the relevant window</returns>
    Public Function GetChannelSeqItemId(ByVal strUIID As String) As Integer

        ' There is no channel preset call entry here, so only ANI, auto acknowledge and emergency
        ' have channel sequence ids. Anything else returns -1.
        Select Case strUIID
            ' Channel Selcall Sequences
            Case "DSDBM_CHANNEL_ANI_SEQUENCE" : Return 1077
            Case "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE" : Return 1079
            Case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE" : Return 1081
            Case Else
                Return -1
        End Select

    End Function

    ''' <summary>
    ''' Gets the FreeFormSeqID.FreeFormSequence fieldid
    ''' </summary>
    ''' <param name="strUIID">the name of the UIID</param>
    ''' <returns>A string containing the fieldid</returns>
    Public Function GetSequenceFieldId(ByVal strUIID As String) As String
        ' For a UIID that GetFreeFormItemId does not know, the result is just
        ' ".DSDBM_SELCALL_FREE_SEQUENCE".
        Return GetFreeFormItemId(strUIID) & ".DSDBM_SELCALL_FREE_SEQUENCE"
    End Function
#End Region

#Region " Preset Calls "

    ''' <summary>
    ''' This function determines if a new preset call can be added.  The test
    ''' is to determine if there are fewer prest calls in the current channel
    ''' and sig sys than the most than can be added.  If it returns True then
    ''' a new record can be added, if it returns false then a new record cannot
    ''' be added.  It is up to the user to decide what to do with the result.
    ''' </summary>
    ''' <returns> Boolean: True - Channel preset can be added</returns>
    Public Function CanAddLocalPreset(ByRef objTier As Itier, _
                                 ByRef eType As LocalPresetType) As Boolean

        CanAddLocalPreset = False

        Dim objProvider As Iprovider = objTier.CurrentProvider

        If eType = LocalPresetType.elptChannelSelcall Or eType = LocalPresetType.elptChannelDTMF Then
            ' The current channel record number is always held in record 1 of CurrentChannelNr.
            Dim lngChannelNr As Integer = objProvider.Field("CurrentChannelNr").ValueLong(1)

            If eType = LocalPresetType.elptChannelSelcall Then
                ' A channel selcall preset needs the channel's signalling system type to be 1. A
                ' channel DTMF preset, checked below, needs type 2. Other preset types skip both
                ' checks and depend only on the count.
                If gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngChannelNr, 5) _
                    <> 1 Then
                    Return False
                End If
            End If

            If eType = LocalPresetType.elptChannelDTMF Then
                If gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngChannelNr, 5) _
                   <> 2 Then
                    Return False
                End If
            End If

        End If

        ' The limit of 100 applies to the total from CountLocalPreset, which spans selcall, DTMF
        ' and patch presets. It is not a per-channel limit.
        If CountLocalPreset(objTier) < 100 Then
            CanAddLocalPreset = True
        Else
            CanAddLocalPreset = False
        End If

        objProvider = Nothing
    End Function

    ''' <summary>
    ''' Check that the passed record of a preset call item is valid (it has a call burst 
    ''' and all the required information)
    ''' </summary>
    ''' <param name="lngChanRec">The network's channel id</param>
    ''' <param name="lngRec">The preset call record number</param>
    ''' <returns>_
    ''' eChannelPresetCallState.ecpcsInvalid - the state cannot be determined (most likely because objItem is set to nothing)_
    ''' eChannelPresetCallState.ecpcsEmpty - the preset call burst(s) are missing necessary details (usually because there are no call parts)_
    ''' eChannelPresetCallState.ecpcsNoTxCall - the preset call does not have at least 1 transmit call burst defined. It is a valid sequence for a receive call_
    ''' eChannelPresetCallState.ecpcsValid - the preset call has at least 1 transmit call burst defined. This is a valid sequence that can be sent.</returns>
    Public Function ChannelPresetCallIsValid(ByRef objTier As Itier, _
                                        ByRef objItem As IdbItem, _
                                        ByVal lngChanRec As Integer, _
                                        ByVal lngRec As Integer, _
                             Optional ByRef strMsg As String = "", _
                             Optional ByRef parameters() As String = Nothing) _
    As eChannelPresetCallState
        Dim lngSigSysId As Integer
        Dim lngTempRec As Integer
        Dim lngNumCals As Integer
        Dim strRepBurstSeq As String = String.Empty
        Dim strCallerBurstSeq As String = String.Empty
        Dim strTXBurstSeq As String = String.Empty
        Dim strStatusBurstSeq As String = String.Empty
        Dim strTxFormat As String = String.Empty
        Dim fSigSysB As Boolean
        Dim fSigSysC As Boolean

        ' Assume invalid until...
        ChannelPresetCallIsValid = eChannelPresetCallState.ecpcsInvalid
        strMsg = Resources.PresetCallAtPosition_Tk0_IsInvalid

        ' Early exits keep the Invalid state and message but leave parameters untouched.
        If objItem Is Nothing Then Exit Function

        ''Validate record number and ensure the record is a preset call
        If (lngRec <= 0) OrElse (lngRec > objItem.RecordCount) OrElse (objItem.ItemID <> 1074) Then Exit Function

        ' Get the sigsys info so we know if the TX Format needs a B or a C burst
        lngSigSysId = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngChanRec, 5, 0)

        'sig sys does not support preset calls
        lngNumCals = -1
        With objTier.CurrentProvider.Items(29)
            For lngTempRec = 1 To .RecordCount
                If .Fields("SignalSystemId").ValueLong(lngTempRec) = lngSigSysId Then
                    ' lngNumCals holds the matching signalling system record number, or -1 when
                    ' none has this id.
                    lngNumCals = lngTempRec
                    Exit For
                End If
            Next
            ' The TX format is read only when a signalling system record matched.
            If lngNumCals <> -1 Then strTxFormat = .Fields("DerivedTxFormat").ValueString(lngNumCals)
        End With

        If strTxFormat <> Nothing Then
            ' The DerivedTxFormat string decides which extra bursts are required. For example
            ' "BSC--" has both B and C, so a repeater burst and a caller ID burst are both
            ' required. If no signalling system record matched, strTxFormat stays empty and both
            ' flags stay False, so any repeater or caller ID burst then makes the preset invalid.
            fSigSysB = InStr(1, strTxFormat, "B") <> 0
            fSigSysC = InStr(1, strTxFormat, "C") <> 0
        End If

        ' Make sure at least the call burst(s) are filled
        strRepBurstSeq = objItem.Fields("RepeaterBurstSeq").ValueString(lngRec)
        strTXBurstSeq = objItem.Fields("TXCallBurstSeq").ValueString(lngRec)
        strCallerBurstSeq = objItem.Fields("CallerIDBurstSeq").ValueString(lngRec)
        strStatusBurstSeq = objItem.Fields("StatusBurstSeq").ValueString(lngRec)

        ' A VB string compared with Nothing treats Nothing as "", so each test here is true only
        ' for a non-empty burst. The preset counts as empty only when all four bursts are blank.
        If strRepBurstSeq <> Nothing _
            Or strTXBurstSeq <> Nothing _
            Or strCallerBurstSeq <> Nothing _
            Or strStatusBurstSeq <> Nothing _
        Then
            'Check repeater burst is needed
            If fSigSysB Then
                If strRepBurstSeq = Nothing Then
                    strMsg = Resources.YouHaveNotDefinedARepeaterBurstSequenceForPresetCall_Tk0_ARepeaterBurstIsRequiredIfThereIsABBurstInT
                    ' The record number fills the Tk0 placeholder and the TX format fills the next
                    ' placeholder of the resource message.
                    parameters = New String() {lngRec.ToString, strTxFormat}
                    Return eChannelPresetCallState.ecpcsInvalid
                End If
            Else
                If strRepBurstSeq <> Nothing Then
                    strMsg = Resources.YouHaveDefinedARepeaterBurstSequenceForPresetCall_Tk0_ARepeaterBurstIsNotAllowedUnlessABBurstIsDefin
                    parameters = New String() {lngRec.ToString, strTxFormat}
                    Return eChannelPresetCallState.ecpcsInvalid
                End If
            End If

            'Check callerId burst is needed
            If fSigSysC Then
                If strCallerBurstSeq = Nothing Then
                    strMsg = Resources.YouHaveNotDefinedACallerIdBurstSequenceForPresetCall_Tk0_ACallerIdBurstIsRequiredIfThereIsACBurstInT
                    parameters = New String() {lngRec.ToString, strTxFormat}
                    Return eChannelPresetCallState.ecpcsInvalid
                End If
            Else
                If strCallerBurstSeq <> Nothing Then
                    strMsg = Resources.YouHaveDefinedACallerIdBurstSequenceForPresetCall_Tk0_ACallerIdBurstIsNotAllowedUnlessACBurstIsDefin
                    parameters = New String() {lngRec.ToString, strTxFormat}
                    Return eChannelPresetCallState.ecpcsInvalid
                End If
            End If

            'Check tx call burst is in place
            If strTXBurstSeq <> Nothing _
            Then
                strMsg = Resources.PresetCallAtPosition_Tk0_IsValid
                parameters = New String() {lngRec.ToString}
                Return eChannelPresetCallState.ecpcsValid
            Else
                strMsg = Resources.PresetCallAtPosition_Tk0_DoesNotHaveATxCallBurstDefinedYouMustDefineATxCallBurstForThisPresetCallDoY
                parameters = New String() {lngRec.ToString}
                Return eChannelPresetCallState.ecpcsNoTxCall
            End If
        Else
            strMsg = Resources.PresetCallAtPosition_Tk0_IsEmpty
            parameters = New String() {lngRec.ToString}
            Return eChannelPresetCallState.ecpcsEmpty
        End If

        Return ChannelPresetCallIsValid
    End Function
#End Region

#Region " Convert Selcall tones "

    ''' <summary>
    ''' Convert a Selcall tone string to a number array
    ''' </summary>
    ''' <remarks>Converts VP6000's stringbased value to array of tone numbers
    ''' as used by teh more modern GCMP systems</remarks>
    ''' <returns>VLong a Selcall sequence new format</returns>
    Public Function StringToNumarray(ByRef strSelcallTone As String, Optional ByVal strTxFormat As String = Nothing) As VLong

        Dim lngIndex As Integer
        Dim lngAsc As Integer
        Dim strChar As String
        Dim SelcallTonearray As New VLong

        strChar = String.Empty
        SelcallTonearray.Capacity = Len6(strSelcallTone)
        ' Len6 of the input gives one tone per character, and the capacity is set to that length
        ' first.
        For lngIndex = 1 To Len6(strSelcallTone)
            strChar = Mid(strSelcallTone, lngIndex, 1)
            ' Each character maps through CharToTone. For example, "1A-G" becomes (1,10,16,17).
            lngAsc = CharToTone(strChar)
            SelcallTonearray.Add(lngAsc)
        Next

        Return SelcallTonearray

    End Function

    ''' <summary>
    ''' Count the number of preset calls in the current network and channel
    ''' </summary>
    ''' <returns>Integer, the number of preset calls in the current channel</returns>
    Private Function CountLocalPreset(ByRef objTier As Itier) As Integer

        Dim lngZone As Integer
        Dim lngChannel As Integer
        Dim lngChannelNumber As Integer
        Dim lngTierID As Integer
        Dim lngNetID As Integer
        Dim lngTtype As Integer
        Dim lngTierFreq As Integer
        Dim lngSelcallSigSys As Integer
        Dim lngDTMFSigSys As Integer
        Dim i As Integer
        Dim objItem As IdbItem
        Dim objThatProvider As Iprovider
        Dim lngSigSysType As Integer
        Dim lngZoneRefProvider As Integer
        Dim lngChannelRefProvider As Integer

        lngTtype = 0
        objThatProvider = objTier.CurrentProvider

        ' The zone and channel number of the current channel are used to leave out presets that
        ' belong to it.
        lngChannel = objThatProvider.Field("CurrentChannelNr").ValueLong(1)
        With objThatProvider.Items(5)
            lngZone = .Fields("ZoneID").ValueLong(lngChannel)
            lngChannelNumber = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngChannel)
        End With

        ' Get relevant preset call record
        lngSelcallSigSys = objThatProvider.Field("CurrentSelcallNumber").ValueLong(1)
        ' A current selection of 0, or one past the last record, becomes -1. The loop below then
        ' counts every freeform record whose system id differs from -1.
        If lngSelcallSigSys <= objThatProvider.Items(29).RecordCount And lngSelcallSigSys <> 0 Then
            lngSelcallSigSys = objThatProvider.Items(29).Fields("SignalSystemId").ValueLong(lngSelcallSigSys)
        Else
            ''No selcall definded
            lngSelcallSigSys = -1
        End If

        '' If no sig sys defined then 0 calls defined
        If objThatProvider.Items(29).RecordCount Then
            '' Count selcall freeform Preset calls - not for this sigsys
            objItem = objThatProvider.Items(1075)
            For i = 1 To objItem.RecordCount
                If objItem.Fields("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID").ValueLong(i) <> lngSelcallSigSys Then lngTtype = lngTtype + 1
            Next
            ' Count freeform Preset calls - relevant to all sigsys 
            lngTtype = lngTtype + objThatProvider.Items("1076").RecordCount

            'Count fixed format presets - not this zone / not this channel
            objItem = objThatProvider.Items(76)
            For i = 1 To objItem.RecordCount
                lngSigSysType = objItem.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(i)
                ' Only fixed-format records with a sequence type from 1 to 100 are counted. This
                ' holds only if they belong to a different zone or a different channel number than
                ' the current channel.
                If lngSigSysType >= 1 And lngSigSysType <= 100 Then
                    lngZoneRefProvider = objItem.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(i)
                    lngChannelRefProvider = objItem.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(i)

                    ' If this preset call is not for the same channel and zone then count it
                    If (lngZoneRefProvider <> lngZone) Or (lngChannelRefProvider <> lngChannelNumber) Then
                        lngTtype = lngTtype + 1
                    End If
                End If
            Next

            ' Preset calls in item 1074 are added in full, whatever their channel.
            lngTtype = lngTtype + objThatProvider.Items(1074).RecordCount
        End If

        ' The DTMF part runs only when at least one DTMF signalling system record exists.
        If objThatProvider.Items(64).RecordCount Then
            ' Count DTMF Channel Preset presets - not for this sigsys 
            lngTtype = lngTtype + objThatProvider.Items(1126).RecordCount

            ' Count DTMF calls - not for this sigsys 
            lngDTMFSigSys = objThatProvider.Field("CurrentDTMFNr").ValueLong(1)
            ' The current DTMF selection is mapped to its system id in the same way. A selection
            ' of 0 or out of range becomes -1.
            If lngDTMFSigSys <= objThatProvider.Items(64).RecordCount And lngDTMFSigSys <> 0 Then
                lngDTMFSigSys = objThatProvider.Items(64).Fields("DTMFNetworkSigSystemID").ValueLong(lngDTMFSigSys)
            Else
                ''No DTMF signallingSystem defined 
                lngDTMFSigSys = -1
            End If

            objItem = objThatProvider.Items(66)
            For i = 1 To objItem.RecordCount
                lngTierFreq = objItem.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(i)
                ' DTMF preset records with system id 0 are never counted, and neither are those
                ' for the current DTMF system.
                If (lngTierFreq <> lngDTMFSigSys) And (lngTierFreq <> 0) Then lngTtype = lngTtype + 1
            Next

            lngTtype = lngTtype + objThatProvider.Items(1125).RecordCount

            ' Count DTMF Channel presets - not this zone / not this channel
            objItem = objThatProvider.Items(1129)
            ' DTMF channel presets are counted only when they belong to a different zone or
            ' channel number than the current channel.
            For i = 1 To objItem.RecordCount
                lngZoneRefProvider = objItem.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(i)
                lngChannelRefProvider = objItem.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(i)
                ' If this preset is not for the same channel and zone then count it 
                If (lngZoneRefProvider <> lngZone) Or (lngChannelRefProvider <> lngChannelNumber) Then
                    lngTtype = lngTtype + 1
                End If
            Next
        End If

        ' Count DTMF patching calls to this network
        objItem = objThatProvider.Items(1001)
        ' The current network record number is turned into its NetworkIdTracker id. Patch records
        ' store that id, not the record number.
        lngNetID = objThatProvider.Items(21).Fields("NetworkIdTracker").ValueLong(objThatProvider.Field("CurrentNetworkNr").ValueLong(1))
        For i = 1 To objItem.RecordCount
            ' Item 1001 counts only patch sequences for the current network. Item 1002, below,
            ' counts only those for other networks with a nonzero id.
            If objItem.Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").ValueLong(i) = lngNetID Then lngTtype = lngTtype + 1
        Next

        objItem = objThatProvider.Items(1002)
        For i = 1 To objItem.RecordCount
            lngTierID = objItem.Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").ValueLong(i)
            If (lngTierID <> lngNetID) And (lngTierID <> 0) Then lngTtype = lngTtype + 1
        Next

        objThatProvider = Nothing
        Return lngTtype

    End Function

    ''' <summary>
    ''' Numarray to string
    ''' </summary>
    ''' <remarks>Convert VP6000 'old style' i.e stringbased</remarks>
    ''' <returns>
    ''' Returns a VP6000 'old style' Selcall tone number string
    ''' </returns>
    Public Function NumarrayToString(ByRef SelcallTonearray As VLong) As String

        Dim lngIndex As Integer
        Dim lngtonesCount As Integer
        Dim strTone As String

        lngtonesCount = SelcallTonearray.Count
        strTone = String.Empty
        If lngtonesCount <> 0 Then
            For lngIndex = 0 To lngtonesCount - 1
                ' The loop is zero-based over the VLong. An empty array returns "".
                strTone = strTone & ToneToChar(SelcallTonearray(lngIndex))
            Next
        End If

        ' A two-tone "VV" or "QQ" result is collapsed to a single character. For example, tones
        ' (18,18) give "V", not "VV". Longer repeats such as "VVV" are left as they are.
        If StrComp(strTone, "VV") = 0 Then strTone = "V"
        If StrComp(strTone, "QQ") = 0 Then strTone = "Q"
        NumarrayToString = strTone

    End Function

#End Region

#Region " Selcall Mode Allocated to Channel "
    ''' <summary>
    ''' Check if the signalling system has any channels defined with this Signalling type
    ''' </summary>
    ''' <returns>Boolean that determines  if the signalling system has any channels defined with this Signalling type</returns>
    Public Function SigSysHasChannels(ByRef objTier As Itier, ByVal lngSigSysId As Integer, ByVal lngSigType As Integer) As Boolean

        Dim i, lngNetID As Integer
        Dim lngArray() As Integer
        Dim objThatProvider As Iprovider

        ' Get provider
        objThatProvider = objTier.CurrentProvider
        ' Assume un-match until..
        SigSysHasChannels = False

        ' Each network that uses this signalling system id is checked. Only networks of the
        ' requested signalling type count.
        If objThatProvider.Items(21).FindMatchesLong("NetworkSignallingID", lngSigSysId, lngArray) Then
            For i = LBound6(lngArray, 1) To UBound6(lngArray, 1)
                If objThatProvider.Items(21).Fields("SignallingType").ValueLong(lngArray(i)) = lngSigType Then
                    lngNetID = objThatProvider.Items(21).Fields("NetworkIDTracker").ValueLong(lngArray(i))
                    ' A nonzero match count converts to True. Channels in item 5 are checked
                    ' first, then item 1123. The first network with any channel ends the search.
                    If objThatProvider.Items(5).CountMatchesLong("ChannelNetworkIdUI", lngNetID) Then
                        SigSysHasChannels = True
                        Exit For
                    ElseIf objThatProvider.Items(1123).CountMatchesLong("ChannelNetworkIdUI", lngNetID) Then
                        SigSysHasChannels = True
                        Exit For
                    End If
                End If
            Next
        End If

    End Function
#End Region

#Region " Home System Status Modes"

    ''' <summary>
    ''' This routine sets the ucIsHomeSystem value if no pkcis are set for this channel
    ''' </summary>
    Public Sub SetUseLabels(objTier As Itier, ByVal objSelcall As IdbItem)
        Dim fIsHomeSystem As Boolean = False
        Dim numRecs As Integer
        Dim lngIndex As Integer

        numRecs = objSelcall.RecordCount
        For lngIndex = 1 To numRecs
            '' we don't need to check the last record as it is blank
            If Not numRecs = lngIndex Then
                fIsHomeSystem = objSelcall.Fields("DSDBM_SELCALL_USE_STATUS_LABELS").ValueLong(lngIndex) = 1
                If fIsHomeSystem = True Then
                    Exit For
                End If
            End If
        Next

        ' The loop above leaves fIsHomeSystem True only if an earlier record already had the flag.
        ' The last record is set only when none did.
        If fIsHomeSystem = False Then objSelcall.Fields("DSDBM_SELCALL_USE_STATUS_LABELS").ValueLong(numRecs) = 1

    End Sub

    ''' <summary>
    ''' This function get if the current record is the Home system
    ''' </summary>
    ''' <param name="lngSelcallRec">The selcall record number </param>
    Public Function IsCurrentSystemHomeSystem(ByRef objTier As Itier, _
                Optional ByVal lngSelcallRec As Integer = -1) As Boolean
        Dim objProvider As Iprovider

        objProvider = objTier.CurrentProvider
        ' -1 means the currently selected selcall record is checked.
        If lngSelcallRec = -1 Then
            lngSelcallRec = objProvider.Field("CurrentSelcallNumber").ValueLong(1)
        End If

        ' The record number is used directly, with no range check against item 29.
        If objProvider.Items(29).Fields("DSDBM_SELCALL_USE_STATUS_LABELS").ValueLong(lngSelcallRec) = 1 Then
            Return True
        End If

        objProvider = Nothing
        Return False

    End Function

    ''' <summary>
    ''' Check if there is a signalling system selected as the home system
    ''' </summary>
    ''' <param name="objTier">The tier the selcall information is from.</param>
    ''' <param name="lngSigSysId">A Long that hold the Signalling system Id of the home system if found.</param>
    ''' <param name="lngSigSysRec">A Long that holds the record number of the home system if found.</param>
    ''' <returns>Boolean that determines if there is a Home system in the selcall information</returns>
    ''' <remarks>The Home system has the field DSDBM_SELCALL_USE_STATUS_LABELS set to true</remarks>
    Public Function HomeSigSysExists(ByRef objTier As Itier, _
                            Optional ByRef lngSigSysId As Integer = 0, _
                            Optional ByRef lngSigSysRec As Integer = 0) As Boolean
        HomeSigSysExists = False
        Dim i As Integer
        With objTier.CurrentProvider.Items(29)
            ' check if there is a record has the Home system with the status mode.
            'as there is only one home system at a time, return if there is a record or not
            For i = 1 To .Fields("DSDBM_SELCALL_USE_STATUS_LABELS").RecordCount
                ' Only the first record with the flag set to 1 is reported. The id returned comes
                ' from SelcallID. When none is found, both ByRef outputs keep what the caller
                ' passed.
                If .Fields("DSDBM_SELCALL_USE_STATUS_LABELS").ValueLong(i) = 1 Then
                    lngSigSysRec = i
                    lngSigSysId = .Fields("SelcallID").ValueLong(i)
                    HomeSigSysExists = True
                    Exit For
                End If
            Next
        End With

    End Function

#End Region

    ''' <summary>
    ''' Ensure that the repeater tone is not used anywhere in the sequence
    ''' </summary>
    ''' <param name="objTier">The tier the selcall information is from.</param>
    ''' <param name="strSequence">The Selcall sequence string to validate</param>
    ''' <param name="lngSelcallRec">The selcall record holding the selcall information that is to be used for validiation.</param>
    ''' <returns>Boolean</returns>
    Function ValidateRepeatTone(ByRef objTier As Itier, _
                              ByVal strSequence As String, _
                              ByVal lngSelcallRec As Integer) As Boolean

        Dim strTone As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim objProvider As Iprovider

        ' Initialize message as no message
        strMessage = String.Empty

        ' Get Tier, Provider, DB
        objProvider = objTier.CurrentProvider

        ' Convert repeat tone to hex value for comparison
        strTone = Hex(objProvider.Field("RepeatTone").ValueLong(lngSelcallRec))
        ' InStr here uses binary comparison, so the match is case-sensitive.
        If InStr(strSequence, strTone) > 0 Then
            strMessage = Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strTone)
            Return False
        End If

        objProvider = Nothing
        Return True

    End Function

    ''' <summary>
    ''' Convert the group tone to a character value
    ''' </summary>
    ''' <param name="objTier">The tier the selcall information is from.</param>
    ''' <param name="strSequence">The Selcall sequence string to validate</param>
    ''' <param name="lngSelcallRec">The selcall record holding the selcall information that is to be used for validiation.</param>
    Function ConvertGroupTone(ByRef objTier As Itier, _
                              ByVal strSequence As String, _
                              ByVal lngSelcallRec As Integer) As String

        Dim strTone As String = String.Empty

        ' Get Tier, Provider, DB
        Dim objThatProvider As Iprovider = objTier.CurrentProvider
        ' Convert group tone to hex
        strTone = Hex(objThatProvider.Field("GroupTone").ValueLong(lngSelcallRec))
        ' Every occurrence of the group tone's hex text is replaced with "G". For example, group
        ' tone 12 gives "C", so "12C4C" becomes "12G4G".
        strSequence = Replace(strSequence, strTone, "G")

        objThatProvider = Nothing
        Return strSequence

    End Function


#Region " Format Manipulation"

    Function RxContainsCallerID(ByRef objTier As Itier, ByVal lngNetworkRecordNr As Integer) As Boolean

        Dim lngformatscount As Integer
        Dim pintCount() As Integer
        Dim pintFormats() As Integer
        Dim pintFields() As Integer
        Dim strFields As String
        Dim strFormats As String
        Dim strMsg As String
        Dim intSigsystype As Integer
        Dim intNetworkSigSysID As Integer
        Dim intSigsysrec As Integer
        Dim blnDoesContainCallerID As Boolean

        strFields = String.Empty
        strFormats = String.Empty
        strMsg = String.Empty
        blnDoesContainCallerID = False

        ' lngNetworkRecordNr is a record number in item 21, not a network id.
        intSigsystype = objTier.CurrentProvider.Field("21.SignallingType").ValueLong(lngNetworkRecordNr)
        ' Only signalling type 1 networks are checked. Any other type returns False without a
        ' message.
        If intSigsystype = 1 Then
            intNetworkSigSysID = objTier.CurrentProvider.Field("21.NetworkSignallingID").ValueLong(lngNetworkRecordNr)
            ' For an Integer, "<> Nothing" means nonzero, so a network with signalling id 0 is
            ' never checked and returns False with no message.
            If intNetworkSigSysID <> Nothing Then
                ' Work out signalling system record number using ID.
                intSigsysrec = objTier.CurrentProvider.Items(29).FindRecNumOfId("SignalSystemId", intNetworkSigSysID, CVOptBase.optBaseOne)
                ' Check that we have a Record Number
                If intSigsysrec = -1 Then
                    strMsg = Resources.SelcallRecordNumberNotSet
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                Else
                    ' Convert Signaling Format string to numbers.
                    strFormats = objTier.CurrentProvider.Field("RxFormat_t9k").ValueString(intSigsysrec)
                    ' The field's validation string supplies the list of format letters that
                    ' FormatCount counts against.
                    strFields = objTier.CurrentProvider.Field("RxFormat_t9k").Validation
                    FormatCount(strFormats, strFields, pintCount, pintFormats, pintFields)

                    ' Now determine if RX Format Contains Caller ID
                    lngformatscount = pintFormats(InStr(1, strFields, "C"))
                    blnDoesContainCallerID = lngformatscount > 0

                    If Not blnDoesContainCallerID Then
                        strMsg = Resources.DisplayingACallerIdIsValidOnlyIfYouHaveACallerIdCBurstInTheRxFormat_Tk0_TheRxFormatForSystem_Tk1_Is_
                        ' The placeholders are filled with a line break, the signalling system id
                        ' and the RX format string.
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, System.Environment.NewLine, intNetworkSigSysID.ToString(), strFormats)
                    End If
                End If

            End If
        End If

        Return blnDoesContainCallerID

    End Function

    ''' <summary>
    ''' Convert the result into a readable form
    ''' </summary>
    Function FixStatusForDisplay(ByVal strStatusVal As String, ByVal strTxFormat As String) As String

        FixStatusForDisplay = strStatusVal
        ' A null or empty status is returned as it is.
        If strStatusVal = Nothing Then
            Exit Function
        End If
        ' Conversion is done only when the TX format contains exactly one S burst.
        If CharCount(strTxFormat, "S") <> 1 Then
            Exit Function
        End If
        ' Status bytes can contain up to 6 target response characters.
        ' Each character represents a 6 bit value coded into an 8 bit byte.
        ' e.g. A0 (Hex value)
        ' For display purposes it is converted to two digit hexadecimal values.
        Select Case Asc(strStatusVal)
            ' Only a status whose first character is A to F (character codes 65 to 70) is
            ' converted. Anything else is returned unchanged.
            Case 65, 66, 67, 68, 69, 70
                FixStatusForDisplay = ConvertHexToNumeric(strStatusVal)
            Case Else

        End Select

    End Function

#End Region

#Region " Map Formats when Loading/Saving"

    ''' <summary>
    ''' Map both Tx/Rx string fields to Selcall Format Value List Ids
    ''' E.g.  "R" -> 0 
    ''' </summary>    
    Public Function MapFormatsToUI(ByRef objTier As Itier) As Boolean

        Dim lngRec As Integer
        Dim objSelcall As IdbItem

        objSelcall = objTier.CurrentProvider.Items(29)
        For lngRec = 1 To objSelcall.RecordCount
            ' The numeric TxFormat and RxFormat lists are turned into the DerivedTxFormat and
            ' DerivedRxFormat strings. This function returns True or lets an exception from
            ' MapSelcallFormatToUI escape. Records before the failing one stay converted.
            If Not MapSelcallFormatToUI(objSelcall.Fields("TxFormat"), objSelcall.Fields("DerivedTxFormat"), lngRec) Then Return False
            If Not MapSelcallFormatToUI(objSelcall.Fields("RxFormat"), objSelcall.Fields("DerivedRxFormat"), lngRec) Then Return False
        Next

        objSelcall = Nothing
        Return True

    End Function

    ''' <summary>
    ''' Map a Selcall string fields to Selcall Format Value List Ids
    ''' E.g.  "C-SC" -> (1,3,2,1)
    ''' </summary>    
    Public Function MapSelcallFormatToUI(ByRef objSrcField As IdbField, ByRef objDestField As IdbField, lngRec As Integer) As Boolean

        MapSelcallFormatToUI = False
        Dim strNew As String = Nothing
        Dim lngOld As Integer
        Dim lngIndex As Integer
        Dim lngCount As Integer
        Dim numTxFormatArr As VLong

        numTxFormatArr = objSrcField.ValueNumList(lngRec)
        lngCount = (numTxFormatArr).Count
        If lngCount Then
            For lngIndex = 0 To lngCount - 1
                lngOld = numTxFormatArr(lngIndex)
                ' The codes map 0=R, 1=C, 2=S, 3=-, 4=B. For example, (1,3,2,1) gives "C-SC". Any
                ' other code throws ArgumentException instead of returning False.
                Select Case lngOld
                    ' Options are R, C, S, -, B (in that order)
                    Case 0
                        strNew = strNew & "R"  ' none
                    Case 1
                        strNew = strNew & "C"  ' CallerID
                    Case 2
                        strNew = strNew & "S"  ' Status
                    Case 3
                        strNew = strNew & "-"  ' no ACK
                    Case 4
                        strNew = strNew & "B"  ' Burst (i.e. Information)
                    Case Else
                        Throw New System.ArgumentException("Invalid Selcall format " & lngOld)
                End Select
            Next
        End If

        ' An empty list leaves strNew as Nothing, and that is what gets written to the string
        ' field.
        objDestField.ValueString(lngRec) = strNew

        Return True

    End Function

    ''' <summary>
    ''' Map a Selcall Format value list to ancient VP6000 strings
    ''' (Fields remain unchanged)
    ''' E.g. (4,2,1,3,3) -> "BSC--"
    ''' </summary>
    Public Function MapFormatsFromUI(objTier As Itier) As Boolean

        Dim lngRec As Integer
        Dim objSelcall As IdbItem

        objSelcall = objTier.CurrentProvider.Items(29)
        For lngRec = 1 To objSelcall.RecordCount
            ' This goes in the opposite direction to MapFormatsToUI. It reads the Derived strings
            ' and writes the numeric TxFormat and RxFormat lists.
            If Not MapSelcallFormatFromUI(objSelcall.Fields("DerivedTxFormat"), objSelcall.Fields("TxFormat"), lngRec) Then Return False
            If Not MapSelcallFormatFromUI(objSelcall.Fields("DerivedRxFormat"), objSelcall.Fields("RxFormat"), lngRec) Then Return False
        Next

        objSelcall = Nothing
        Return True

    End Function

    ''' <summary>
    ''' Map Selcall Format value list to ancient VP6000 strings
    ''' (Fields remain unchanged)
    ''' </summary>
    Public Function MapSelcallFormatFromUI(ByRef objSrcField As IdbField, ByRef objDestField As IdbField, lngRec As Integer) As Boolean

        Dim strOld As String = objSrcField.ValueString(lngRec)
        Dim strNew As String = String.Empty
        Dim lngType As Integer
        Dim lngIndex As Integer
        Dim numTxFormatArr As New VLong

        numTxFormatArr.Capacity = Len6(strOld)
        ' A character other than R, C, S, "-" or B falls through the Select without setting
        ' lngType.
        For lngIndex = 1 To Len6(strOld)
            strNew = Mid(strOld, lngIndex, 1)
            ' Each letter maps back with the same codes as MapSelcallFormatToUI. For example,
            ' "BSC--" gives (4,2,1,3,3).
            Select Case Asc(strNew)
                Case Asc("R") ' none
                    lngType = 0
                Case Asc("C") ' CallerID
                    lngType = 1
                Case Asc("S") ' Status
                    lngType = 2
                Case Asc("-") ' no ACK
                    lngType = 3
                Case Asc("B") ' Burst (i.e. Information)
                    lngType = 4
                Case Else
            End Select
            numTxFormatArr.Add(lngType)
        Next
        ' The converted list replaces the whole numeric field value for this record.
        objDestField.ValueNumList(lngRec) = numTxFormatArr

        Return True

    End Function


#End Region

#Region " Convertion Selcall to characters and visa versa"

    ''' <summary>
    ''' Convert a Selcall tone number to its character
    ''' </summary>
    Function ToneToChar(ByVal lngVal As Integer) As String
        Select Case lngVal
            Case 10
                Return "A"
            Case 11
                Return "B"
            Case 12
                Return "C"
            Case 13
                Return "D"
            Case 14
                Return "E"
            Case 15
                Return "F"
            Case 16
                Return "-"
            Case 17
                Return "G"
            Case 18
                Return "V"
            Case 19
                Return "Q"
            Case 20
                Return "X"
            Case Else
                ' Values without a letter come back as their decimal text. So 0 to 9 give a single
                ' digit, but 21 gives "21" and -1 gives "-1", which are more than one character.
                Return CStr(lngVal)
        End Select
    End Function

    Function CharToTone(ByVal strChar As String) As Integer
        Select Case Asc(strChar)
            Case Asc("A")
                Return 10
            Case Asc("B")
                Return 11
            Case Asc("C")
                Return 12
            Case Asc("D")
                Return 13
            Case Asc("E")
                Return 14
            Case Asc("F")
                Return 15
            Case Asc("-")
                ' No acknowledgement expected
                Return 16
            Case Asc("G")
                'Return the group tone identifier
                Return 17
            Case Asc("V")
                ' Valid address, but not available to accept the call, and has
                ' no Preset for this ANI
                Return 18
            Case Asc("Q")
                ' Unable to process the call due to traffic; radio
                ' camping on a traffic channel; radio is receiving a call,
                ' or if the radio has a lower priority call in progress and
                ' is calling on a higher priority call;
                Return 19
            Case Asc("X")
                Return 20
            Case Else
                ' Any other character goes through CInt, so "0" to "9" map to themselves. A
                ' character that is not numeric makes CInt throw.
                Return CInt(strChar)
        End Select
    End Function
#End Region

#Region "Patch and Multi-select Sequences"

    Function FindGroupTone(ByVal tier As Itier, ByVal selcallId As Integer) As String
        For i As Integer = 1 To tier.CurrentProvider.Items(31).RecordCount
            ' The first group tone record for this selcall id wins. If none matches, the result is
            ' "".
            If tier.CurrentProvider.Items(31).Fields("SelcallToneSignalSystemId").ValueLong(i) = selcallId Then
                ' The stored group tone number is returned as its selcall character through
                ' ToneToChar.
                Return ToneToChar(tier.CurrentProvider.Items(31).Fields("GroupTone").ValueLong(i))
            End If
        Next
        Return String.Empty
    End Function

#End Region

End Class
