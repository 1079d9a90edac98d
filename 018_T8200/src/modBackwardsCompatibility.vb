Option Strict Off
Option Explicit On
Imports Garteno.Utilities
Imports XpaCore
Imports ComVectorLib1
Imports DorteTia.VB6Library
''' <summary>
''' Holds the conversions between TM8200 database versions. Each one edits the destination provider
''' and reads the source provider where it needs the values from before the change.
''' </summary>
Module modBackwardsCompatibility

    ''' <summary>
    ''' Call appropriate function to adjust differences between different database versions.  All backwards
    ''' compatibility functions must return True for success, false for failure.
    ''' </summary>
    ''' <param name="objTier">The current tier class.  This is required by some functions which need direct access to
    ''' Tier functionality.</param>
    ''' <param name="SourceKey">The current version we are going from.  In the form "TypeCode#.VersionCode#"</param>
    ''' <param name="DestKey">The version we are going to.  In the form "TypeCode#.VersionCode#"</param>
    ''' <returns> True if succesful otherwise False.</returns>
    ''' <remarks>
    ''' Most commonly backwards compatibility items are changes to the database from one version to another.
    ''' </remarks>
    Public Function BackwardsCompatibility(ByVal objTier As Types.Itier, ByVal SourceKey As String, ByVal SourceProvider As Types.Iprovider, _
                                          ByVal DestKey As String, ByVal destProvider As Types.Iprovider, blnLastBackwardsCompatibilityCall As Boolean) As Boolean
        Dim objSrcTorso As Types.IdbPartition
        Dim objSrcHead As Types.IdbPartition
        Dim objDestTorso As Types.IdbPartition
        Dim objDestHead As Types.IdbPartition
        Dim partition As Types.IdbPartition
        Dim strMessage As String
        Dim lngRecIndex As Integer
        Dim SourceOrderField As Types.IdbField
        Dim destOrderField As Types.IdbField
        Dim lngSourceIndex As Integer
        Dim strCurrentRCT As String

        ' Takes the text after the first dot of DestKey. For example, "TM8200.0054" gives "0054",
        ' which becomes 54 when stored in the numeric version field.
        Dim CompVersionCode As String = Mid(DestKey, InStr(1, DestKey, ".") + 1)
        objSrcHead = SourceProvider.HeadPartition
        objSrcTorso = SourceProvider.TorsoPartition
        objDestHead = destProvider.HeadPartition
        objDestTorso = destProvider.TorsoPartition
        strMessage = String.Empty : strCurrentRCT = String.Empty
        BackwardsCompatibility = True

        ' Every destination partition is stamped with the target version first, before any check
        ' below can stop the conversion.
        For Each partition In destProvider.colPartitions
            partition.Items(39).Fields("Databaseversion").ValueLong(1) = CompVersionCode
        Next

        ' Keys are exact "source->dest" pairs. A pair without a case, or with an empty one,
        ' changes nothing here except the version stamp and the final regeneration.
        Dim strCurrentUpgrade As String = SourceKey & "->" & DestKey

        Select Case strCurrentUpgrade

            Case "TM8200.0011->TM8200.0013"
                With objDestHead
                    With .Items(15)
                        ' Item 15 is padded to 8 records in both head and torso, and the new
                        ' records take default values.
                        While .RecordCount < 8
                            .AddRecord()
                        End While
                    End With
                End With
                With objDestTorso
                    With .Items(15)
                        While .RecordCount < 8
                            .AddRecord()
                        End While
                    End With
                End With

            Case "TM8200.0013->TM8200.0011"
                With objDestHead
                    With .Items(15)
                        ' Trimmed back to 4 records, deleting from the end so the first four keep
                        ' their record numbers.
                        While .RecordCount > 4
                            .DeleteRecord(.RecordCount)
                        End While
                    End With
                End With
                With objDestTorso
                    With .Items(15)
                        While .RecordCount > 4
                            .DeleteRecord(.RecordCount)
                        End While
                    End With
                End With

            Case "TM8200.0014->TM8200.0013"
                RollbackScanGroupMembers(destProvider)

            Case "TM8200.0016->TM8200.0014"
                ' Invalid calls are removed before the fixed format table is rebuilt, so
                ' PadFixedFormatBursts only remaps pointers that survive.
                CleanExtraCalls(objTier, destProvider)
                PadFixedFormatBursts(destProvider)
                ' Channels are resorted by ChannelIDTracker after the burst pointers have been
                ' remapped.
                Dim fldSorts(0) As Types.IdbField
                With destProvider.Items(5)
                    fldSorts(0) = .Fields("ChannelIDTracker")
                    .SortValuesByField(fldSorts, -1)
                End With
                ' The timer goes from milliseconds back to counts of gap periods.
                DeactivationTimerUnitsConversion(destProvider, False)

            Case "TM8200.0014->TM8200.0016"
                ' Converted to milliseconds before the scan settings are checked.
                DeactivationTimerUnitsConversion(destProvider, True)
                gobjLocalTier.ScanGroups.VerifyScanSettingsForVersion16(destProvider)

            Case "TM8200.0016->TM8200.0020"
                gobjLocalTier.MenuEdit.V16MenuCleanup(objTier, destProvider)

            Case "TM8200.0020->TM8200.0016"
                gobjLocalTier.TrunkedChannelBlocks.v16SetBirdieChannels(destProvider)
                gobjLocalTier.MPT.v16RemoveMultipleMPTNetworks(SourceProvider, destProvider)
                gobjLocalTier.TrunkedChannelBlocks.BackwardsCompatTruncateTable(destProvider)

            Case "TM8200.0020->TM8200.0025"
                gobjLocalTier.MenuEdit.UpdateMenuForDbV25(destProvider)

            Case "TM8200.0025->TM8200.0026"
                gobjLocalTier.MenuEdit.UpdateMenuForDbV26(destProvider)
                gobjLocalTier.KeySettings.Db25ToDb26(SourceProvider, destProvider)

            Case "TM8200.0025->TM8200.0020"
                gobjLocalTier.UI.MapItemToControlHead(destProvider, CType(53, dsdbm_items_main), CType(0, dsdbm_items_head), False)
                TrimRadioName(destProvider, SourceProvider)
                gobjLocalTier.MenuEdit.UpdateMenuDbV25ToDbV20(destProvider)

            Case "TM8200.0026->TM8200.0025"
                gobjLocalTier.KeySettings.Db26ToDb25(SourceProvider, destProvider)
                gobjLocalTier.MenuEdit.UpdateMenuDbV26ToDbV25(destProvider)
                gobjLocalTier.FiveDigitLookup.RemovePaddingRows(destProvider)

            Case "TM8200.0026->TM8200.0030"
                ' The toneset is read from destination item 113 before the next line empties it.
                RebuildIndicatorsDb26ToDb30(SourceProvider, destProvider, CType(destProvider.Items(113).Fields("DSDBM_AUDIBLE_INDICATOR_TONESET").ValueLong(1), pcapps_mptToneSet_t))
                objDestTorso.Items(113).EmptyItem(True)
                ' Item 113 is filled from head item 101 of the source.
                objSrcHead.Items(101).CopyToItem(objDestTorso.Items(113))
                gobjLocalTier.AudibleIndicators.Db26ToDb30AudibleIndicatorToneset(SourceProvider, destProvider.Items(113).Fields("DSDBM_AUDIBLE_INDICATOR_TONESET"), 1)

            Case "TM8200.0030->TM8200.0026"
                RebuildIndicatorsDb30ToDb26(objTier, SourceProvider, destProvider)
                gobjLocalTier.UI.MapIndicatorsToControlHead(destProvider)
                objDestHead.Items(101).EmptyItem(True)
                With objSrcTorso.Items(113)
                    ' An empty source table gets one record added, so the head item always
                    ' receives at least one record. This adds a record to the source provider.
                    If .RecordCount = 0 Then .AddRecord()
                    .CopyToItem(objDestHead.Items(101))
                End With

            Case "TM8200.0032->TM8200.0030"
                ' From here on, the conversion function's result is the result of the whole call.
                ' False means the conversion stopped.
                BackwardsCompatibility = ConvertDb32ToDb30(objTier, SourceProvider, destProvider)

            Case "TM8200.0032->TM8200.0033"
                BackwardsCompatibility = ConvertDb32To33(objTier, SourceProvider, destProvider)

            Case "TM8200.0033->TM8200.0032"
                BackwardsCompatibility = ConvertDb33To32(objTier, SourceProvider, destProvider)

            Case "TM8200.0035->TM8200.0036"
                BackwardsCompatibility = ConvertDb35To36(objTier, SourceProvider, destProvider)

            Case "TM8200.0036->TM8200.0035"
                BackwardsCompatibility = ConvertDb36To35(SourceProvider, destProvider)

            Case "TM8200.0037->TM8200.0038"
                BackwardsCompatibility = ConvertDb37To38(objTier, SourceProvider, destProvider)

            Case "TM8200.0038->TM8200.0037"
                BackwardsCompatibility = ConvertDb38To37(objTier, SourceProvider, destProvider)

            Case "TM8200.0038->TM8200.0040"
                gobjLocalTier.MenuEdit.UpdateMenuForDbV40(destProvider)
                ConvertDb38To40(objTier, SourceProvider, destProvider)
                ' The result is True whatever ConvertDb38To40 does.
                BackwardsCompatibility = True

            Case "TM8200.0040->TM8200.0038"
                BackwardsCompatibility = ConvertDb40To38(objTier, SourceProvider, destProvider)

            Case "TM8200.0040->TM8200.0041"
                BackwardsCompatibility = ConvertDb40To41(objTier, SourceProvider, destProvider)

            Case "TM8200.0041->TM8200.0040"
                BackwardsCompatibility = ConvertDb41To40(objTier, SourceProvider, destProvider)

            Case "TM8200.0041->TM8200.0042"

                gobjLocalTier.MenuEdit.RebuildMenu(destProvider)

            Case "TM8200.0042->TM8200.0041"

            Case "TM8200.0054->TM8200.0042"
                ' Maps the version 54 contrast value to the version 42 scale. Values up to 50 use
                ' integer steps of 25: 0 to 24 give 0, 25 to 49 give 1, and 50 gives 2. Above 50
                ' each step is about 3.92, so 101 gives 51 / 3.9230769 + 2 = 15.
                If objSrcHead.Items(38).Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) <= 50 Then
                    objDestHead.Items(38).Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) = objSrcHead.Items(38).Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) \ 25
                Else
                    objDestHead.Items(38).Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) = ((objSrcHead.Items(38).Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) - 50) / 3.9230769) + 2
                End If
                gobjLocalTier.MenuEdit.UpdateMenuDbV54ToDbV42(destProvider)
                gobjLocalTier.MenuEdit.RebuildMenu(destProvider)
                gobjLocalTier.ProgIO.Database52To51DigProgIOChanges(objTier, destProvider)
                ' Startup mode 3 becomes 2 here, and the 42 to 54 case turns 2 back into 3.
                If destProvider.Items(34).Fields("DSDBM_SPECS_STARTUP_MODE").ValueLong(1) = 3 Then destProvider.Items(34).Fields("DSDBM_SPECS_STARTUP_MODE").ValueLong(1) = 2
                FunctionKeysDb50ToDb41(SourceProvider, destProvider)

            Case "TM8200.0042->TM8200.0054"
                If destProvider.Items(34).Fields("DSDBM_SPECS_STARTUP_MODE").ValueLong(1) = 2 Then destProvider.Items(34).Fields("DSDBM_SPECS_STARTUP_MODE").ValueLong(1) = 3
                FunctionKeysDb41ToDb50(SourceProvider, destProvider)
                RebuildSubAudLookupTables(objTier.CurrentProvider)
                gobjLocalTier.MenuEdit.UpdateMenuDbV42ToDbV50(destProvider)
                gobjLocalTier.MenuEdit.RebuildMenu(destProvider)
                With objDestTorso.Items(16)
                    SourceOrderField = .Fields("BusyPrioritySampleTime")
                    destOrderField = .Fields("CapturedChanPriSampleTime")
                End With
                ' Both sample time fields are raised to their field minimum where they are lower.
                ' The loop runs over the record count of the first field.
                For lngRecIndex = 1 To SourceOrderField.RecordCount
                    With SourceOrderField
                        If .ValueLong(lngRecIndex) < .Min Then .ValueLong(lngRecIndex) = .Min
                    End With
                    With destOrderField
                        If .ValueLong(lngRecIndex) < .Min Then .ValueLong(lngRecIndex) = .Min
                    End With
                Next lngRecIndex
                ' This is the inverse of the 54 to 42 mapping. 0, 1 and 2 become 0, 25 and 50.
                ' Above 2 each step adds about 3.92, so 15 gives 13 * 3.9230769 + 50, about 101.
                If objSrcHead.Items(38).Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) <= 2 Then
                    objDestHead.Items(38).Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) = objSrcHead.Items(38).Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) * 25
                Else
                    objDestHead.Items(38).Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) = ((objSrcHead.Items(38).Fields("DSDBM_CONTRAST_LEVEL").ValueLong(1) - 2) * 3.9230769) + 50
                End If

            Case "TM8200.0054->TM8200.0055"

            Case "TM8200.0055->TM8200.0054"
                ' Function IDs 58 and 59 are the dial patch call and dial radio call keys named in
                ' the message. The conversion stops with a warning rather than dropping them.
                If gobjLocalTier.KeySettings.IsFunctionSet(objTier, 58) Or gobjLocalTier.KeySettings.IsFunctionSet(objTier, 59) Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheFollowingFunctionKeySettingsOfDialPatchCallAndDialRadioCallAreNotSupportedInThisDatabaseVersionRec
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False
                End If
                For lngRecIndex = 1 To objDestTorso.Items(16).RecordCount
                    ' Display indicator value 3 is the "always group info" option named in the
                    ' message.
                    If objDestTorso.Items(16).Fields("ScanGroupDisplayIndicator").ValueLong(lngRecIndex) = 3 Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreGroupsHasTheScanGroupDisplayIndicatorSetToAlwaysGroupInfoThisIsNotSupportedInThisDatabaseVer
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                Next
                With destProvider.Items(16)
                    ' The editable scan group flag is 1 only when the source group is enabled and
                    ' its ScanType_t9k is 1. Every other group gets 0.
                    For lngSourceIndex = 1 To .RecordCount
                        If SourceProvider.Items(16).Fields("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngSourceIndex) = 1 And SourceProvider.Field("ScanType_t9k").ValueLong(lngSourceIndex) = 1 Then
                            .Fields("DSDBM_GROUP_EDITABLE_SCAN_GROUP").ValueLong(lngSourceIndex) = SourceProvider.Items(16).Fields("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngSourceIndex)
                        Else
                            .Fields("DSDBM_GROUP_EDITABLE_SCAN_GROUP").ValueLong(lngSourceIndex) = 0
                        End If
                    Next
                End With

            Case "TM8200.0058->TM8200.0055"

            Case "TM8200.0055->TM8200.0058"

            Case "TM8200.0062->TM8200.0058"
                ' Each failed check shows a warning and returns False at once, so only the first
                ' problem found is reported.
                If gobjLocalTier.KeySettings.IsFunctionSet(objTier, 50) Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheFollowingFunctionKeySettingOfLoneWorkerIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBe
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False
                End If
                If gobjLocalTier.KeySettings.IsFunctionSet(objTier, 63) Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheFollowingFunctionKeySettingOfTalkgroupIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBef
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False
                End If
                ' Call queuing value 4 is the "disabled" option named in the message.
                If SourceProvider.Items(130).Fields("DSDBM_MPT_CALL_QUEUING").ValueLong(1) = 4 Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheMptCallQueuingOptionDisabledIsNotSupportedInThisDatabaseVersionChangeToAnotherOptionBeforeContinui
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False
                End If

                ' The remaining checks depend on the control head in the last decoded
                ' configuration. Only TMAC6 has extra limits.
                strCurrentRCT = objTier.Messenger.GetLastDecodedConfigData().ControlHead
                Select Case strCurrentRCT
                    Case "TMAC6"
                        ' With TMAC6, the idle display must be 2, which the message names last
                        ' dialled number. Every group select value in item 121 must also be 0,
                        ' permanent.
                        If SourceProvider.Field("DSDBM_MPT_IDLE_DISPLAY").ValueLong(1) <> 2 Then
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.MptUiIdleDisplayOptionOnlySupportsLastDialledNumberForThisControlHeadInThisDatabaseVersionChangeToAn
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                        With SourceProvider.Items(121)
                            For lngSourceIndex = 1 To .RecordCount
                                If .Fields("DSDBM_MPT_GROUP_SELECT").ValueLong(lngSourceIndex) <> 0 Then
                                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.RadioUnitIdGroupSelectOptionOnlySupportsTheOptionPermanentForThisControlHeadAndDatabaseVersionChange
                                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                                    Return False
                                End If
                            Next lngSourceIndex
                        End With
                End Select

            Case "TM8200.0058->TM8200.0062"
                ' The idle display setting is mapped from control head item 100 to item 148.
                gobjLocalTier.UI.MapFieldFromControlHead(objTier, destProvider, "100.DSDBM_MPT_IDLE_DISPLAY", "148.DSDBM_MPT_IDLE_DISPLAY", 1)
                gobjLocalTier.ProgIO.RemoveSendChannelPresetCall(destProvider)

            Case "TM8200.0063->TM8200.0062"

            Case "TM8200.0062->TM8200.0063"

            Case Else

        End Select

        ' Regeneration of string tables 82, 81 and 90 runs only on the call flagged as the last,
        ' after all table changes.
        If blnLastBackwardsCompatibilityCall Then
            modCommonBackwardsCompatiblity.RegenStringTables(destProvider, 82, 81, 90)
            ' Display indicators are regenerated only for targets of version 42 or later. For
            ' example, CShort("0042") is 42.
            If CShort(Mid(DestKey, InStr(DestKey, ".") + 1)) >= 42 Then modCommonBackwardsCompatiblity.RegenDisplayIndicators(SourceProvider, destProvider)
        End If

    End Function

    ''' <summary>
    ''' Removes the first record of item 18. Every next member pointer in item 18 and every first
    ''' member pointer in item 16 then drops by 1, so each still names the same record. A pointer of
    ''' 1, which named the deleted record, becomes 0.
    ''' </summary>
    Private Sub RollbackScanGroupMembers(ByRef objDest As Types.Iprovider)
        Dim lngRecIndex As Integer
        Dim GroupNextMemberRecordNum As Types.IdbField
        Dim FirstGroupMember As Types.IdbField
        With objDest.Items(18)
            .DeleteRecord(1)
            GroupNextMemberRecordNum = .Fields("GroupNextMemberRecordNum")
            For lngRecIndex = 1 To .RecordCount
                GroupNextMemberRecordNum.ValueLong(lngRecIndex) = GroupNextMemberRecordNum.ValueLong(lngRecIndex) - 1
            Next lngRecIndex
        End With
        With objDest.Items(16)
            FirstGroupMember = .Fields("FirstGroupMember")
            For lngRecIndex = 1 To .RecordCount
                FirstGroupMember.ValueLong(lngRecIndex) = FirstGroupMember.ValueLong(lngRecIndex) - 1
            Next lngRecIndex
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the fixed format burst table for the older layout and rewrites every pointer into
    ''' it: channel lead-in and repeater access tones, and the four burst pointers of item 76. Old
    ''' positions are first mapped into a layout of 51 slots per selcall entry. They are then
    ''' shifted by the offsets collected while the table is rebuilt.
    ''' </summary>
    Private Sub PadFixedFormatBursts(objDestProvider As Types.Iprovider)
        Dim FFSelcallId As Types.IdbField
        Dim arrlngOffsets(,) As Integer
        Dim SelcallFFBurstOffset() As Integer
        Dim lngSelcallRecIndex As Integer
        Dim BurstType As eFixedFormatBurstType
        Dim lngOldSelcallId As Integer
        Dim lngOldBurstId As Integer
        Dim burstCounter As Integer
        Dim lngCurrentSelcallId As Integer
        Dim lngNewSelcallTableIndex As Integer
        Dim lngFFRecordCount As Integer
        Dim sourceSelcallIndex As Integer
        Dim newSelcallIndex As Integer
        Dim burstCount As eFixedFormatBurstCount
        Dim FFBurstType As Types.IdbField
        Dim vvselcallSortedSeqArray As New VVLong
        Dim lngRecIndex As Integer
        Dim IndexAdjust As Integer
        Dim Sig_Id As Integer
        Dim BurstType_Id As Integer
        Dim vlngFFSeq As Types.IdbField
        Dim vlngFFSigID As Types.IdbField

        FFSelcallId = objDestProvider.Items(29).Fields("SelcallID")

        With objDestProvider.Items(30)
            lngFFRecordCount = .RecordCount
            vvselcallSortedSeqArray.Capacity = lngFFRecordCount
            ' There is one slot per record of item 30. Slot n describes old record n + 1 and holds
            ' its new zero-based position. Slot 0 is never written, so a pointer of 0 maps to 0.
            ReDim SelcallFFBurstOffset(lngFFRecordCount - 1)
            vlngFFSigID = .Fields("FixedFormatSigSystemID")
            FFBurstType = .Fields("FixedFormatBurstType")
            vlngFFSeq = .Fields("FixedFormatBurstSeq")
            lngOldSelcallId = -1 : lngOldBurstId = -1
            ' Record 1 is skipped because BuildFixedFormatTable recreates it as a record with
            ' system ID 0 ahead of all bursts.
            For lngSelcallRecIndex = 2 To lngFFRecordCount
                Sig_Id = lngSelcallRecIndex - 1
                lngCurrentSelcallId = vlngFFSigID.ValueLong(lngSelcallRecIndex)
                ' The block number comes from the position of the selcall ID in item 29, not from
                ' the ID value, so blocks follow item 29 record order.
                lngNewSelcallTableIndex = FFSelcallId.FindLong(lngCurrentSelcallId, CType(0, CVSearchDirection))

                BurstType = FFBurstType.ValueLong(lngSelcallRecIndex)
                ' burstCounter restarts whenever the selcall or burst type changes. Bursts of one
                ' type must therefore sit next to each other in item 30 for the count to be right.
                If lngCurrentSelcallId <> lngOldSelcallId Or BurstType <> lngOldBurstId Then burstCounter = 0
                ' The sequence values are saved now because BuildFixedFormatTable empties item 30
                ' before they are written back.
                vvselcallSortedSeqArray.Add(vlngFFSeq.ValueNumList(lngSelcallRecIndex))

                ' BurstType_Id is the first slot of that type inside a 51-slot block: repeater 1
                ' to 5, caller ID 6 and 7, Tx 8 to 17, status 18 to 41, repeater access 42 to 46,
                ' and lead-in 47 to 51.
                Select Case BurstType
                    Case eFixedFormatBurstType.effbtRepeater
                        BurstType_Id = 1
                        burstCount = eFixedFormatBurstCount.effbRepeaterCount
                    Case eFixedFormatBurstType.effbtCallerID
                        BurstType_Id = 6
                        burstCount = eFixedFormatBurstCount.effbCallerIDCount
                    Case eFixedFormatBurstType.effbtTxCall
                        BurstType_Id = 8
                        burstCount = eFixedFormatBurstCount.effbTxCallCount
                    Case eFixedFormatBurstType.effbtStatus
                        BurstType_Id = 18
                        burstCount = eFixedFormatBurstCount.effbStatusCount
                    Case eFixedFormatBurstType.effbtRepeaterAccessTones
                        BurstType_Id = 42
                        burstCount = eFixedFormatBurstCount.effbRepeaterCount
                    Case eFixedFormatBurstType.effbtLeadInTones
                        BurstType_Id = 47
                        burstCount = eFixedFormatBurstCount.effbRepeaterCount
                End Select
                ' Bursts beyond the allowed count for their type get no slot and map to 0. For
                ' example, the first Tx burst of the second selcall entry gets (2 - 1) * 51 + 8 =
                ' 59.
                If burstCount > burstCounter Then
                    SelcallFFBurstOffset(lngSelcallRecIndex - 1) = (lngNewSelcallTableIndex - 1) * 51 + (BurstType_Id + burstCounter)
                Else
                    SelcallFFBurstOffset(lngSelcallRecIndex - 1) = 0
                End If
                burstCounter += 1
                lngOldSelcallId = lngCurrentSelcallId : lngOldBurstId = BurstType
            Next lngSelcallRecIndex
            If FFSelcallId.RecordCount > 0 Then
                ' This must run after the loop above and before the loop below. It empties and
                ' refills item 30 and fills arrlngOffsets, which the next loop reads.
                BuildFixedFormatTable(objDestProvider, arrlngOffsets)
            End If
            For sourceSelcallIndex = 1 To (lngFFRecordCount - 1)
                SelcallFFBurstOffset(sourceSelcallIndex) = ApplyCallDiallingOffSet(SelcallFFBurstOffset(sourceSelcallIndex), arrlngOffsets)
                newSelcallIndex = SelcallFFBurstOffset(sourceSelcallIndex)
                ' ValueNumList is one-based, hence the + 1 on the zero-based position. Index 0 of
                ' vvselcallSortedSeqArray holds old record 2.
                vlngFFSeq.ValueNumList(newSelcallIndex + 1) = vvselcallSortedSeqArray(sourceSelcallIndex - 1)
            Next sourceSelcallIndex

        End With
        With objDestProvider.Items(5)
            For lngRecIndex = 1 To .RecordCount
                With .Fields("Lead-In-Tone")
                    ' Channel pointers hold old zero-based positions and are used directly as slot
                    ' numbers in SelcallFFBurstOffset, so a value of 0 stays 0.
                    .ValueLong(lngRecIndex) = SelcallFFBurstOffset(.ValueLong(lngRecIndex))
                End With
                With .Fields("RepeaterAccessTone")
                    .ValueLong(lngRecIndex) = SelcallFFBurstOffset(.ValueLong(lngRecIndex))
                End With
            Next lngRecIndex
        End With

        With objDestProvider.Items(76)
            For lngSelcallRecIndex = 1 To .RecordCount
                With .Fields("DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER")
                    IndexAdjust = .ValueLong(lngSelcallRecIndex)
                    ' Only pointers of 1 or more are remapped. A pointer of 0 is left as no burst.
                    If IndexAdjust >= 1 Then .ValueLong(lngSelcallRecIndex) = SelcallFFBurstOffset(IndexAdjust)
                End With
                With .Fields("DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER")
                    IndexAdjust = .ValueLong(lngSelcallRecIndex)
                    If IndexAdjust >= 1 Then .ValueLong(lngSelcallRecIndex) = SelcallFFBurstOffset(IndexAdjust)
                End With
                With .Fields("DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER")
                    IndexAdjust = .ValueLong(lngSelcallRecIndex)
                    If IndexAdjust >= 1 Then .ValueLong(lngSelcallRecIndex) = SelcallFFBurstOffset(IndexAdjust)
                End With
                With .Fields("DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER")
                    IndexAdjust = .ValueLong(lngSelcallRecIndex)
                    If IndexAdjust >= 1 Then .ValueLong(lngSelcallRecIndex) = SelcallFFBurstOffset(IndexAdjust)
                End With
            Next lngSelcallRecIndex
        End With
    End Sub

    ''' <summary>
    ''' Empties item 30 and refills it in the newer order. It starts with one record with system ID
    ''' 0. Then, for each selcall ID record, it adds the repeater, caller ID, Tx, status, repeater
    ''' access and lead-in bursts. arrlngOffsets gets one row per selcall ID record and one column
    ''' per burst type.
    ''' </summary>
    Private Sub BuildFixedFormatTable(ByVal objDestProv As Types.Iprovider, ByRef arrlngOffsets(,) As Integer)
        Dim FFSelcallId As Types.IdbField
        Dim FixedFormSig As Types.IdbField
        Dim FixedFormBurstType As Types.IdbField
        Dim CallDiallingPointer As Types.IdbField
        Dim SelcallCounter As Integer
        Dim SelcallRec As Integer
        Dim Sig_Id As Integer
        Dim SelcallDiallingPtr As Integer
        Dim NewRec As Integer
        Dim CallerIDBurstPointer As Types.IdbField
        Dim RepeaterBurstPointer As Types.IdbField
        Dim StatusBurstPointer As Types.IdbField
        Dim TxCallBurstPointer As Types.IdbField
        Dim tblFixedForm As Types.IdbItem

        With objDestProv.Items(29)
            FFSelcallId = .Fields("SelcallID")
            CallDiallingPointer = .Fields("DSDBM_SELCALL_DIAL_SEQUENCE_POINTER")
        End With

        tblFixedForm = objDestProv.Items(30)
        FixedFormSig = tblFixedForm.Fields("FixedFormatSigSystemID")
        FixedFormBurstType = tblFixedForm.Fields("FixedFormatBurstType")

        With objDestProv.Items(76)
            CallerIDBurstPointer = .Fields("DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER")
            RepeaterBurstPointer = .Fields("DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER")
            StatusBurstPointer = .Fields("DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER")
            TxCallBurstPointer = .Fields("DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER")
        End With

        ' Clear fixed format selcall table.
        tblFixedForm.EmptyItem(True)
        SelcallCounter = tblFixedForm.AddRecord()
        FixedFormSig.ValueLong(SelcallCounter) = 0
        ' Six columns, 0 to 5, in the burst type order listed in ApplyCallDiallingOffSet.
        ReDim arrlngOffsets(FFSelcallId.RecordCount - 1, 5)
        ' NewRec is the running count of extra records inserted so far. AddBursts shares it across
        ' all selcalls and burst types.
        NewRec = 0
        For SelcallRec = 1 To FFSelcallId.RecordCount
            Sig_Id = FFSelcallId.ValueLong(SelcallRec)
            ' The dialling pointer is zero-based, so + 1 turns it into a record number in item 76.
            SelcallDiallingPtr = CallDiallingPointer.ValueLong(SelcallRec) + 1
            AddBursts(eFixedFormatBurstType.effbtRepeater, SelcallRec, Sig_Id, SelcallDiallingPtr, tblFixedForm, FixedFormSig, FixedFormBurstType, arrlngOffsets, NewRec, RepeaterBurstPointer)
            AddBursts(eFixedFormatBurstType.effbtCallerID, SelcallRec, Sig_Id, SelcallDiallingPtr, tblFixedForm, FixedFormSig, FixedFormBurstType, arrlngOffsets, NewRec, CallerIDBurstPointer)
            AddBursts(eFixedFormatBurstType.effbtTxCall, SelcallRec, Sig_Id, SelcallDiallingPtr, tblFixedForm, FixedFormSig, FixedFormBurstType, arrlngOffsets, NewRec, TxCallBurstPointer)
            AddBursts(eFixedFormatBurstType.effbtStatus, SelcallRec, Sig_Id, SelcallDiallingPtr, tblFixedForm, FixedFormSig, FixedFormBurstType, arrlngOffsets, NewRec, StatusBurstPointer)
            AddBursts(eFixedFormatBurstType.effbtRepeaterAccessTones, SelcallRec, Sig_Id, SelcallDiallingPtr, tblFixedForm, FixedFormSig, FixedFormBurstType, arrlngOffsets, NewRec, StatusBurstPointer)
            AddBursts(eFixedFormatBurstType.effbtLeadInTones, SelcallRec, Sig_Id, SelcallDiallingPtr, tblFixedForm, FixedFormSig, FixedFormBurstType, arrlngOffsets, NewRec, StatusBurstPointer)
        Next SelcallRec
    End Sub

    ''' <summary>
    ''' Appends BurstCount records of one burst type for one selcall. It stores in arrlngOffsets how
    ''' many extra records were inserted before this block. One more record is appended when the
    ''' selcall's item 76 record has this burst pointer set. The running offset then grows by 1,
    ''' pushing every later block one position further.
    ''' </summary>
    Private Sub AddBursts(ByVal burstType As eFixedFormatBurstType, ByVal lngSelcallIdx As Integer, ByVal lngSelcallId As Integer, _
                          ByVal lngSelcallCallDiallingPointer As Integer, ByVal tblFixedForm As Types.IdbItem,
                          ByVal fldFFSelcallId As Types.IdbField, ByVal fldFFBurstType As Types.IdbField, ByRef arrlngOffsets(,) As Integer,
                          ByRef lngOffSet As Integer, ByVal fldFFC_BurstPointerField As Types.IdbField)
        Dim lngSourceBurstSeqIndex As Integer
        Dim BurstCount As eFixedFormatBurstCount
        Dim iBurstTypeId As Integer
        Dim lngNewRecIndex As Integer
        Select Case burstType
            Case eFixedFormatBurstType.effbtRepeater
                BurstCount = eFixedFormatBurstCount.effbRepeaterCount
                iBurstTypeId = 0
            Case eFixedFormatBurstType.effbtCallerID
                BurstCount = eFixedFormatBurstCount.effbCallerIDCount
                iBurstTypeId = 1
            Case eFixedFormatBurstType.effbtTxCall
                BurstCount = eFixedFormatBurstCount.effbTxCallCount
                iBurstTypeId = 2
            Case eFixedFormatBurstType.effbtStatus
                BurstCount = eFixedFormatBurstCount.effbStatusCount
                iBurstTypeId = 3
            Case eFixedFormatBurstType.effbtRepeaterAccessTones
                BurstCount = eFixedFormatBurstCount.effbRepeaterCount
                iBurstTypeId = 4
            Case eFixedFormatBurstType.effbtLeadInTones
                BurstCount = eFixedFormatBurstCount.effbRepeaterCount
                iBurstTypeId = 5
        End Select
        For lngSourceBurstSeqIndex = 1 To BurstCount
            lngNewRecIndex = tblFixedForm.AddRecord
            fldFFSelcallId.ValueLong(lngNewRecIndex) = lngSelcallId
            fldFFBurstType.ValueLong(lngNewRecIndex) = burstType
        Next lngSourceBurstSeqIndex
        If iBurstTypeId <> -1 Then
            ' Stored before the increment, so an extra record added here only shifts blocks that
            ' come after this one.
            arrlngOffsets(lngSelcallIdx - 1, iBurstTypeId) = lngOffSet
            ' Only record numbers above 1, and burst types whose enum value is below 4, can get
            ' the extra record.
            If lngSelcallCallDiallingPointer > 1 And burstType < 4 Then
                If fldFFC_BurstPointerField.ValueLong(lngSelcallCallDiallingPointer) <> 0 Then
                    lngOffSet = lngOffSet + 1
                    lngNewRecIndex = tblFixedForm.AddRecord
                    fldFFSelcallId.ValueLong(lngNewRecIndex) = lngSelcallId
                    fldFFBurstType.ValueLong(lngNewRecIndex) = burstType
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps a one-based position in the old fixed format table to its position in the rebuilt
    ''' table. The old table is read as blocks of 51 slots per selcall entry, split by burst type.
    ''' The result adds the number of extra records inserted before that selcall's block for that
    ''' burst type.
    ''' </summary>
    Private Function ApplyCallDiallingOffSet(ByVal lngRec As Integer, ByVal arrlngOffsets(,) As Integer) As Integer
        ' The burst types are in a fixed order:
        ' Number   Type
        ' 0        Repeater
        ' 1        Caller ID
        ' 2        Tx
        ' 3        Status
        ' 4        RAT
        ' 5        Lead-In
        ' The offsets are held in a matrix 6 wide, one row per selcall entry in the Selcall ID table
        ' and one column per burst type.  From there, we can then map the old table to the new table.
        Dim lngSigID As Integer
        Dim lngBurstType As Integer
        ' Block number from the position. For example, 71 gives Fix(70 / 51) = 1, which is the
        ' second selcall entry and row 1 of arrlngOffsets.
        lngSigID = Fix((lngRec - 1) / 51)
        ' Position within the block, 1 to 51. For example, 71 gives 20, which falls in the status
        ' range 18 to 41.
        Select Case (lngRec - 1) Mod 51 + 1
            Case 0 To 5
                lngBurstType = 0
            Case 6, 7
                lngBurstType = 1
            Case 8 To 17
                lngBurstType = 2
            Case 18 To 41
                lngBurstType = 3
            Case 42 To 46
                lngBurstType = 4
            Case Else
                lngBurstType = 5
        End Select
        ' Continuing the example, 71 becomes 71 plus arrlngOffsets(1, 3). arrlngOffsets needs a
        ' row for every block number reached, so it needs one row per selcall ID record.
        ApplyCallDiallingOffSet = lngRec + arrlngOffsets(lngSigID, lngBurstType)
    End Function

    ''' <summary>
    ''' Converts the tone blanking deactivation timer of each signalling record with SignallingType
    ''' 1 and ToneBlankingTimer 1. Version 16 stores milliseconds, and version 14 stores a count of
    ''' gap periods of the linked alert tone. For example, gap period 50 with count 4 gives 200.
    ''' Going back, 210 \ 50 gives 4, dropping the remainder.
    ''' </summary>
    Private Sub DeactivationTimerUnitsConversion(ByRef objDestProvider As Types.Iprovider, ByVal blnToMs As Boolean)
        ' To/From Db14 to Db16, the Deactivation signalling timer was changed:
        ' From: timer / gap period
        ' To: Timer (in ms)

        Dim Count As Integer
        Dim lngSigID As Integer
        Dim lngGapPeriod As Integer
        Dim lngTimerValue As Integer
        Dim alngNetworkSigSysID() As Integer
        Dim avarNetworkSigSystemId() As Object
        Dim tblSignallingSettings As Types.IdbItem
        Dim tblAlertTones As Types.IdbItem

        tblSignallingSettings = objDestProvider.Items(21)
        ' With no matching records there is nothing to convert.
        If Not tblSignallingSettings.FindMatches(New String() {"SignallingType", "ToneBlankingTimer"}, New Object() {1, 1}, alngNetworkSigSysID) Then Exit Sub
        avarNetworkSigSystemId = tblSignallingSettings.GetValuesAtRecNums(alngNetworkSigSysID, "NetworkPointer")
        If Not VB6Methods.IsArray6(avarNetworkSigSystemId) Then Exit Sub
        tblAlertTones = objDestProvider.Items(31)
        For Count = VB6ArrayMethods.LBound6(alngNetworkSigSysID) To VB6ArrayMethods.UBound6(alngNetworkSigSysID)
            ' The signalling record's network pointer selects the alert tone record whose gap
            ' period is used.
            lngSigID = tblAlertTones.Fields("SelcallToneSignalSystemId").FindLong(CInt(avarNetworkSigSystemId(Count)))
            lngGapPeriod = tblAlertTones.Fields("GapPeriod").ValueLong(lngSigID)
            lngTimerValue = tblSignallingSettings.Fields("ToneBlankingDeactivationTimer").ValueLong(alngNetworkSigSysID(Count))
            If blnToMs Then
                lngTimerValue = (lngGapPeriod * lngTimerValue)
            ElseIf lngGapPeriod > 0 Then
                lngTimerValue = (lngTimerValue \ lngGapPeriod)
            End If
            tblSignallingSettings.Fields("ToneBlankingDeactivationTimer").ValueLong(alngNetworkSigSysID(Count)) = lngTimerValue
        Next Count
    End Sub

    Private Function CleanExtraCalls(ByRef objTier As Types.Itier, ByRef destProv As Types.Iprovider) As Boolean
        'Function clears invalid calls from the selcall list, DTMF list and DTMF numbers for channel
        '
        'Parameters:
        'objTier - used for sending messages
        'destProv - target database
        '
        'Return:
        'returns False if the user cancels clearing of invalid calls

        Dim destTorso As Types.IdbPartition
        Dim lngFoundPresets() As Integer
        Dim lngChanWithPresets() As Integer

        'Confirmed if user chooses to remove invalid calls, prevents duplicating the confirmation message
        Dim blnConfirmed As Boolean, blnRemoveChannelPresetsOnly As Boolean

        Dim strMessage As String

        'get torso
        destTorso = destProv.TorsoPartition

        strMessage = String.Empty

        'Find all channels with preset calls.  Selcall list, DTMF list and transmit status calls
        blnRemoveChannelPresetsOnly = False
        ' FindMatchesLong collects the channels whose preset call pointer is 0, that is, channels
        ' without a preset.
        With destTorso.Items(5)
            If .FindMatchesLong("DSDBM_CHANNEL_PRESET_CALL_POINTER", 0, lngFoundPresets) Then
                ' When some channels have presets, the loop walks channel positions against that
                ' list and keeps the positions not in it.
                If VB6ArrayMethods.UBound6(lngFoundPresets) <> .RecordCount - 1 Then
                    'One or more channels with preset calls is present, the prog selcall list will also need to be processed
                    blnRemoveChannelPresetsOnly = True
                    ReDim lngChanWithPresets(.RecordCount - (VB6ArrayMethods.UBound6(lngFoundPresets) + 1) - 1)
                    Dim lngCurrentChanWithPresetsIndex As Integer = 0
                    Dim lngCurrentFoundPresetsIndex As Integer = 0
                    For lngChanRecIndex As Integer = 1 To .RecordCount
                        Dim lngNextFound As Integer = If(lngCurrentFoundPresetsIndex <= VB6ArrayMethods.UBound6(lngFoundPresets), lngFoundPresets(lngCurrentFoundPresetsIndex), .RecordCount + 1)
                        Select Case lngChanRecIndex
                            Case Is < lngNextFound
                                lngChanWithPresets(lngCurrentChanWithPresetsIndex) = lngChanRecIndex
                                lngCurrentChanWithPresetsIndex = lngCurrentChanWithPresetsIndex + 1

                            Case lngNextFound
                                lngCurrentFoundPresetsIndex = lngCurrentFoundPresetsIndex + 1

                        End Select
                    Next lngChanRecIndex
                End If
            Else
                'All channels have preset calls at minimum
                ReDim lngChanWithPresets(.RecordCount - 1)
                For lngChanRecIndex As Integer = 0 To .RecordCount - 1
                    lngChanWithPresets(lngChanRecIndex) = lngChanRecIndex + 1
                Next lngChanRecIndex
                blnRemoveChannelPresetsOnly = True
            End If
        End With

        'There were no channel calls assigned or all channels had calls assigned
        If Not blnRemoveChannelPresetsOnly Then
            ' The list then holds only -1, which GetChannelOrAddressRecordForPreset treats as no
            ' channel with a preset.
            ReDim lngChanWithPresets(0)
            lngChanWithPresets(0) = -1
        End If

        blnConfirmed = False 'Confirmed if user chooses to remove invalid calls, prevents duplicating the confirmation message
        strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouAreAttemptingToProgramARadioWithOlderFirmwareIfYouContinueThereWillBeDataLossDueToGreaterRestrict

        ' Selcall cleanup runs first. If the user declines there, DTMF calls are left untouched.
        If Not CleanSelcallExtraCalls(objTier, destTorso, lngChanWithPresets, strMessage, blnConfirmed) Then Return False
        If Not CleanDtmfCalls(objTier, destTorso, lngChanWithPresets, strMessage, blnConfirmed) Then Return False

        Return True
    End Function

    Private Function CleanDtmfCalls(ByRef objTier As Types.Itier, ByRef partTorso As Types.IdbPartition, ByRef arrChanWithPresets() As Integer,
                                   ByVal strMessage As String, ByRef blnConfirmed As Boolean) As Boolean
        'Function removes DTMF preset calls from address book and channels that have reference to presets with invalid DTMF calls
        '
        'Parameters:
        'objTier - used for sending messages
        'partTorso - target torso partition
        'arrChanWithPresets - contains list of channels with preset calls
        'strMessage - contains the error message to display to the user
        'blnConfirmed - confirms if user has already confirmed the message, allows it to only be shown once per program read
        '
        'Return:
        'returns False if the user cancels clearing of invalid calls
        '
        Dim lngPresetCallIndex As Integer
        Dim DTMFChannelPresetCount As Integer
        Dim DTMFPresetRecIndex As Integer
        DTMFChannelPresetCount = partTorso.Items(64).RecordCount
        If DTMFChannelPresetCount = 0 Then Return True
        Dim channelPresetCallPtr As Types.IdbItem
        Dim channelPresetCallStringTable As Types.IdbItem
        Dim channelPresetCallStr As Types.IdbItem
        With partTorso.Items
            channelPresetCallPtr = .Item(5)
            channelPresetCallStringTable = .Item(73)
            channelPresetCallStr = .Item(80)
        End With
        Dim partSig As VLong
        Dim channelPresetCallPointers() As VLong
        Dim lngChannelPresetID As Integer
        Dim lngChannel As Integer
        Dim lngIndex As Integer

        Dim lngPresetAddress As Integer
        Dim strCallSigValNext As Integer
        Dim lngRefItemId As Integer
        Dim lngNextAlphaLabelItem As Integer
        Dim lngAlphaLabelPreviousItem As Integer

        ' Position k in partSig is DTMF preset system record k + 1, so a Find result is a
        ' zero-based index into channelPresetCallPointers.
        Dim DTMFPresetSigSystemId As Types.IdbField = partTorso.Items(64).Fields("DTMFNetworkSigSystemID")
        partSig = ConstructIDLookup(DTMFPresetSigSystemId)
        ReDim channelPresetCallPointers(DTMFChannelPresetCount - 1)
        For DTMFPresetRecIndex = 0 To DTMFChannelPresetCount - 1
            channelPresetCallPointers(DTMFPresetRecIndex) = New VLong
            With channelPresetCallPointers(DTMFPresetRecIndex)
                .Sorted = False : .Unique = False : .OptionBase = CVOptBase.optBaseZero : .Capacity = 200
            End With
        Next DTMFPresetRecIndex
        ' For each preset system, lists the zero-based positions of its sequence records in item
        ' 65, in table order. Record 1 is skipped.
        With partTorso.Items(65)
            For DTMFPresetRecIndex = 2 To .RecordCount
                lngChannelPresetID = partSig.Find(.Fields("DTMFChannelPresetSeqSigSysID").ValueLong(DTMFPresetRecIndex))
                If lngChannelPresetID <> -1 Then channelPresetCallPointers(lngChannelPresetID).Add(DTMFPresetRecIndex - 1)
            Next DTMFPresetRecIndex
        End With

        'Check if Channel has reference to invalid preset call, clear if found
        For lngChannel = 0 To VB6ArrayMethods.UBound6(arrChanWithPresets)
            If arrChanWithPresets(lngChannel) = -1 Then Continue For
            lngPresetAddress = channelPresetCallPtr.Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(arrChanWithPresets(lngChannel))
            ' Pointers into item 73 are zero-based, hence the + 1. Only lists whose first label is
            ' of type 5 are walked.
            If channelPresetCallStringTable.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngPresetAddress + 1) = 5 Then
                lngIndex = lngPresetAddress + 1
                strCallSigValNext = -1
                ' Walks the circular label list through DSDBM_ALPHA_LABEL_NEXT_ITEM until it is
                ' back at the head record.
                Do
                    If strCallSigValNext <> -1 Then
                        lngPresetAddress = strCallSigValNext
                        strCallSigValNext = -1
                    End If

                    lngRefItemId = channelPresetCallStringTable.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngIndex)
                    For lngChannelPresetID = 0 To partSig.Count - 1
                        lngPresetCallIndex = channelPresetCallPointers(lngChannelPresetID).Find(lngRefItemId)
                        If lngPresetCallIndex <> -1 Then Exit For
                    Next lngChannelPresetID

                    ' A call at position 10 or later in its system's list, the eleventh or later,
                    ' is removed. A call found in no list leaves -1 and is kept.
                    If lngPresetCallIndex >= 10 Then
                        If Not blnConfirmed Then
                            blnConfirmed = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes
                        End If
                        If Not blnConfirmed Then Return False
                        lngNextAlphaLabelItem = channelPresetCallStringTable.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngIndex)
                        ' A label whose next pointer names itself is the only one in the list. The
                        ' channel then loses its preset (pointer 0) instead of the label being
                        ' unlinked.
                        If lngNextAlphaLabelItem <> lngIndex - 1 Then
                            ' Removing the head label moves the channel pointer to the next label.
                            If lngIndex - 1 = lngPresetAddress Then channelPresetCallPtr.Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(arrChanWithPresets(lngChannel)) = lngNextAlphaLabelItem
                            lngAlphaLabelPreviousItem = channelPresetCallStringTable.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngIndex)
                            ' If the removed label was the head, the stop marker moves to the new
                            ' head at the top of the next pass. The walk then still ends after one
                            ' full circle.
                            If channelPresetCallStringTable.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngAlphaLabelPreviousItem + 1) = lngPresetAddress Then
                                strCallSigValNext = lngNextAlphaLabelItem
                            End If
                            channelPresetCallStringTable.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngAlphaLabelPreviousItem + 1) = lngNextAlphaLabelItem
                            channelPresetCallStringTable.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngNextAlphaLabelItem + 1) = lngAlphaLabelPreviousItem
                        Else
                            channelPresetCallPtr.Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(arrChanWithPresets(lngChannel)) = 0
                        End If
                    End If
                    ' The removed label keeps its own next pointer, so the walk continues from it.
                    lngIndex = channelPresetCallStringTable.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngIndex) + 1
                Loop Until lngIndex = lngPresetAddress + 1
            End If
        Next lngChannel

        'Check if address book has reference to invalid preset call, clear if found
        For lngIndex = channelPresetCallStr.RecordCount To 1 Step -1
            If channelPresetCallStr.Fields("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE").ValueLong(lngIndex) = 2 Then 'dsdbm_sat_signallingSystem_DTMF
                lngRefItemId = channelPresetCallStr.Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(lngIndex)
                For lngChannelPresetID = 0 To partSig.Count - 1
                    lngPresetCallIndex = channelPresetCallPointers(lngChannelPresetID).Find(lngRefItemId)
                    If lngPresetCallIndex <> -1 Then Exit For
                Next lngChannelPresetID
                If lngPresetCallIndex >= 10 Then
                    If Not blnConfirmed Then
                        blnConfirmed = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes
                    End If
                    If Not blnConfirmed Then Return False
                    ' The address book record is cleared in place, not deleted, so the backward
                    ' walk and other record numbers stay valid.
                    ClearSignallingForAddressBookEntry(channelPresetCallStr, lngIndex)
                End If
            End If
        Next lngIndex

        For DTMFPresetRecIndex = 0 To VB6ArrayMethods.UBound6(channelPresetCallPointers)
            channelPresetCallPointers(DTMFPresetRecIndex) = Nothing
        Next DTMFPresetRecIndex

        Return True
    End Function

    Private Function CleanSelcallExtraCalls(ByRef objTier As Types.Itier, ByRef partTorso As Types.IdbPartition, ByRef arrChanWithPresets() As Integer, ByVal strMessage As String, ByRef blnConfirmed As Boolean) As Boolean
        'Function removes selcall preset calls from address book and channels that have reference to presets with invalid selcalls
        '
        'Parameters:
        'objTier - used for sending messages
        'partTorso - target torso partition
        'arrChanWithPresets - contains list of channels with preset calls
        'strMessage - contains the error message to display to the user
        'blnConfirmed - confirms if user has already confirmed the message, allows it to only be shown once per program read
        '
        'Return:
        'returns False if the user cancels clearing of invalid calls
        '
        Dim lngSelcallRecordCount As Integer
        Dim lngBurstCountIndex As Integer

        Dim selcallSignallingSysID As Types.IdbField
        Dim fixedFormatSigSystemID As Types.IdbField
        Dim fixedFormatBurstType As Types.IdbField
        Dim selcLkp As VLong

        Dim selcSigRec As Integer
        Dim blnInvalidList As Boolean

        Dim BurstSequenceNumIndex As Integer
        Dim selcallSortSeq As VLong
        Dim lngStatusIndex As VLong
        Dim arrBurstInd(,) As VLong
        Dim burstType As Integer
        Dim preSetNum As Integer

        lngSelcallRecordCount = partTorso.Items(29).RecordCount
        If lngSelcallRecordCount = 0 Then Return True

        'Add all new selcalls to selcall lookup
        selcallSignallingSysID = partTorso.Items(29).Fields("SelcallID")

        selcLkp = ConstructIDLookup(selcallSignallingSysID)
        ' One list per selcall ID record and per burst type column, 0 to 5. Each holds zero-based
        ' positions of that selcall's bursts in item 30. The capacities only size the lists up
        ' front.
        ReDim arrBurstInd(lngSelcallRecordCount - 1, 5)

        For selcSigRec = 0 To lngSelcallRecordCount - 1
            For lngBurstCountIndex = 0 To 5
                arrBurstInd(selcSigRec, lngBurstCountIndex) = New VLong
                With arrBurstInd(selcSigRec, lngBurstCountIndex)
                    .Sorted = False : .Unique = False : .OptionBase = CVOptBase.optBaseZero
                    Select Case lngBurstCountIndex
                        Case 0 : .Capacity = 5
                        Case 1 : .Capacity = 2
                        Case 2 : .Capacity = 200
                        Case 3 : .Capacity = 200
                        Case 5 : .Capacity = 5
                        Case 4 : .Capacity = 5
                    End Select
                End With
            Next lngBurstCountIndex
        Next selcSigRec

        With partTorso.Items(30)
            fixedFormatSigSystemID = .Fields("FixedFormatSigSystemID")
            fixedFormatBurstType = .Fields("FixedFormatBurstType")

            For BurstSequenceNumIndex = 1 To .RecordCount
                ' Bursts whose system ID is not in item 29 are left out of every list.
                selcSigRec = selcLkp.Find(fixedFormatSigSystemID.ValueLong(BurstSequenceNumIndex))

                If selcSigRec <> -1 Then
                    burstType = fixedFormatBurstType.ValueLong(BurstSequenceNumIndex)
                    ' The stored burst type is used directly as the column, so it must be 0 to 5.
                    arrBurstInd(selcSigRec, burstType).Add(BurstSequenceNumIndex - 1)
                End If
            Next BurstSequenceNumIndex
        End With

        ' This must run before the relink and delete steps, which read the owning channel or
        ' address book record from it.
        selcallSortSeq = GetChannelOrAddressRecordForPreset(partTorso, arrChanWithPresets)
        lngStatusIndex = GetSelcallPresetsForDeletion(partTorso, arrBurstInd)

        blnInvalidList = True

        If lngStatusIndex.Count <> 0 Then
            'One or more selcall preset calls is invalid

            If Not blnConfirmed Then
                blnConfirmed = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes
            End If

            If blnConfirmed Then
                'Fix links in selcall calls so that the invalid preset is removed from the list
                Call RelinkSelcallListEntries(partTorso, lngStatusIndex, selcallSortSeq)
                Call DeleteSelecallEntries(partTorso, lngStatusIndex, selcallSortSeq)
            Else
                'If the user cancels cleaning up the invalid selcall calls, then cancel the db read process
                blnInvalidList = False
            End If
        End If

        'Clean up calls

        For preSetNum = 0 To VB6ArrayMethods.UBound6(arrBurstInd, 1)
            For lngBurstCountIndex = 0 To VB6ArrayMethods.UBound6(arrBurstInd, 2)
                arrBurstInd(preSetNum, lngBurstCountIndex) = Nothing
            Next lngBurstCountIndex
        Next preSetNum
        ' Also True when nothing was invalid. It is False only when the user declined.
        Return blnInvalidList

    End Function


    Private Function GetSelcallPresetsForDeletion(ByRef partTorso As Types.IdbPartition, ByRef arrBurstInd(,) As VLong) As VLong
        'Function finds all invalid selcall preset calls in the database and returns the indexes
        '
        'Parameters:
        'partTorso -  active torso partition
        'arrBurstInd() - Burst sequence offset associated with the selcall index
        '
        'Return:
        'returns A VLong list of all invalid selcall calls
        '

        Dim lngFinalStatusBurstPtr As Integer
        Dim lngfinalCallBurstPtr As Integer
        Dim blnBadStatusCall As Boolean
        Dim lngSeqIndex As Integer

        GetSelcallPresetsForDeletion = New VLong
        With GetSelcallPresetsForDeletion
            .Capacity = 100 : .Sorted = False : .Unique = False : .OptionBase = CVOptBase.optBaseZero
        End With

        'Test for TX and Status calls in selcall and set flag if found
        With partTorso.Items(76)
            For lngSeqIndex = 1 To .RecordCount
                'Only check if address/channel call
                If .Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(lngSeqIndex) <> 221 Then

                    'Get burst sequence index for status and call
                    lngfinalCallBurstPtr = .Fields("DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER").ValueLong(lngSeqIndex)
                    lngFinalStatusBurstPtr = .Fields("DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER").ValueLong(lngSeqIndex)

                    blnBadStatusCall = False

                    ' A call is invalid when its Tx burst is past zero-based position 10 in its
                    ' selcall's Tx list, or its status burst is past position 24 in the status
                    ' list. Pointers of 0 are not checked, and the status test is skipped once the
                    ' Tx test fails.
                    If lngfinalCallBurstPtr <> 0 Then
                        If FindIndex(arrBurstInd, lngfinalCallBurstPtr, eFixedFormatBurstType.effbtTxCall) > 10 Then blnBadStatusCall = True
                    End If

                    If Not blnBadStatusCall Then
                        If lngFinalStatusBurstPtr <> 0 Then
                            If FindIndex(arrBurstInd, lngFinalStatusBurstPtr, eFixedFormatBurstType.effbtStatus) > 24 Then blnBadStatusCall = True
                        End If
                    End If

                    If blnBadStatusCall Then
                        ' Stored as zero-based positions in item 76.
                        GetSelcallPresetsForDeletion.Add(lngSeqIndex - 1)
                    End If
                End If
            Next lngSeqIndex
        End With
    End Function

    ''' <summary>
    ''' Returns the position of lngVal in the burst type column of the first selcall row that holds
    ''' it, or -1. Which row matched is not returned.
    ''' </summary>
    Private Function FindIndex(ByRef arrBurst(,) As VLong, ByVal lngVal As Integer, ByVal burstType As eFixedFormatBurstType) As Integer
        Dim rowIndex As Integer
        Dim index As Integer

        FindIndex = -1
        For rowIndex = 0 To VB6ArrayMethods.UBound6(arrBurst, 1)
            index = arrBurst(rowIndex, burstType).Find(lngVal)
            If index <> -1 Then
                FindIndex = index
                Exit For
            End If
        Next rowIndex
    End Function

    Private Function GetChannelOrAddressRecordForPreset(ByRef partTorso As Types.IdbPartition, ByRef arrChanWithPresets() As Integer) As VLong
        'Function finds all objects that use preset selcall calls in the database and returns the index
        '
        'Parameters:
        '- partTorso - active torso partition
        '- arrChanWithPresets - list of all channels with selcall preset calls
        '
        'Return:
        '- returns A VLong list of indexes which preset calls to used existing in the channel or address book list
        '

        Dim lngIndex As Integer
        Dim lngAlphaLabelType As Integer           'Temp variable to hold the alphalabel type
        Dim alphaListItem As Integer                    'Temp index
        Dim chanIndex As Integer               'Temp variable to hold a loop var in calling function
        Dim alphaStr As Types.IdbItem
        Dim chanStr As Types.IdbItem
        Dim vlRecordForPreset As VLong

        'Building presetChanToAddrbook fast look-up table and initialize values to 0 for entry
        vlRecordForPreset = New VLong
        With vlRecordForPreset
            .Capacity = 100 : .Sorted = False : .Unique = False : .OptionBase = CVOptBase.optBaseZero
        End With

        ' One entry per item 76 record, indexed by zero-based position. 0 means no owner was
        ' found.
        For lngIndex = 0 To partTorso.Items(76).RecordCount - 1
            vlRecordForPreset.Add(0)
        Next
        alphaStr = partTorso.Items(73)
        chanStr = partTorso.Items(5)

        If (arrChanWithPresets(0)) <> -1 Then
            ' All channel preset call string pointers will be visited and for each string that is of selcall preset type,
            ' a fast look-up table will be updated to link the selcall preset to the channel index.
            For chanIndex = 0 To VB6ArrayMethods.UBound6(arrChanWithPresets)

                lngIndex = chanStr.Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(arrChanWithPresets(chanIndex))

                alphaListItem = lngIndex
                Do
                    lngAlphaLabelType = alphaStr.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngIndex + 1)

                    ' Labels of type 3 refer to selcall presets, and their ref item ID is the item
                    ' 76 position.
                    If lngAlphaLabelType = 3 Then

                        vlRecordForPreset(alphaStr.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngIndex + 1)) = arrChanWithPresets(chanIndex)
                    End If

                    lngIndex = alphaStr.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngIndex + 1)
                Loop Until alphaListItem = lngIndex
            Next chanIndex
        End If

        chanStr = partTorso.Items(80)
        ' Address book records are written after channels, so a preset used by both ends up
        ' pointing at the address book record. Values here are one-based record numbers of item
        ' 80.
        For lngIndex = 1 To chanStr.RecordCount
            ' Only signalling type 1 entries are taken here. CleanDtmfCalls handles type 2.
            If chanStr.Fields("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE").ValueLong(lngIndex) = 1 Then
                If chanStr.Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(lngIndex) <> 0 Then
                    vlRecordForPreset(chanStr.Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(lngIndex)) = lngIndex
                End If
            End If
        Next
        chanStr = Nothing

        Return vlRecordForPreset
    End Function

    Private Sub RelinkSelcallListEntries(ByRef partTorso As Types.IdbPartition, ByRef vlPresetCallsForDelete As VLong, ByRef vlChanOrAddrForCall As VLong)
        'This subroutine updates the links for selcall presets in the torso so that the invalid selcall is removed from the list
        '
        'Parameters:
        '- partTorso - active torso partition
        '- vlPresetCallsForDelete - List of invalid selcall preset calls
        '- vlChanOrAddrForCall - Index of assigned channel or address book entry for selcall preset
        '
        Dim AddressEntry As Integer
        Dim NewAddressEntry As Integer
        Dim ListEntry As Integer
        Dim lngIncr As Integer
        Dim varChanStr As Types.IdbItem
        Dim varAddressEntry As Types.IdbItem
        Dim varSelcall As Types.IdbItem

        With partTorso.Items
            varChanStr = .Item(5)
            varAddressEntry = .Item(73)
            varSelcall = .Item(76)
        End With

        For lngIncr = 0 To vlPresetCallsForDelete.Count - 1
            ListEntry = vlPresetCallsForDelete(lngIncr)
            AddressEntry = varSelcall.Fields("DSDBM_PRESET_CALL_LABEL_REF").ValueLong(ListEntry + 1)
            Dim chanRec As Integer = vlChanOrAddrForCall(ListEntry)

            Select Case varSelcall.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(ListEntry + 1)

                ' Sequence types below 121 belong to channel lists. The entry's label is unlinked
                ' from the item 73 list. A channel pointing at it moves to the next label, or to 0
                ' if it was the only one.
                Case Is < 121

                    ' The label reference is zero-based, hence the + 1.
                    NewAddressEntry = AdjustListEntry(varAddressEntry, AddressEntry + 1)
                    If varChanStr.Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(chanRec) = AddressEntry Then
                        varChanStr.Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(chanRec) = NewAddressEntry
                    End If
            End Select
        Next lngIncr
    End Sub

    Private Sub DeleteSelecallEntries(ByRef partTorso As Types.IdbPartition, ByRef vlPresetCallsForDelete As VLong, ByRef vlChanOrAddrForCall As VLong)
        'This subroutine deletes all invalid selcall preset calls from the database
        '
        'Parameters:
        '- partTorso - active torso partition
        '- vlPresetCallsForDelete - List of invalid selcall preset calls
        '- vlChanOrAddrForCall - Index of assigned channel or address book entry for selcall preset
        '
        Dim lngIncr As Integer
        Dim selcallAddressList As VLong

        selcallAddressList = New VLong
        With selcallAddressList
            .Capacity = 100 : .Sorted = True : .Unique = False : .OptionBase = CVOptBase.optBaseZero
        End With

        Dim varAddressEntry As Types.IdbItem
        Dim varSelcall As Types.IdbItem
        Dim ListEntry As Integer
        Dim selcallType As Types.IdbField

        With partTorso.Items
            varAddressEntry = .Item(80)
            varSelcall = .Item(76)
        End With

        selcallType = varSelcall.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE")
        For lngIncr = vlPresetCallsForDelete.Count - 1 To 0 Step -1
            ListEntry = vlPresetCallsForDelete(lngIncr)
            ' Types 121 and above belong to the address book. Their owning records are collected
            ' in a sorted list and then have their signalling cleared.
            If selcallType.ValueLong(ListEntry + 1) >= 121 Then
                'Add address book entry only for selcalls (not for messages, TX or status calls)
                selcallAddressList.Add(vlChanOrAddrForCall(ListEntry))
            End If
        Next lngIncr

        'Process all selcalls that needs to be removed
        For lngIncr = selcallAddressList.Count - 1 To 0 Step -1
            Call ClearSignallingForAddressBookEntry(varAddressEntry, selcallAddressList(lngIncr))
        Next lngIncr
    End Sub

    ''' <summary>
    ''' Copies the field values into a list where position k holds record k + 1. The callers treat a
    ''' Find result of -1 as not found and any other value as a zero-based position.
    ''' </summary>
    Private Function ConstructIDLookup(ByRef dbField As Types.IdbField) As VLong
        'This routine initializes lookup list for database
        '
        Dim rowIndex As Integer
        Dim lookupSelcallId As VLong

        lookupSelcallId = New VLong
        With lookupSelcallId
            .Sorted = False : .Unique = False : .Capacity = 26 : .OptionBase = CVOptBase.optBaseZero
        End With
        With dbField
            For rowIndex = 1 To .RecordCount
                lookupSelcallId.Add(.ValueLong(rowIndex))
            Next rowIndex
        End With
        Return lookupSelcallId
    End Function

    Private Function AdjustListEntry(ByRef table As Types.IdbItem, ByVal lngRow As Integer) As Integer
        'Function links next and previous pointers when a string item is removed from the text string lookup table.
        '
        'Parameters:
        '- table -  table containing all text strings
        '- lngRow - row to remove
        '
        'Return:
        '- the next item of the removed row, or 0 if it was the only item in the list
        '

        Dim lngPrev As Integer
        Dim lngNext As Integer

        'Find next item and previous item of row to be deleted
        lngNext = table.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngRow)

        'If only item in list then just exit
        If lngNext <> lngRow - 1 Then
            ' Pointers are zero-based, so row n is pointer n - 1, and a next pointer of lngRow - 1
            ' means the row links to itself. The removed row's own pointers are left unchanged.
            AdjustListEntry = lngNext
            lngPrev = table.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngRow)

            'Point prev to next
            table.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngPrev + 1) = lngNext
            'point next to prev
            table.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngNext + 1) = lngPrev
        Else
            AdjustListEntry = 0
        End If

    End Function

    ''' <summary>
    ''' Clears the signalling of one address book record without deleting it, so other record
    ''' numbers stay valid.
    ''' </summary>
    Private Sub ClearSignallingForAddressBookEntry(ByRef tblAddrBook As Types.IdbItem, ByVal lngRec As Integer)
        Const SIGTYPE_NONE As Integer = 0
        Dim colFields As Types.IcolDbFields = tblAddrBook.Fields

        colFields.Item("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE").ValueLong(lngRec) = SIGTYPE_NONE
        colFields.Item("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").ValueLong(lngRec) = 0
        colFields.Item("DSDBM_GLOBAL_PRESET_STATUS_VALUE").ValueLong(lngRec) = 100
        colFields = Nothing
    End Sub

    ''' <summary>
    ''' Removes the radio name prefix "name:" from labels of types 2 and 9 in item 73. For example,
    ''' with torso name "Unit", "Unit:Ch 1" becomes "Ch 1". StrComp compares case-sensitively here,
    ''' so "unit:Ch 1" is kept. Nothing changes when the field is missing or empty.
    ''' </summary>
    Private Sub TrimRadioName(ByRef objDestProv As Types.Iprovider, ByRef objSrcProv As Types.Iprovider)
        Dim lngRadioNamePartLen As Integer
        Dim lngIndex As Integer
        Dim lType As dsdbm_alphaLabelType_t
        Dim RadioNamePartStr As String
        Dim DestProvStrStr As String
        RadioNamePartStr = String.Empty : DestProvStrStr = String.Empty
        With objSrcProv.Items(34)
            If .Fields.Exists("DSDBM_SPECS_TORSO_NAME") Then
                RadioNamePartStr = .Fields("DSDBM_SPECS_TORSO_NAME").ValueString(1)

                If Not (RadioNamePartStr = vbNullString) Then
                    RadioNamePartStr = RadioNamePartStr & ":"
                End If

                lngRadioNamePartLen = VB6Methods.Len6(RadioNamePartStr)
            End If
        End With

        If Not (lngRadioNamePartLen = 0) Then
            With objDestProv.Items(73)
                For lngIndex = 1 To .RecordCount
                    lType = .Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngIndex)

                    If (lType = 2) Or (lType = 9) Then
                        DestProvStrStr = .Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngIndex)

                        If (StrComp(Left(DestProvStrStr, lngRadioNamePartLen), RadioNamePartStr) = 0) Then
                            .Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngIndex) = Mid(DestProvStrStr, lngRadioNamePartLen + 1)
                        End If
                    End If
                Next lngIndex

            End With
        End If
    End Sub

    ''' <summary>
    ''' Resets items 3, 4, 10 and 60 of the destination to their minimum default records. It then
    ''' carries over only the enabled flags of the source audible indicators.
    ''' </summary>
    Private Sub RebuildIndicatorsDb26ToDb30(ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider, ByVal toneset As pcapps_mptToneSet_t)
        Dim partInd As Integer
        Dim destItem As Types.IdbItem
        Dim cntRecLoop As Integer
        Dim destField As Types.IdbField
        Dim fieldDivisor As Integer
        Dim enabIndSource As Types.IdbField
        Dim enabledInd As VLong = Nothing
        Dim indSignallingItem As Types.IdbItem
        Dim initRecLoop As Integer
        Dim enabSourceRecords() As Integer
        Dim colParts() As Integer = New Integer() {3, 4, 10, 60}
        Dim recCountLoop As Integer

        With dest
            For partInd = VB6ArrayMethods.LBound6(colParts) To VB6ArrayMethods.UBound6(colParts)
                destItem = .Items(colParts(partInd))
                destItem.EmptyItem(True)
                For cntRecLoop = 1 To destItem.MinRecords
                    destItem.AddRecord()
                Next cntRecLoop

                For Each destField In destItem.Fields
                    fieldDivisor = destField.Step
                    ' Field values are divided by the field's Step when it is neither 0 nor 1,
                    ' dropping the remainder. For example, 250 with Step 10 becomes 25.
                    If (fieldDivisor <> 1) And (fieldDivisor <> 0) Then
                        For recCountLoop = 1 To destField.RecordCount
                            destField.ValueLong(recCountLoop) = destField.ValueLong(recCountLoop) \ fieldDivisor
                        Next recCountLoop
                    End If
                Next
                destItem = Nothing
            Next partInd
        End With

        ' Store Enabled Indicators, to write later
        enabledInd = New VLong
        With enabledInd
            .Capacity = 100 : .Sorted = False : .OptionBase = CVOptBase.optBaseZero
        End With
        enabIndSource = src.Items(4).Fields("EnabledFlag")
        For initRecLoop = 1 To enabIndSource.RecordCount
            enabledInd.Add(enabIndSource.ValueLong(initRecLoop))
        Next initRecLoop
        enabIndSource = Nothing

        indSignallingItem = dest.Items(4)
        ' Position k is source record k + 1. Its flag is written to every destination record with
        ' indicator ID k, whatever the toneset.
        For recCountLoop = 0 To enabledInd.Count - 1
            If indSignallingItem.FindMatchesLong("DSDBM_AUDIBLE_INDICATORS_ID", recCountLoop, enabSourceRecords) Then
                For initRecLoop = VB6ArrayMethods.LBound6(enabSourceRecords) To VB6ArrayMethods.UBound6(enabSourceRecords)
                    indSignallingItem.Fields("EnabledFlag").ValueLong(enabSourceRecords(initRecLoop)) = enabledInd(recCountLoop)
                Next initRecLoop
            End If
        Next recCountLoop
        indSignallingItem = Nothing

    End Sub

    Private Sub RebuildIndicatorsDb30ToDb26(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider)
        'Scan each audible indicator element in destination provider
        'and if its value is set in the source provider, then copy that information across.
        Dim vlngBaseIndex As Integer
        Dim vlngSearchIndex As Integer
        Dim vlngRecIndex As Integer

        Dim srcAudibleIndicatorTable As Types.IdbItem
        Dim destAudibleIndicatorTable As Types.IdbItem
        Dim srcToneSet As pcapps_mptToneSet_t

        srcAudibleIndicatorTable = src.Items(4)
        destAudibleIndicatorTable = dest.Items(4)

        srcToneSet = src.Items(113).Fields("DSDBM_AUDIBLE_INDICATOR_TONESET").ValueLong(1)

        destAudibleIndicatorTable.EmptyItem(True)
        ' The table is filled to MaxRecords, with one record for each indicator ID from 0 to
        ' MaxRecords - 1.
        For vlngSearchIndex = 0 To destAudibleIndicatorTable.MaxRecords - 1

            vlngRecIndex = destAudibleIndicatorTable.AddRecord()


            vlngBaseIndex = srcAudibleIndicatorTable.FindMatchBinary(
                            New String() {"DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID"},
                            New Object() {srcToneSet, vlngSearchIndex})

            ' With no match for the source toneset, toneset 0 is tried. With neither, the new
            ' record keeps its defaults.
            If vlngBaseIndex = 0 Then
                vlngBaseIndex = srcAudibleIndicatorTable.FindMatchBinary(
                    New String() {"DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID"},
                    New Object() {CType(0, pcapps_mptToneSet_t), vlngSearchIndex})
            End If

            If vlngBaseIndex <> 0 Then srcAudibleIndicatorTable.CopyRecordToItem(vlngBaseIndex, destAudibleIndicatorTable, vlngRecIndex)
        Next vlngSearchIndex

        'For 30 and later version, the backlight type masks are stored as an array in the misc settings table
        'For version 20 to 29 these were stored as discrete data items.
        'We need to copy this array across to the 20 to 29 provider.
        Dim srcDBLBacklight As Types.IdbItem
        Dim destDBLBacklight As Types.IdbItem
        destDBLBacklight = dest.Items(60)
        srcDBLBacklight = src.Items(60)
        destDBLBacklight.EmptyItem(True)
        ' MaxRecords is matched to the source before the copy.
        destDBLBacklight.MaxRecords = srcDBLBacklight.MaxRecords
        srcDBLBacklight.CopyToItem(destDBLBacklight)
    End Sub

    Public Function ConvertDb32ToDb30(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider) As Boolean
        'The conversion is refused when version 32 settings are used that version 30 does not have:
        '- The K5 band
        '- Cancel and shift security pins
        '- MDC1200 signalling systems

        Dim disAllowCancel As Boolean
        Dim Index As Integer
        Dim Message As String = String.Empty

        ' Each check shows a warning and returns False at once. The messages name DSDBM_BAND_T_9K
        ' value 8 as the K5 band and security PIN values 20 and 21 as the cancel and shift keys.
        ' Any record in item 146 counts as an MDC1200 system.
        ConvertDb32ToDb30 = True

        'Check for K5 band
        If src.Field("34.DSDBM_BAND_T_9K").ValueLong(1) = 8 Then
            Message = TerminalSupportSoftwareResources.Properties.Resources.ThisRadioDatabaseVersionDoesNotSupportTheK5Band
            objTier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation)
            Return False
        End If

        'Check for cancel and shift security pins
        With src
            disAllowCancel = False
            For Index = 1 To 4
                If ((.Field("DSDBM_SECURITY_PIN" & Index).ValueLong(1) = 20) Or (.Field("DSDBM_SECURITY_PIN" & Index).ValueLong(1) = 21)) Then
                    disAllowCancel = True
                End If
            Next Index

            If disAllowCancel Then
                Message = TerminalSupportSoftwareResources.Properties.Resources.ThisRadioDatabaseVersionDoesNotSupportTheUseOfTheCancelAndShiftKeysForTheSecurityPinCodePleaseChange
                objTier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation)
                Return False
            End If
        End With

        'Check for MDC1200
        If src.Items(146).RecordCount > 0 Then
            Message = TerminalSupportSoftwareResources.Properties.Resources.ThereIsOneOrMoreMdc1200SignallingSystemsDefinedThisDatabaseVersionDoesNotSupportMdc1200PleaseRemoveT
            objTier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Sets AnnunciatorMode of record 18 in item 3 to 0 and converts GPS settings. It then rebuilds
    ''' item 4 with defaults, keeping the source EnabledFlag for each matching toneset and indicator
    ''' ID.
    ''' </summary>
    Private Function ConvertDb32To33(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider) As Boolean
        Dim srcIndicatorTable As Types.IdbItem
        Dim destIndicatorTable As Types.IdbItem
        Dim baseRec As Integer
        Dim recStep As Integer
        Dim enabledField As Integer
        Dim toneSet As Integer

        dest.Items(3).Fields("AnnunciatorMode").ValueLong(18) = 0

        Call gobjLocalTier.GPS.Db32ToDb33(objTier, dest)

        srcIndicatorTable = src.Items(4)
        destIndicatorTable = dest.Items(4)
        destIndicatorTable.EmptyItem(True)
        While destIndicatorTable.RecordCount < destIndicatorTable.MinRecords
            recStep = destIndicatorTable.AddRecord
            toneSet = destIndicatorTable.Fields("DSDBM_AUDIBLE_INDICATORS_TONESET").ValueLong(recStep)
            enabledField = destIndicatorTable.Fields("DSDBM_AUDIBLE_INDICATORS_ID").ValueLong(recStep)
            baseRec = srcIndicatorTable.FindMatchBinary(New String() {"DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID"}, New Object() {toneSet, enabledField})
            ' FindMatchBinary returns 0 when nothing matches, and the new record then keeps its
            ' default flag.
            If baseRec > 0 Then
                destIndicatorTable.Fields("EnabledFlag").ValueLong(recStep) = srcIndicatorTable.Fields("EnabledFlag").ValueLong(baseRec)
            End If
        End While
        destIndicatorTable = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Stops with False if the speaker unmute tap out cannot be removed. Otherwise it deletes the
    ''' first item 4 record with indicator ID 76.
    ''' </summary>
    Private Function ConvertDb33To32(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider) As Boolean
        Dim destIndicatorTable As Types.IdbItem
        Dim recRemove As Integer

        If Not gobjLocalTier.ProgIO.RemoveSpeakerUnmuteTapOut(objTier, dest) Then
            Return False
        End If

        destIndicatorTable = dest.Items(4)
        recRemove = destIndicatorTable.Fields("DSDBM_AUDIBLE_INDICATORS_ID").FindLong(76)
        If recRemove > 0 Then
            destIndicatorTable.DeleteRecord(recRemove)
        End If
        Return True
    End Function


    Private Function ConvertDb35To36(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider) As Boolean
        Dim ErrorMessage As String = String.Empty

        ' Band code 9 in version 35 becomes 8 in version 36. A version 35 band code 8, which the
        ' message names as the J4 band, stops the conversion. ConvertDb36To35 maps 8 back to 9.
        Select Case src.Field("34.Band").ValueLong(1)
            Case 9
                'Band 4 has been renamed band j, the bandcode has changed
                dest.Field("34.Band").ValueLong(1) = 8

            Case 8

                ErrorMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisRadioDatabaseVersionDoesNotSupportTheJ4Band
                objTier.Messenger.MsgBox(ErrorMessage, MsgBoxStyle.Exclamation)
                Return False
        End Select

        Return True
    End Function

    Private Function ConvertDb36To35(ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider) As Boolean
        'Band J has been renamed Band 4 the bandcode has changed
        If (src.Field("34.Band").ValueLong(1) = 8) Then
            dest.Field("34.Band").ValueLong(1) = 9
        End If

        Return True
    End Function

    ''' <summary>
    ''' Fixes menu names, parents and window IDs through db38MenuCorrection. Each record then gets
    ''' the label ID found for its path and window ID, and records left with label ID 0 are removed.
    ''' </summary>
    Private Function ConvertDb37To38(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider) As Boolean
        Dim menuCode As String
        Dim strTranslationKey As String
        Dim translationTableNodeIndex As Types.clsCol
        Dim destTorso, srcTorso As Types.IdbPartition
        Dim destMenuParent, destMenuString, destMenuWindowId, destMenuLabelId, destMenuChild As Types.IdbField
        Dim lngIndex As Integer
        Dim lngNewParent As Integer
        Dim lngNewWindowId As Integer

        strTranslationKey = String.Empty
        menuCode = String.Empty

        destTorso = dest.HeadPartition
        srcTorso = src.HeadPartition

        With destTorso.Items(5).Fields
            destMenuParent = .Item("DSDBM_MENU_PARENT")
            destMenuString = .Item("DSDBM_MENU_STRING")
            destMenuWindowId = .Item("DSDBM_MENU_WINDOW_ID")
            destMenuLabelId = .Item("DSDBM_MENU_LABEL_ID")
            destMenuChild = .Item("DSDBM_MENU_CHILD")
        End With

        translationTableNodeIndex = New Types.clsCol
        Call PopulateTranslationCollectionNodeIdx(translationTableNodeIndex)

        For lngIndex = 1 To destMenuChild.RecordCount
            'Get new menu string for label id
            menuCode = db38MenuCorrection(srcTorso, lngIndex, destMenuString.ValueString(lngIndex), destMenuWindowId.ValueLong(lngIndex), lngNewParent, lngNewWindowId)

            If Not (menuCode = vbNullString) Then
                destMenuString.ValueString(lngIndex) = menuCode
            End If
            If Not (lngNewParent = -1) Then
                destMenuParent.ValueLong(lngIndex) = lngNewParent
            End If
            If Not (lngNewWindowId = -1) Then
                destMenuWindowId.ValueLong(lngIndex) = lngNewWindowId
            End If

            ' Search complete translation string to find lookup id for current menu item (lngIndex)
            strTranslationKey = gobjLocalTier.MenuEdit.BacktrackPath(destTorso, lngIndex, 1) & "_" & destMenuWindowId.ValueLong(lngIndex)
            ' Label ID 0 results both when the key is missing and when the key maps to "0", and
            ' either way the record is removed below.
            destMenuLabelId.ValueLong(lngIndex) = 0
            If translationTableNodeIndex.Exists(strTranslationKey) Then
                destMenuLabelId.ValueLong(lngIndex) = CInt(translationTableNodeIndex.Item(strTranslationKey))
            End If
            If destMenuLabelId.ValueLong(lngIndex) = 0 Then
                gobjLocalTier.MenuEdit.RemoveMenuItem(destTorso.Items(5), lngIndex)
            End If
        Next
        ConvertDb37To38 = True
    End Function

    ''' <summary>
    ''' Rewrites each menu string from the label ID of the same record number in the source. Unknown
    ''' label IDs keep the current string.
    ''' </summary>
    Private Function ConvertDb38To37(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider) As Boolean
        Dim translationTableIDIndex As New Microsoft.VisualBasic.Collection
        Dim searchRecord As Integer
        Dim newString As String
        Dim destTorso, srcTorso As Types.IdbPartition
        Dim lngIndex As Integer

        newString = String.Empty

        destTorso = dest.HeadPartition
        srcTorso = src.HeadPartition


        ' Get list of tables for translating MenuLabelId to Menu String
        ' Key of this collection is the menu label id (ie "0"),
        ' item is the menu string of the item
        Call PopulateTranslationCollectionIDIdx(translationTableIDIndex)

        With destTorso.Items(5)
            ' Get label id (into old table) then find corresponding string in
            ' new table and replace
            For lngIndex = 1 To .RecordCount
                searchRecord = srcTorso.Items(5).Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngIndex)

                'using lookup id for cross reference, get corresponding string, insert into new items
                On Error Resume Next
                Err.Clear()
                ' A missing key makes Collection.Item raise error 5, which is handled as not
                ' found. Any other error is thrown as an Exception with its description.
                newString = CStr(translationTableIDIndex.Item(CStr(searchRecord)))
                If Err.Number = 0 Then
                    On Error GoTo L1
                    ' Label id found, replace menu string in dest table
                    .Fields("DSDBM_MENU_STRING").ValueString(lngIndex) = newString
                ElseIf Err.Number = 5 Then
                    On Error GoTo L1
                    ' Label id could not be found, ignore it
                Else
                    ' Unknown error in translation, throw error
                    GoTo L1
                End If
            Next
        End With
        ConvertDb38To37 = True
        Exit Function
L1:
        Throw New Exception(Err.Description)
    End Function

    Private Sub ConvertDb38To40(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider)
        gobjLocalTier.DataParams.ConvertDb38To40(dest)
    End Sub

    ''' <summary>
    ''' This routine initializes the translation table for converting menu items from version 37 to version 38
    ''' </summary>
    Private Sub PopulateTranslationCollectionNodeIdx(ByRef col As Types.clsCol)
        ' Each key is the menu path joined by "_", plus "_" and the window ID, as built in
        ' ConvertDb37To38. The item is the version 38 label ID as text. For example,
        ' "Conventional_Radio settings_1" gives 12.
        col.Add("0", "_0")
        col.Add("1", "Conventional_14")
        col.Add("2", "Group select_33")
        col.Add("3", "Trunked_46")
        col.Add("131", "Send to_74")
        col.Add("4", "Conventional_Channels_12")
        col.Add("5", "Conventional_Zones_73")
        col.Add("6", "Conventional_Address book_22")
        col.Add("7", "Conventional_Local calls_30")
        col.Add("8", "Conventional_Set status_10")
        col.Add("9", "Conventional_Selcall network call_56")
        col.Add("10", "Conventional_DTMF network call_55")
        col.Add("11", "Conventional_DTMF patch call_58")
        col.Add("12", "Conventional_Radio settings_1")
        col.Add("13", "Conventional_Radio settings_Function settings_1")
        col.Add("14", "Conventional_Radio settings_Function settings_Encryption_16")
        col.Add("15", "Conventional_Radio settings_Function settings_Lock radio_31")
        col.Add("16", "Conventional_Radio settings_Function settings_Low power transmit_32")
        col.Add("17", "Conventional_Radio settings_Function settings_Monitor_34")
        col.Add("18", "Conventional_Radio settings_Function settings_Public address_60")
        col.Add("19", "Conventional_Radio settings_Function settings_Squelch override_66")
        col.Add("20", "Conventional_Radio settings_Function settings_VOX_72")
        col.Add("21", "Conventional_Radio settings_Function settings_VOX sensitivity_71")
        col.Add("135", "Conventional_Radio settings_Function settings_Crossband Repeater_75")
        col.Add("137", "Conventional_Radio settings_Function settings_Repeater talkaround_77")
        col.Add("22", "Conventional_Radio settings_Call settings_1")
        col.Add("23", "Conventional_Radio settings_Call settings_Ignore two-tone_28")
        col.Add("24", "Conventional_Radio settings_Call settings_Override NW dial_54")
        col.Add("25", "Conventional_Radio settings_Call settings_Override patch dial_57")
        col.Add("26", "Conventional_Radio settings_Alert settings_1")
        col.Add("27", "Conventional_Radio settings_Alert settings_Indicator volume_3")
        col.Add("28", "Conventional_Radio settings_Alert settings_External alert_17")
        col.Add("29", "Conventional_Radio settings_Alert settings_Keypress tones_29")
        col.Add("30", "Conventional_Radio settings_Alert settings_Quiet operation_61")
        col.Add("31", "Conventional_Radio settings_Alert settings_Silent operation_65")
        col.Add("32", "Conventional_Radio settings_Display settings_1")
        col.Add("33", "Conventional_Radio settings_Display settings_Backlighting level_4")
        col.Add("34", "Conventional_Radio settings_Display settings_Backlighting_5")
        col.Add("35", "Conventional_Radio settings_Display settings_Contrast adjust_13")
        col.Add("36", "Conventional_Radio settings_Radio information_1")
        col.Add("37", "Conventional_Radio settings_Radio information_Key settings_1")
        col.Add("38", "Conventional_Radio settings_Radio information_Key settings_Function key 1_18")
        col.Add("39", "Conventional_Radio settings_Radio information_Key settings_Function key 2_19")
        col.Add("40", "Conventional_Radio settings_Radio information_Key settings_Function key 3_20")
        col.Add("41", "Conventional_Radio settings_Radio information_Key settings_Function key 4_21")
        col.Add("42", "Conventional_Radio settings_Radio information_Version information_1")
        col.Add("43", "Conventional_Radio settings_Radio information_Version information_Radio FW_69")
        col.Add("44", "Conventional_Radio settings_Radio information_Version information_Radio HW_70")
        col.Add("45", "Conventional_Radio settings_Radio information_Version information_Radio bootldr_67")
        col.Add("46", "Conventional_Radio settings_Radio information_Version information_Radio FPGA_68")
        col.Add("47", "Conventional_Radio settings_Radio information_Version information_Head FW_26")
        col.Add("48", "Conventional_Radio settings_Radio information_Version information_Head HW_27")
        col.Add("49", "Conventional_Radio settings_Radio information_Version information_Head bootldr_24")
        col.Add("50", "Conventional_Radio settings_Radio information_Version information_Head FPGA_25")
        col.Add("51", "Conventional_Advanced settings_1")
        col.Add("52", "Conventional_Advanced settings_Program groups_59")
        col.Add("53", "Conventional_Advanced settings_Scan key scans_62")
        col.Add("57", "Conventional_GPS info_23")
        col.Add("54", "Conventional_Change mode_1")
        col.Add("55", "Conventional_Change mode_Conventional_6")
        col.Add("56", "Conventional_Change mode_MPT_7")
        col.Add("125", "Group select_Group membership_63")
        col.Add("126", "Group select_Add channel_2")
        col.Add("127", "Group select_Delete channel_15")
        col.Add("128", "Group select_Change transmit chan_11")
        col.Add("129", "Group select_Change priority 1_8")
        col.Add("130", "Group select_Change priority 2_9")
        col.Add("58", "Trunked_Preset calls_49")
        col.Add("59", "Trunked_Send_1")
        col.Add("60", "Trunked_Send_Status_51")
        col.Add("61", "Trunked_Send_Text message_1")
        col.Add("62", "Trunked_Send_Text message_Preset message_48")
        col.Add("63", "Trunked_Send_Text message_New message_47")
        col.Add("64", "Trunked_Send_Dispatcher call_40")
        col.Add("65", "Trunked_Send_Broadcast call_35")
        col.Add("66", "Trunked_Send_Broadcast call_Send to group_43")
        col.Add("67", "Trunked_Send_Broadcast call_Send to preset_49")
        col.Add("68", "Trunked_Send_Broadcast call_Send to dialled_39")
        col.Add("69", "Trunked_Send_Conference call_38")
        col.Add("70", "Trunked_Send_Conference call_Send to group_43")
        col.Add("71", "Trunked_Send_Conference call_Send to preset_49")
        col.Add("72", "Trunked_Send_Conference call_Send to dialled_39")
        col.Add("73", "Trunked_Send_Priority call_50")
        col.Add("74", "Trunked_Send_Priority call_Send to dispatcher_40")
        col.Add("75", "Trunked_Send_Priority call_Send to preset_49")
        col.Add("76", "Trunked_Send_Priority call_Send to dialled_39")
        col.Add("77", "Trunked_Send_Emergency call_42")
        col.Add("78", "Trunked_Send_Emergency call_Send to dispatcher_40")
        col.Add("79", "Trunked_Send_Emergency call_Send to preset_49")
        col.Add("80", "Trunked_Send_Emergency call_Send to dialled_39")
        col.Add("81", "Trunked_Group select_1")
        col.Add("82", "Trunked_Group select_Group membership_44")
        col.Add("83", "Trunked_Group select_Subscribe to all_52")
        col.Add("84", "Trunked_Group select_Unsubscribe from all_53")
        col.Add("85", "Trunked_Radio settings_1")
        col.Add("86", "Trunked_Radio settings_Function settings_1")
        col.Add("87", "Trunked_Radio settings_Function settings_Encryption_16")
        col.Add("88", "Trunked_Radio settings_Function settings_Lock radio_31")
        col.Add("89", "Trunked_Radio settings_Function settings_VOX_72")
        col.Add("90", "Trunked_Radio settings_Function settings_VOX sensitivity_71")
        col.Add("91", "Trunked_Radio settings_Call settings_1")
        col.Add("92", "Trunked_Radio settings_Call settings_Call queuing_36")
        col.Add("93", "Trunked_Radio settings_Call settings_Do not disturb_41")
        col.Add("94", "Trunked_Radio settings_Alert settings_1")
        col.Add("95", "Trunked_Radio settings_Alert settings_Indicator volume_3")
        col.Add("96", "Trunked_Radio settings_Alert settings_External alert_17")
        col.Add("97", "Trunked_Radio settings_Alert settings_Keypress tones_29")
        col.Add("98", "Trunked_Radio settings_Alert settings_Quiet operation_61")
        col.Add("99", "Trunked_Radio settings_Alert settings_Silent operation_65")
        col.Add("100", "Trunked_Radio settings_Display settings_1")
        col.Add("101", "Trunked_Radio settings_Display settings_Backlighting level_4")
        col.Add("102", "Trunked_Radio settings_Display settings_Backlighting_5")
        col.Add("103", "Trunked_Radio settings_Display settings_Contrast adjust_13")
        col.Add("104", "Trunked_Radio settings_Display settings_Channel display_37")
        col.Add("105", "Trunked_Radio settings_Radio information_1")
        col.Add("106", "Trunked_Radio settings_Radio information_MPT identity_45")
        col.Add("107", "Trunked_Radio settings_Radio information_Key settings_1")
        col.Add("108", "Trunked_Radio settings_Radio information_Key settings_Function key 1_18")
        col.Add("109", "Trunked_Radio settings_Radio information_Key settings_Function key 2_19")
        col.Add("110", "Trunked_Radio settings_Radio information_Key settings_Function key 3_20")
        col.Add("111", "Trunked_Radio settings_Radio information_Key settings_Function key 4_21")
        col.Add("112", "Trunked_Radio settings_Radio information_Version information_1")
        col.Add("113", "Trunked_Radio settings_Radio information_Version information_Radio FW_69")
        col.Add("114", "Trunked_Radio settings_Radio information_Version information_Radio HW_70")
        col.Add("115", "Trunked_Radio settings_Radio information_Version information_Radio bootldr_67")
        col.Add("116", "Trunked_Radio settings_Radio information_Version information_Radio FPGA_68")
        col.Add("117", "Trunked_Radio settings_Radio information_Version information_Head FW_26")
        col.Add("118", "Trunked_Radio settings_Radio information_Version information_Head HW_27")
        col.Add("119", "Trunked_Radio settings_Radio information_Version information_Head bootldr_24")
        col.Add("120", "Trunked_Radio settings_Radio information_Version information_Head FPGA_25")
        col.Add("124", "Trunked_Call groups_43")
        col.Add("138", "Trunked_GPS info_23")
        col.Add("136", "Trunked_Change network_76")
        col.Add("121", "Trunked_Change mode_1")
        col.Add("122", "Trunked_Change mode_MPT_7")
        col.Add("123", "Trunked_Change mode_Conventional_6")
        col.Add("132", "Send to_Send to dispatcher_40")
        col.Add("133", "Send to_Send to preset_49")
        col.Add("134", "Send to_Send to dialled_39")
    End Sub

    ''' <summary>
    ''' This routine initializes translation table for converting version 38 to version 37
    ''' </summary>
    Private Sub PopulateTranslationCollectionIDIdx(ByRef col As Microsoft.VisualBasic.Collection)
        ' The key is the label ID as text and the item is the version 37 menu string. Several IDs
        ' share one string, so 1 and 3 are both "Main menu", and the map only works in this
        ' direction.
        col.Add("", "0")
        col.Add("Main menu", "1")
        col.Add("Group select", "2")
        col.Add("Main menu", "3")
        col.Add("Send to", "131")
        col.Add("Channels", "4")
        col.Add("Zones", "5")
        col.Add("Address book", "6")
        col.Add("Local calls", "7")
        col.Add("Set status", "8")
        col.Add("Selcall network call", "9")
        col.Add("DTMF network call", "10")
        col.Add("DTMF patch call", "11")
        col.Add("Radio settings", "12")
        col.Add("Function settings", "13")
        col.Add("Encryption", "14")
        col.Add("Lock radio", "15")
        col.Add("Low power transmit", "16")
        col.Add("Monitor", "17")
        col.Add("Public address", "18")
        col.Add("Squelch override", "19")
        col.Add("VOX", "20")
        col.Add("VOX sensitivity", "21")
        col.Add("Crossband Repeater", "135")
        col.Add("Repeater talkaround", "137")
        col.Add("Call settings", "22")
        col.Add("Ignore two-tone", "23")
        col.Add("Override NW dial", "24")
        col.Add("Override patch dial", "25")
        col.Add("Alert settings", "26")
        col.Add("Indicator volume", "27")
        col.Add("External alert", "28")
        col.Add("Keypress tones", "29")
        col.Add("Quiet operation", "30")
        col.Add("Silent operation", "31")
        col.Add("Display settings", "32")
        col.Add("Backlighting level", "33")
        col.Add("Backlighting", "34")
        col.Add("Contrast adjust", "35")
        col.Add("Radio information", "36")
        col.Add("Key settings", "37")
        col.Add("Function key 1", "38")
        col.Add("Function key 2", "39")
        col.Add("Function key 3", "40")
        col.Add("Function key 4", "41")
        col.Add("Version information", "42")
        col.Add("Radio FW", "43")
        col.Add("Radio HW", "44")
        col.Add("Radio bootldr", "45")
        col.Add("Radio FPGA", "46")
        col.Add("Head FW", "47")
        col.Add("Head HW", "48")
        col.Add("Head bootldr", "49")
        col.Add("Head FPGA", "50")
        col.Add("Advanced settings", "51")
        col.Add("Program groups", "52")
        col.Add("Scan key scans", "53")
        col.Add("GPS info", "57")
        col.Add("Change mode", "54")
        col.Add("Conventional", "55")
        col.Add("MPT", "56")
        col.Add("Group membership", "125")
        col.Add("Add channel", "126")
        col.Add("Delete channel", "127")
        col.Add("Change transmit chan", "128")
        col.Add("Change priority 1", "129")
        col.Add("Change priority 2", "130")
        col.Add("Preset calls", "58")
        col.Add("Send", "59")
        col.Add("Status", "60")
        col.Add("Text message", "61")
        col.Add("Preset message", "62")
        col.Add("New message", "63")
        col.Add("Dispatcher call", "64")
        col.Add("Broadcast call", "65")
        col.Add("Send to group", "66")
        col.Add("Send to preset", "67")
        col.Add("Send to dialled", "68")
        col.Add("Conference call", "69")
        col.Add("Send to group", "70")
        col.Add("Send to preset", "71")
        col.Add("Send to dialled", "72")
        col.Add("Priority call", "73")
        col.Add("Send to dispatcher", "74")
        col.Add("Send to preset", "75")
        col.Add("Send to dialled", "76")
        col.Add("Emergency call", "77")
        col.Add("Send to dispatcher", "78")
        col.Add("Send to preset", "79")
        col.Add("Send to dialled", "80")
        col.Add("Group select", "81")
        col.Add("Group membership", "82")
        col.Add("Subscribe to all", "83")
        col.Add("Unsubscribe from all", "84")
        col.Add("Radio settings", "85")
        col.Add("Function settings", "86")
        col.Add("Encryption", "87")
        col.Add("Lock radio", "88")
        col.Add("VOX", "89")
        col.Add("VOX sensitivity", "90")
        col.Add("Call settings", "91")
        col.Add("Call queuing", "92")
        col.Add("Do not disturb", "93")
        col.Add("Alert settings", "94")
        col.Add("Indicator volume", "95")
        col.Add("External alert", "96")
        col.Add("Keypress tones", "97")
        col.Add("Quiet operation", "98")
        col.Add("Silent operation", "99")
        col.Add("Display settings", "100")
        col.Add("Backlighting level", "101")
        col.Add("Backlighting", "102")
        col.Add("Contrast adjust", "103")
        col.Add("Channel display", "104")
        col.Add("Radio information", "105")
        col.Add("MPT identity", "106")
        col.Add("Key settings", "107")
        col.Add("Function key 1", "108")
        col.Add("Function key 2", "109")
        col.Add("Function key 3", "110")
        col.Add("Function key 4", "111")
        col.Add("Version information", "112")
        col.Add("Radio FW", "113")
        col.Add("Radio HW", "114")
        col.Add("Radio bootldr", "115")
        col.Add("Radio FPGA", "116")
        col.Add("Head FW", "117")
        col.Add("Head HW", "118")
        col.Add("Head bootldr", "119")
        col.Add("Head FPGA", "120")
        col.Add("Call groups", "124")
        col.Add("GPS info", "138")
        col.Add("Change network", "136")
        col.Add("Change mode", "121")
        col.Add("MPT", "122")
        col.Add("Conventional", "123")
        col.Add("Send to dispatcher", "132")
        col.Add("Send to preset", "133")
        col.Add("Send to dialled", "134")
    End Sub

    ''' <summary>
    ''' Returns the new menu string, or Nothing when the string stays. lngParent and lngNewWindowId
    ''' stay -1 unless a change applies. Path checks compare BacktrackPath plus "_" and the window
    ''' ID against fixed upper case strings.
    ''' </summary>
    Private Function db38MenuCorrection(ByRef src As Types.IdbPartition, ByVal n As Integer, ByVal strMenuString As String, ByVal lngWindowId As Integer, ByRef lngParent As Integer, ByRef lngNewWindowId As Integer) As String
        Dim str3 As String

        str3 = String.Empty
        lngParent = -1
        lngNewWindowId = -1
        db38MenuCorrection = Nothing

        Select Case UCase(strMenuString)
            Case "GROUP SETTINGS"
                Return "Advanced settings"

            Case "CHANGE STATUS"
                Return "Set status"

            ' Renamed to "Send to group" everywhere except the trunked top-level item with window
            ' 43.
            Case "CALL GROUPS"
                str3 = gobjLocalTier.MenuEdit.BacktrackPath(src, n, 1) & "_" & lngWindowId
                If Not (str3 = "TRUNKED_CALL GROUPS_43") Then
                    db38MenuCorrection = "Send to group"
                End If

            Case "DISPATCHER CALL"
                str3 = gobjLocalTier.MenuEdit.BacktrackPath(src, n, 1) & "_" & lngWindowId
                If Not (str3 = "TRUNKED_SEND_DISPATCHER CALL_40") Then
                    db38MenuCorrection = "Send to dispatcher"
                End If

            Case "PROGRAM GROUPS"
                lngNewWindowId = 59

            Case "SEND TO DIALLED"
                str3 = gobjLocalTier.MenuEdit.BacktrackPath(src, n, 1) & "_" & lngWindowId
                ' This item takes the parent of the record before it, found through
                ' DSDBM_MENU_PREVIOUS, which is zero-based.
                If str3 = "CONVENTIONAL_DTMF NETWORK CALL_SEND TO DIALLED_39" Then
                    With src.Items(5).Fields
                        lngParent = .Item("DSDBM_MENU_PARENT").ValueLong(.Item("DSDBM_MENU_PREVIOUS").ValueLong(n) + 1)
                    End With
                End If

            Case "GROUP MEMBERSHIP"
                str3 = gobjLocalTier.MenuEdit.BacktrackPath(src, n, 1) & "_" & lngWindowId
                ' These trunked group select items move under parent 2.
                If str3 = "TRUNKED_GROUP MEMBERSHIP_63" Then
                    lngParent = 2
                End If

            Case "ADD CHANNEL"
                str3 = gobjLocalTier.MenuEdit.BacktrackPath(src, n, 1) & "_" & lngWindowId
                If str3 = "TRUNKED_ADD CHANNEL_2" Then
                    lngParent = 2
                End If

            Case "DELETE CHANNEL"
                str3 = gobjLocalTier.MenuEdit.BacktrackPath(src, n, 1) & "_" & lngWindowId
                If str3 = "TRUNKED_DELETE CHANNEL_15" Then
                    lngParent = 2
                End If

            Case "CHANGE TRANSMIT CHAN"
                str3 = gobjLocalTier.MenuEdit.BacktrackPath(src, n, 1) & "_" & lngWindowId
                If str3 = "TRUNKED_CHANGE TRANSMIT CHAN_11" Then
                    lngParent = 2
                End If

            Case "CHANGE PRIORITY 1"
                str3 = gobjLocalTier.MenuEdit.BacktrackPath(src, n, 1) & "_" & lngWindowId
                If str3 = "TRUNKED_CHANGE PRIORITY 1_8" Then
                    lngParent = 2
                End If
            Case "CHANGE PRIORITY 2"
                str3 = gobjLocalTier.MenuEdit.BacktrackPath(src, n, 1) & "_" & lngWindowId
                If str3 = "TRUNKED_CHANGE PRIORITY 2_9" Then
                    lngParent = 2
                End If
        End Select

    End Function

    Private Function ConvertDb40To38(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider) As Boolean
        gobjLocalTier.MenuEdit.UpdateMenuDbV40ToDb38(dest)
        gobjLocalTier.MPTPresetCalls.Database40To38MptPresetCallListChanges(dest)
        Return True
    End Function

    ''' <summary>
    ''' MDC1200 IDs are copied only if the programmable IO conversion succeeds.
    ''' </summary>
    Private Function ConvertDb40To41(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider) As Boolean
        ConvertDb40To41 = gobjLocalTier.ProgIO.Database40To41DigProgIOChanges(objTier, dest)
        If ConvertDb40To41 Then
            CopyMDC1200ID40To41(src, dest)
        End If
    End Function

    ''' <summary>
    ''' Runs three conversions in order and stops at the first that returns False. MDC1200 IDs are
    ''' copied only when all three succeed.
    ''' </summary>
    Private Function ConvertDb41To40(ByRef objTier As Types.Itier, ByRef src As Types.Iprovider, ByRef dest As Types.Iprovider) As Boolean

        ConvertDb41To40 = gobjLocalTier.ProgIO.Database41To40DigProgIOChanges(objTier, dest)
        If ConvertDb41To40 Then
            ConvertDb41To40 = gobjLocalTier.CallQueuing.Database41To40CallQueuingChanges(objTier, dest)
        End If
        If ConvertDb41To40 Then
            ConvertDb41To40 = gobjLocalTier.TrunkedChannelBlocks.Database41To40MPTTrunkedChannelBlockChanges(objTier, dest)
        End If

        If ConvertDb41To40 Then
            CopyMDC1200ID41To40(src, dest)
        End If
    End Function

    ''' <summary>
    ''' The MDC1200 system ID field has a different name in each version. Values are copied record
    ''' by record, so destination item 146 must already have at least as many records as the source.
    ''' </summary>
    Private Sub CopyMDC1200ID41To40(ByRef SourceProvider As Types.Iprovider, ByRef destinationProvider As Types.Iprovider)
        Dim MDC1200RecordCount As Integer
        Dim lngMDC1200Count As Integer

        MDC1200RecordCount = SourceProvider.Items(146).RecordCount
        For lngMDC1200Count = 1 To MDC1200RecordCount
            destinationProvider.Items(146).Fields("MDC1200SigSystemID").ValueLong(lngMDC1200Count) = SourceProvider.Items(146).Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(lngMDC1200Count)
        Next lngMDC1200Count
    End Sub

    Private Sub CopyMDC1200ID40To41(ByRef SourceProvider As Types.Iprovider, ByRef destinationProvider As Types.Iprovider)
        Dim MDC1200RecordCount As Integer
        Dim lngMDC1200Count As Integer

        MDC1200RecordCount = SourceProvider.Items(146).RecordCount
        For lngMDC1200Count = 1 To MDC1200RecordCount
            destinationProvider.Items(146).Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(lngMDC1200Count) = SourceProvider.Items(146).Fields("MDC1200SigSystemID").ValueLong(lngMDC1200Count)
        Next lngMDC1200Count
    End Sub

    ''' <summary>
    ''' For each source partition, the destination partition with the same device type and partition
    ''' gets source records 7 to 10 in records 5 to 8. Source records 5 and 6 are not carried over.
    ''' </summary>
    Private Sub FunctionKeysDb50ToDb41(ByRef srcProvider As Types.Iprovider, ByRef destProvider As Types.Iprovider)
        Dim srcPart As Types.IdbPartition
        Dim srcItem As Types.IdbItem
        Dim destItem As Types.IdbItem
        For Each srcPart In srcProvider.colPartitions
            srcItem = srcPart.Items(15)
            destItem = destProvider.colPartitions(srcPart.DeviceType, srcPart.PartitionNumber).Items(15)
            srcItem.CopyRecordToItem(7, destItem, 5)
            srcItem.CopyRecordToItem(8, destItem, 6)
            srcItem.CopyRecordToItem(9, destItem, 7)
            srcItem.CopyRecordToItem(10, destItem, 8)
        Next
    End Sub

    ''' <summary>
    ''' Inverse of FunctionKeysDb50ToDb41. Records 5 and 6 are reset to defaults with key IDs 4 and
    ''' 5, and source records 5 to 8 move to 7 to 10.
    ''' </summary>
    Private Sub FunctionKeysDb41ToDb50(ByRef srcProvider As Types.Iprovider, ByRef destProvider As Types.Iprovider)
        Dim srcPart As Types.IdbPartition
        Dim srcItem As Types.IdbItem
        Dim destItem As Types.IdbItem
        Dim destField As Types.IdbField
        Dim cntRecLoop As Integer

        For Each srcPart In srcProvider.colPartitions
            srcItem = srcPart.Items(15)
            destItem = destProvider.colPartitions(srcPart.DeviceType, srcPart.PartitionNumber).Items(15)
            ' Padding to MinRecords first makes sure records 5 to 10 exist before they are
            ' written.
            While destItem.RecordCount < destItem.MinRecords
                destItem.AddRecord()
            End While
            For cntRecLoop = 5 To (5 + 1)
                For Each destField In destItem.Fields
                    destField.ValueLong(cntRecLoop) = destField.DefaultValueLong
                Next
                ' The key ID is the record number minus 1.
                destItem.Fields("DSDBM_FN_KEY_ID").ValueLong(cntRecLoop) = cntRecLoop - 1
            Next
            srcItem.CopyRecordToItem(5, destItem, 7)
            srcItem.CopyRecordToItem(6, destItem, 8)
            srcItem.CopyRecordToItem(7, destItem, 9)
            srcItem.CopyRecordToItem(8, destItem, 10)
        Next

    End Sub

    ''' <summary>
    ''' Empties torso items 1050 and 1061 and refills each with MinRecords default records.
    ''' </summary>
    Private Sub RebuildSubAudLookupTables(ByRef objDestProvider As Types.Iprovider)
        Dim vntDbItems() As Integer
        Dim cntLoop As Integer
        Dim cntLoop2 As Integer
        Dim destItem As Types.IdbItem

        vntDbItems = New Integer() {1050, 1061}
        For cntLoop = 0 To VB6ArrayMethods.UBound6(vntDbItems)
            destItem = objDestProvider.TorsoPartition.Items(vntDbItems(cntLoop))
            destItem.EmptyItem(True)
            For cntLoop2 = 1 To destItem.MinRecords
                destItem.AddRecord()
            Next
            destItem = Nothing
        Next
    End Sub

End Module
