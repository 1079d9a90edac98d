Option Strict Off
Option Explicit On

Imports TerminalSupportSoftwareResources.Properties
Imports XpaCore

Imports System.Windows.Forms
Imports ComVectorLib1
Imports DorteTia.VB6Library.VB6Methods
Imports DorteTia.VB6Library.VB6ArrayMethods
Imports DorteTia.VB6Library.VB6SpecialMethods

''' <summary>
''' Item 143 holds the ANI Decode entries of every network, keyed by NetworkIdTracker in
''' DSDBM_CONV_ANI_DECODE_NETWORK_ID, while item 1143 holds a working copy of the current network's
''' entries only. Edits made in 1143 reach 143 only when its rows are copied back, on navigation,
''' form validation and commit.
''' </summary>
Public Class clsANILookup

    ''' <summary>
    ''' Returns False to refuse the add, either silently for a network that cannot hold entries or
    ''' with a message at the 300-entry limit.
    ''' </summary>
    Public Function OnAddANILookupEntry(ByVal objTier As Types.Itier) As Boolean
        ' This method will only be executed if the user clicked Add on the ANI Decode tab when
        ' they are configuring a Conventional network.
        ' The procedure's purpose is to ensure that more than 300 entries are not allowed

        Dim strMessage As String
        Dim lngPreExistingCount As Integer
        Dim lngNetIdTracker As Integer
        Dim lngCurrentNetworkId As Integer
        Dim lngCurrentSigId As Integer
        Dim lngSigSystemRec As Integer
        Dim blnResult As Boolean

        strMessage = String.Empty

        With objTier.CurrentProvider
            ' Determine current Network's SignallingId and NetworkIDTracker
            lngCurrentNetworkId = .Field("CurrentNetworkNr").ValueLong(1)
            With .Items(21)
                ' Only Conventional networks (SignallingType = 1) can have ANI Decode entries
                If .Fields("SignallingType").ValueLong(lngCurrentNetworkId) <> 1 Then Return False

                lngCurrentSigId = .Fields("NetworkSignallingId").ValueLong(lngCurrentNetworkId)
                lngNetIdTracker = .Fields("NetworkIDTracker").ValueLong(lngCurrentNetworkId)
            End With

            ' Find the Conventional SigSys record associated with the current network's SignallingID
            With .Items(29)
                lngSigSystemRec = .Fields("SignalSystemId").FindLong(lngCurrentSigId, 0)
                ' FindLong returns -1 when no record matches. Without a matching signalling system
                ' record the add is refused.
                If lngSigSystemRec = -1 Then Return False
            End With

            ' Check how many ANI decodes have already been defined
            lngPreExistingCount = .Items(1143).RecordCount
            With .Items(143)
                ' Rows in 143 for the current tracker can be older copies of what 1143 now holds,
                ' so they are subtracted rather than counted twice. For example, 10 rows in 1143
                ' plus 295 in 143, 8 of them for this tracker, gives 10 + 287 = 297.
                lngPreExistingCount = lngPreExistingCount + _
                    (.RecordCount - .CountMatchesLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetIdTracker))
            End With

        End With

        ' The count is taken before the new row exists, so a count of 299 still allows the 300th
        ' entry.
        blnResult = lngPreExistingCount < 300
        If blnResult = False Then
            strMessage = Resources.AMaximumOf300AniDecodeEntriesAreAllowedAcrossAllNetworksNoFurtherAniDecodeEntriesCanBeAddedAtThisTim
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
        End If
        Return blnResult

    End Function

    Public Function OnPostAddProcessing(ByVal objTier As Types.Itier) As Boolean
        ' Purpose of this method is to assign a Network ID and label to the link record that is blank
        Dim lngNetId As Integer
        Dim lngCurrentNetworkId As Integer
        Dim strMessage As String
        Dim strPart As String
        Dim strLabel As String
        Dim lngNewRecNr As Integer

        strMessage = String.Empty
        strPart = String.Empty
        strLabel = String.Empty

        With objTier.CurrentProvider
            If .Items.Exists(1143) Then
                lngCurrentNetworkId = .Field("CurrentNetworkNr").ValueLong(1)
                lngNetId = .Items(21).Fields("NetworkIDTracker").ValueLong(lngCurrentNetworkId)
                With .Items(1143)
                    ' Record numbers start at 1, so RecordCount is the number of the row just
                    ' added.
                    lngNewRecNr = .RecordCount                  ' Get the new record's record number
                    strMessage = Resources.Ani_Tk0_
                    strPart = Resources.Ani_Tk0_
                    strLabel = objTier.Messenger.Translate(strMessage, lngNewRecNr.ToString())
                    .Fields("DSDBM_CONV_ANI_DECODE_LABEL").ValueString(lngNewRecNr) = _
                        gobjLocalTier.AlphaLabelUtil.GetNewLabel(lngNewRecNr, objTier.CurrentProvider.Items(1143), _
                                                                 strLabel, "DSDBM_CONV_ANI_DECODE_LABEL", _
                                                                 strMessage, strPart, lngNewRecNr)
                    ' Tagging the row with the tracker lets the filtered copies between 1143 and
                    ' 143 keep it with this network.
                    .Fields("DSDBM_CONV_ANI_DECODE_NETWORK_ID").ValueLong(lngNewRecNr) = lngNetId
                End With
            End If
        End With
        Return True                                             ' Nothing can go wrong in this method

    End Function

    Public Function OnChangeLabel(ByVal objTier As Types.Itier, ByVal strVal As String, ByVal lngRec As Integer) As Boolean
        Dim blnResult As Boolean
        Dim strMessage As String
        strMessage = String.Empty

        ' The search covers 1143 only, so labels are unique within the current network's entries.
        blnResult = objTier.CurrentProvider.Items(1143).Fields("DSDBM_CONV_ANI_DECODE_LABEL").FindString(strVal, 0) = -1
        If blnResult = False Then
            strMessage = Resources.PleaseEnterAUniqueLabel
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
        End If

        Return blnResult
    End Function

    Public Function OnChangeSequence(ByVal objTier As Types.Itier, ByVal strVal As String, ByVal lngRec As Integer) As Boolean
        Dim lngCtrRadioID As Integer
        Dim lngCurrentNetworkId As Integer
        Dim lngCurNetworkSignallingId As Integer
        Dim lngCurNetworkSigSystemRec As Integer
        Dim lngCurNetworkRepeatTone As Integer
        Dim strRxFormat As String
        Dim strMessage As String
        Dim strRepeatTone As String
        Dim blnResult As Boolean
        strRxFormat = String.Empty
        strMessage = String.Empty
        strRepeatTone = String.Empty

        With objTier.CurrentProvider
            ' Get the RxFormat for this network
            lngCurrentNetworkId = .Field("CurrentNetworkNr").ValueLong(1)
            lngCurNetworkSignallingId = .Items(21).Fields("NetworkSignallingID").ValueLong(lngCurrentNetworkId)
            With .Items(29)
                lngCurNetworkSigSystemRec = .Fields("SignalSystemId").FindLong(lngCurNetworkSignallingId, 0)
                strRxFormat = .Fields("DerivedRxFormat").ValueString(lngCurNetworkSigSystemRec)
            End With

            ' Cannot allow the repeat tone
            lngCurNetworkRepeatTone = .Items(31).Fields("RepeatTone").ValueLong(lngCurNetworkSigSystemRec)
            strRepeatTone = gobjLocalTier.SelcallUtils.ToneToChar(lngCurNetworkRepeatTone)
        End With

        ' InStr returns a 1-based position, or 0 when the tone is absent, so any nonzero result
        ' counts as found.
        If InStr(strVal, strRepeatTone) Then
            strMessage = Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strRepeatTone)
            Return False
        End If

        ' The sequence must contain as many tones as there are R's in the network's Rx format
        lngCtrRadioID = CharCount(strRxFormat, "R")
        blnResult = Len6(strVal) = lngCtrRadioID
        If blnResult = False Then
            strMessage = Resources.TheRxFormatForThisNetworkHas_Tk0_TonesInTheTxCallBurstTheAniDecodeSequenceMustContain_Tk0_Tones
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, lngCtrRadioID)
        End If

        Return blnResult

    End Function

    Public Function OnChangeSignallingType(ByVal objTier As Types.Itier, _
                                            ByVal newValue As Integer, _
                                            ByVal recordNumber As Integer) As Boolean
        Dim strMessage As String
        ' This ensures that if a conventional type network is changed to an ineligible signalling type
        ' the user confirms the deletion of the ANI decode records

        If newValue = 1 Then Return True                        ' Nothing else to do if new value is Conventional

        If objTier.CurrentProvider.Items.Exists(1143) Then
            If objTier.CurrentProvider.Items(1143).RecordCount <> 0 Then
                strMessage = Resources.ChangingTheSignallingTypeOfThisNetworkWillAlsoDeleteTheAniDecodeSequencesThatHaveBeenDefinedDoYouWis
                ' Returning False vetoes the signalling type change, and both items are left as
                ' they are.
                If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    ' Don't empty the ANI Decode items if the user does not want to change the signalling type
                    Return False
                End If
            End If
        End If

        Return True

    End Function

    Public Overridable Sub OnSignallingTypeChanged(ByVal provider As Types.Iprovider, ByVal recordNumber As Integer)
        ' If we are here, then this is a Conventional network that has been changed to a non-Conventional signal type
        ' Delete all ANI Decode entries for this network
        Dim lngCurrentNetworkId As Integer
        Dim lngNetIdTracker As Integer

        ' Entries are kept when ChannelProfiles resolves the record to conventional private.
        If gobjLocalTier.ChannelProfiles.GetSignallingType(provider, recordNumber) = cpcvnw_network_conventionalPrivate Then Exit Sub

        If provider.Items.Exists(1143) Then
            lngCurrentNetworkId = provider.Field("CurrentNetworkNr").ValueLong(1)
            lngNetIdTracker = provider.Items(21).Fields("NetworkIdTracker").ValueLong(lngCurrentNetworkId)

            ' Both items are cleared. If only 143 were cleared, the rows left in 1143 would be
            ' copied back over 143 at the next navigation or commit.
            provider.Items(1143).EmptyItem(False)
            provider.Items(143).EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetIdTracker, False)
        End If

    End Sub

    Public Function OnChangeSignallingId(ByVal objTier As Types.Itier, ByVal lngVal As Integer, ByVal lngRec As Integer) As Boolean
        ' If the user changes the Network SignallingId, the ANI Decode sequences of this network are deleted
        Dim lngCurrentNetworkId As Integer
        Dim strMessage As String
        Dim lngNetId As Integer
        strMessage = String.Empty

        With objTier.CurrentProvider
            ' Display warning to user and continue only if they choose to go on with the change
            If .Items.Exists(1143) Then
                With .Items(1143)
                    ' With no working rows there is nothing to confirm, yet the network's rows in
                    ' 143 are still removed below.
                    If .RecordCount <> 0 Then
                        strMessage = Resources.ChangingTheSignallingIdOfThisNetworkWillAlsoDeleteTheAniDecodeSequencesThatHaveBeenDefinedDoYouWishT
                        If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            .EmptyItem(False)
                        Else
                            Return False
                        End If
                    End If
                End With

                lngCurrentNetworkId = .Field("CurrentNetworkNr").ValueLong(1)
                lngNetId = .Items(21).Fields("NetworkIdTracker").ValueLong(lngCurrentNetworkId)

                .Items(143).EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId, False)
            End If
        End With

        Return True

    End Function

    Public Function OnChangeRepeatTone(ByVal objTier As Types.Itier, ByVal lngVal As Integer, ByVal lngRec As Integer) As Boolean
        ' If the user modifies the Network Repeat Tone, the repeat tone is updated in the ANI Decode sequences.
        Dim strCurrentTone As String, strNewTone As String
        Dim lngNetTracker As Integer
        Dim lngCurNetworkId As Integer
        Dim lngCurrentNetworkSigId As Integer
        Dim lngRepeatTone As Integer
        Dim dbiSys As Types.IdbItem, dbiLink As Types.IdbItem, dbiConv As Types.IdbItem
        Dim lngNetIds() As Integer
        Dim I As Integer, lngTrackerId As Integer
        strCurrentTone = String.Empty
        strNewTone = String.Empty

        With objTier.CurrentProvider
            dbiSys = .Items(21)
            dbiLink = .Items(143)
            dbiConv = .Items(1143)
            lngCurNetworkId = .Field("CurrentNetworkNr").ValueLong(1)
            lngNetTracker = dbiSys.Fields("NetworkIdTracker").ValueLong(lngCurNetworkId)
            lngCurrentNetworkSigId = .Items(29).Fields("SignalSystemId").ValueLong(lngRec)
            lngRepeatTone = .Items(31).Fields("RepeatTone").ValueLong(lngRec)
            strCurrentTone = gobjLocalTier.SelcallUtils.ToneToChar(lngVal)
            strNewTone = gobjLocalTier.SelcallUtils.ToneToChar(lngRepeatTone)

            ' The repeat tone belongs to the signalling system record, so every network that uses
            ' that record has its sequences updated, not just the current one.
            If dbiSys.FindMatchesLong("NetworkSignallingId", lngCurrentNetworkSigId, lngNetIds) Then
                For I = LBound6(lngNetIds, 1) To UBound6(lngNetIds, 1)
                    lngCurNetworkId = lngNetIds(I)
                    lngTrackerId = dbiSys.Fields("NetworkIdTracker").ValueLong(lngCurNetworkId)
                    UpdateRepeatToneInAniDecodeSequences(dbiLink, lngTrackerId, strNewTone, strCurrentTone)

                    ' Process the Conventional items for the current network
                    If lngTrackerId = lngNetTracker Then
                        UpdateRepeatToneInAniDecodeSequences(dbiConv, lngTrackerId, strNewTone, strCurrentTone)
                    End If

                Next I

            End If

        End With
        Return True

    End Function

    Private Sub UpdateRepeatToneInAniDecodeSequences(ByVal objItem As Types.IdbItem, _
                                                     ByVal lngNetId As Integer, _
                                                     ByVal strOldRptTone As String, _
                                                     ByVal strRptTone As String)
        Dim lngX As Integer, lngCtr As Integer
        Dim lngRecCtr() As Integer
        Dim strSeq As String
        strSeq = String.Empty
        ' FindMatchesLong returns False when nothing matches, and otherwise fills lngRecCtr with
        ' the matching record numbers.
        If objItem.FindMatchesLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId, lngRecCtr) Then
            For lngCtr = LBound6(lngRecCtr, 1) To UBound6(lngRecCtr, 1)
                lngX = lngRecCtr(lngCtr)
                strSeq = objItem.Fields("DSDBM_CONV_ANI_DECODE_SEQUENCE_UI").ValueString(lngX)
                ' Every occurrence of strRptTone is replaced with strOldRptTone. The caller passes
                ' the character for lngVal as strRptTone, and the character for the RepeatTone
                ' stored at lngRec as strOldRptTone.
                objItem.Fields("DSDBM_CONV_ANI_DECODE_SEQUENCE_UI").ValueString(lngX) = Replace(strSeq, strRptTone, strOldRptTone)
            Next lngCtr
        End If

    End Sub

    Public Function OnChangeRxFormat(ByVal objTier As Types.Itier, ByVal strVal As String, ByVal lngRec As Integer) As Boolean
        Dim blnResult As Boolean
        Dim lngSigTypeRec() As Integer, lngX() As Integer, lngY() As Integer, lngZ() As Integer
        Dim lngCtr As Integer, lngCtrC As Integer, lngNetId As Integer, lngCurNetId As Integer
        Dim lngSigSysId As Integer
        Dim lngTrackerId As Integer
        Dim blnPromptUser As Boolean

        ' Prompt the user if the number of C's in the Rx format is changed
        Dim strNewValue As String, strOldValue As String
        Dim strMessage As String, strInstr As String
        strNewValue = String.Empty
        strMessage = String.Empty
        strOldValue = String.Empty
        strInstr = String.Empty
        blnResult = True

        With objTier.CurrentProvider
            With .Items(29)
                lngSigSysId = .Fields("SignalSystemId").ValueLong(lngRec)
                strNewValue = .Fields("DerivedRxFormat").ValueString(lngRec)
            End With
            strInstr = objTier.CurrentProvider.Field("RxFormat_t9k").Validation

            FormatCount(strVal, strInstr, lngX, lngY, lngZ)
            ' lngY is indexed by the position of "C" in the field's validation string. A result of
            ' zero is taken to mean the new Rx format has no C burst.
            lngCtrC = lngY(InStr(1, strInstr, "C"))
            ' If the Network Display Caller Id is enabled and the C is removed from the RxFormat, display a warning to the user
            If lngCtrC = 0 And objTier.CurrentProvider.Field("21.DSDBM_NETWORK_DISPLAY_CALLER_ID").ValueLong(lngRec) = 1 Then
                strOldValue = objTier.Messenger.GetFieldLabel("DSDBM_NETWORK_DISPLAY_CALLER_ID")
                strMessage = Resources.RemovingCallerIdCBurstFromTheRxFormatWillDisable_Tk0_InNetworkFeatures_Tk1_DoYouWishToContinue
                If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information + MsgBoxStyle.YesNo, _
                    strOldValue, Environment.NewLine) = MsgBoxResult.Yes Then
                    ' Disable the display caller Id
                    objTier.CurrentProvider.Field("21.DSDBM_NETWORK_DISPLAY_CALLER_ID").ValueLong(lngRec) = 0
                Else
                    ' Declining here returns before the C-count check, so no ANI Decode entries
                    ' are touched.
                    Return False
                End If
            End If

            ' Only prompt user if the number of C's changes and only once
            If CharCount(strNewValue, "C") <> CharCount(strVal, "C") Then
                ' lngSigTypeRec holds the network records that use this SigSys record
                If .Items(21).FindMatchesLong("NetworkSignallingId", lngSigSysId, lngSigTypeRec) Then
                    lngCurNetId = .Field("CurrentNetworkNr").ValueLong(1)
                    ' This is the tracker network Id of the current network
                    lngNetId = .Items(21).Fields("NetworkIdTracker").ValueLong(lngCurNetId)

                    ' Check whether any of the networks using this SigSys record has ANI Decode entries
                    blnPromptUser = False
                    For lngCtr = LBound6(lngSigTypeRec, 1) To UBound6(lngSigTypeRec, 1)
                        lngCurNetId = lngSigTypeRec(lngCtr)

                        ' Check that the change has an impact on profiles that have a DSDBM_CONV_ANI_DECODE entry, i.e. an Ani Decode entry
                        If .Items(21).Fields("SignallingType").ValueLong(lngCurNetId) = 1 AndAlso _
                            .Items(143).CountMatchesLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", .Items(21).Fields("NetworkIdTracker").ValueLong(lngCurNetId)) Then
                            ' The prompt is raised at the first affected network, before anything
                            ' is deleted, so declining leaves every network's entries intact. Once
                            ' the user confirms, no further prompt is shown.
                            If Not blnPromptUser Then
                                ' Display message only if there's at least one change; default behaviour is to exit and not change the data
                                strMessage = Resources.ChangingTheNumberOfCCharactersInTheRxFormatWillInvalidateAniDecodeEntriesForAtLeastOneNetworkContinu
                                If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    blnPromptUser = True
                                Else
                                    blnResult = False
                                    Exit For                           ' They don't want to go forward with the change
                                End If
                            End If

                            If blnPromptUser Then
                                lngTrackerId = .Items(21).Fields("NetworkIdTracker").ValueLong(lngCurNetId)
                                .Items(143).EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngTrackerId, False)
                                ' Delete any ANI Decode entries linked to the networks that use the changed sigsys record
                                If lngTrackerId = lngNetId Then
                                    ' If the active network has an ANI Decode entry, then delete that
                                    .Items(1143).EmptyItem(False)
                                End If
                            End If

                        End If

                    Next lngCtr

                End If

            End If

        End With

        Return blnResult

    End Function

    Public Sub OnChangeNetworkNavigator(ByVal objTier As Types.Itier, _
            ByVal destinationNetworkRecord As Integer)
        ' If the user clicks next, previous, first or last in the network navigator,
        ' the AniDecode entries of the grid-facing item are regenerated
        If Not objTier.CurrentProvider.Items.Exists(1143) Then Exit Sub
        Dim dbiCmnCallSig As Types.IdbItem, dbiCallSig As Types.IdbItem, dbiSys As Types.IdbItem
        Dim lngTracker As Integer
        dbiCmnCallSig = objTier.CurrentProvider.Items(1143)
        dbiCallSig = objTier.CurrentProvider.Items(143)
        dbiSys = objTier.CurrentProvider.Items(21)

        If dbiCmnCallSig.RecordCount > 0 Then
            ' In order to regenerate the ANI Decode entries, we must empty the sub-item and 
            ' re-populate it with the entries associated with the NetworkIDTracker found in the cmn item
            Dim lngCurNetTracker As Integer
            lngCurNetTracker = dbiCmnCallSig.Fields("DSDBM_CONV_ANI_DECODE_NETWORK_ID").ValueLong(1)

            ' The current tracker's rows are removed from 143 before 1143 is appended, so the copy
            ' replaces them instead of duplicating them. Every row in 1143 shares one tracker, so
            ' record 1 gives it.
            dbiCallSig.EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngCurNetTracker, False)
            dbiCmnCallSig.CopyToItem(dbiCallSig)
        Else
            ' With every row deleted from 1143, the network being left still has its old rows in
            ' 143; they are removed by the tracker of the current network, which is not yet moved.
            dbiCallSig.EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", dbiSys.Fields("NetworkIdTracker").ValueLong(objTier.CurrentProvider.Field("CurrentNetworkNr").ValueLong(1)), False)
        End If

        ' Now, re-populate
        lngTracker = dbiSys.Fields("NetworkIdTracker").ValueLong(destinationNetworkRecord)
        ' The working copy is saved first and only then cleared and reloaded with the destination
        ' network's rows. Reversing the order would lose unsaved edits.
        dbiCmnCallSig.EmptyItem(False)
        ' When the destination has no rows, 1143 is left empty.
        dbiCallSig.CopyToItemByFilterLong(dbiCmnCallSig, "DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngTracker)

        ' Refresh the grid so the Label appears, otherwise the user will have to switch tabs to see it
        objTier.Messenger.RefreshGridByUIID("DSDBM_CONV_ANI_DECODE_LABEL")

    End Sub

    Public Sub OnRepeatNetwork(ByVal provider As Types.Iprovider, ByVal newProfileId As Integer, ByVal sourceProfileId As Integer)
        ' If the network is repeated, then the sourceProfileId is the profile that is active from which the 
        ' network is repeated
        ' Change the profile Id in the CmnSigSys item and then copy the records in that item 
        ' to the grid-facing item so that the new network has the correct ANI Decode entries
        Dim dbiCmnCallSig As Types.IdbItem, dbiCallSig As Types.IdbItem
        dbiCmnCallSig = provider.Items(1143)
        dbiCallSig = provider.Items(143)
        ' First, replace the profile Id to the new profile Id in the initial cm sub-item
        dbiCmnCallSig.Fields("DSDBM_CONV_ANI_DECODE_NETWORK_ID").ReplaceLong(sourceProfileId, newProfileId)
        ' Copy the sub item to the grid facing sub-item
        dbiCmnCallSig.CopyToItem(dbiCallSig)
    End Sub

    Public Function OnFormValidate(ByVal objTier As Types.Itier) As Boolean
        ' This method will empty the grid-displayed sub-item's current network filter
        ' Then the method will delete any blank records from the cm sub-item
        ' Then the method copies the remaining records that define the contents of the grid to the grid-displayed item
        ' so that when the filter is reinstated, the grid is up to date

        Dim blnResult As Boolean
        Dim lngCtr As Integer, lngCurNetworkNr As Integer, lngNetTracker As Integer
        Dim strMessage As String
        Dim strAniSequence As String
        Dim dbiCallSig As Types.IdbItem, dbiCmnCallSig As Types.IdbItem
        strAniSequence = String.Empty
        strMessage = String.Empty

        With objTier.CurrentProvider
            lngCurNetworkNr = .Field("CurrentNetworkNr").ValueLong(1)
            lngNetTracker = .Items(21).Fields("NetworkIdTracker").ValueLong(lngCurNetworkNr)
            dbiCallSig = .Items(143)
            dbiCmnCallSig = .Items(1143)
            ' This network's rows are removed from 143 before the copy at the end, which then
            ' restores them without blank rows and without duplicates.
            dbiCallSig.EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetTracker, False)

            If dbiCmnCallSig.RecordCount <> 0 Then
                blnResult = False
                ' First, delete any blank records, with user confirmation
                For lngCtr = dbiCmnCallSig.RecordCount To 1 Step -1
                    strAniSequence = dbiCmnCallSig.Fields("DSDBM_CONV_ANI_DECODE_SEQUENCE_UI").ValueString(lngCtr)
                    If strAniSequence = vbNullString Then
                        ' blnResult is reused here to mean the user has confirmed, so the question
                        ' is asked at most once.
                        If Not blnResult Then
                            strMessage = Resources.OneOrMoreAniDecodeSequencesAreBlankOrSetToNoneIfYouContinueTheseEntriesWillBeDeletedDoYouWishToConti
                            If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                blnResult = True
                            Else
                                Return False
                            End If
                        End If
                        If blnResult Then dbiCmnCallSig.DeleteRecord(lngCtr)
                    End If
                Next lngCtr

                ' Now that the blank rows have been deleted, the grid-displayed item is overwritten with the current contents of the cm item
                ' that contain the ANI Decode records for the grid to display when the filter is reinstated
                dbiCmnCallSig.CopyToItem(dbiCallSig)
            End If
        End With

        ' True is returned whether or not any blank rows were deleted. Only declining the prompt
        ' returns False.
        Return True

    End Function

    Public Function GetEnabledState(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal lngRec As Integer, Optional ByVal lngForceNet As Integer = -1) As Boolean
        Dim blnResult As Boolean
        Dim lngNetId As Integer
        Dim lngSigId As Integer
        blnResult = False
        With objTier.CurrentProvider
            ' -1 means no network was forced, and the current network is used.
            If lngForceNet = -1 Then
                lngNetId = .Field("CurrentNetworkNr").ValueLong(1)
            Else
                lngNetId = lngForceNet
            End If

            lngSigId = -1

            With .Items(21)
                ' lngSigId stays -1 unless the network is Conventional. A NetworkSignallingId of
                ' -1 also leaves Add disabled.
                If .Fields("SignallingType").ValueLong(lngNetId) = 1 Then lngSigId = .Fields("NetworkSignallingId").ValueLong(lngNetId)
            End With

            ' Only enable Add Button if current network is Conventional and has a Signalling Id assigned to it
            blnResult = lngSigId <> -1
        End With
        Return blnResult

    End Function

    Public Function OnDeleteNetwork(ByVal objTier As Types.Itier, ByVal lngRec As Integer) As Boolean
        Dim lngOther As Integer, lngTrackerId As Integer, lngNetIdTracker As Integer
        With objTier.CurrentProvider
            If .Items.Exists(1143) Then
                ' A network has been deleted at lngrecnum
                ' Step 1: Figure out the record # to navigate to next
                With .Items(21)
                    ' The next network to show is the previous one if the deleted record is last,
                    ' otherwise the following one. For example, deleting record 5 of 5 goes to 4,
                    ' and deleting record 2 goes to 3.
                    If lngRec = .RecordCount Then lngOther = lngRec - 1 Else lngOther = lngRec + 1
                    ' Step 2: Get that network's tracker Id so that the new network we're going
                    ' to can be repopulated with ANI decode entries
                    lngNetIdTracker = .Fields("NetworkIdTracker").ValueLong(lngOther)
                    ' The tracker is read from lngRec in item 21, so this must run while the
                    ' deleted network's record is still present.
                    lngTrackerId = .Fields("NetworkIdTracker").ValueLong(lngRec)
                End With

                ' Step 3: Empty the grid-facing item
                .Items(1143).EmptyItem(False)

                ' Step 4: This will delete the ANI Decode entries for the network that is about to be deleted from the link item
                .Items(143).EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngTrackerId, False)

                ' Step 5: Now populate the grid-facing item based on the new current network's tracker id
                .Items(143).CopyToItemByFilterLong(.Items(1143), "DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetIdTracker)
            End If
        End With
        Return True
    End Function

    Public Function OnPostReadProcessing(ByVal objTier As Types.Itier) As Boolean
        Dim lngNetId As Integer, lngCtr As Integer
        Dim dbiAlphaLabel As Types.IdbItem
        Dim dbiCmnCallSig As Types.IdbItem
        With objTier.CurrentProvider
            If .Items.Exists(1143) Then
                ' Record 1 of item 21 is taken as the current network after a read, and its
                ' entries are loaded into 1143.
                lngNetId = .Items(21).Fields("NetworkIdTracker").ValueLong(1)
                dbiAlphaLabel = .Items(73)
                dbiCmnCallSig = .Items(1143)
                With .Items(143)
                    For lngCtr = 1 To .RecordCount
                        ' Convert the numlist to a comma-delimited list of tones
                        .Fields("DSDBM_CONV_ANI_DECODE_SEQUENCE_UI").ValueString(lngCtr) = _
                                gobjLocalTier.SelcallUtils.NumarrayToString(ByVal6(.Fields("DSDBM_CONV_ANI_DECODE_SEQUENCE").ValueNumList(lngCtr)))

                        ' Get the label and store it in the label field
                        .Fields("DSDBM_CONV_ANI_DECODE_LABEL").ValueString(lngCtr) =
                            dbiAlphaLabel.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString( _
                                .Fields("DSDBM_CONV_ANI_DECODE_ALPHA_LABEL_REF").ValueLong(lngCtr) + 1)

                    Next lngCtr
                    .CopyToItemByFilterLong(dbiCmnCallSig, "DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId)
                End With
            End If
        End With
        Return True
    End Function

    Public Function Commit(ByVal objTier As Types.Itier) As Boolean
        ' If a network was deleted, it is necessary to reposition here
        Dim lngNetId As Integer
        Dim dbiCallSig As Types.IdbItem
        Dim lngCtr As Integer

        With objTier.CurrentProvider
            dbiCallSig = .Items(143)

            With .Items(1143)
                ' If a network has been deleted, it is necessary to reposition the current net before proceeding
                If .RecordCount <> 0 Then

                    ' Get the Net Id for the Cmn recs; if the user deleted or added a net, the Cm will have the current NetTracker
                    lngNetId = .Fields("DSDBM_CONV_ANI_DECODE_NETWORK_ID").ValueLong(1)

                    ' Delete old Net ANI decodes before adding records from Cmn
                    dbiCallSig.EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId, False)
                    .CopyToItem(dbiCallSig)

                End If
            End With
        End With

        ' Every row of 143 is converted, for all networks, since the UI string is what edits
        ' changed and the numlist is what is stored.
        For lngCtr = 1 To dbiCallSig.RecordCount
            dbiCallSig.Fields("DSDBM_CONV_ANI_DECODE_SEQUENCE").ValueNumList(lngCtr) = gobjLocalTier.SelcallUtils.StringToNumarray(ByVal6(dbiCallSig.Fields("DSDBM_CONV_ANI_DECODE_SEQUENCE_UI").ValueString(lngCtr)), Nothing)
        Next lngCtr
        Return True
    End Function

    Public Function CreateLabels(ByVal objTier As Types.Itier) As Boolean
        Dim lngCtrSec As Integer, lngX As Integer
        Dim dbiAlphaLabel As Types.IdbItem
        Dim dbiCallSig As Types.IdbItem
        With objTier.CurrentProvider
            dbiAlphaLabel = .Items(73)
            dbiCallSig = .Items(143)
        End With

        ' One alpha label record is appended per row of 143, in row order, so the references stay
        ' valid only while that row order holds.
        For lngCtrSec = 1 To dbiCallSig.RecordCount
            ' Generate alpha label
            lngX = dbiAlphaLabel.AddRecord()
            ' Both references are zero-based. The label added as record 1 of item 73 for row 1
            ' gets a label reference of 0 and a ref item id of 0.
            dbiCallSig.Fields("DSDBM_CONV_ANI_DECODE_ALPHA_LABEL_REF").ValueLong(lngCtrSec) = lngX - 1
            dbiAlphaLabel.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngX) = dbiCallSig.Fields("DSDBM_CONV_ANI_DECODE_LABEL").ValueString(lngCtrSec)
            dbiAlphaLabel.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngX) = 22
            dbiAlphaLabel.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngX) = lngCtrSec - 1
        Next lngCtrSec
        Return True

    End Function

End Class
