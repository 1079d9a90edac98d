Imports ComVectorLib1

Friend Module modPostAddProcessing
    ''' <summary>
    ''' Picks follow-up work for a newly added record by grid ID. Grids not listed here use the
    ''' delegate tier's provider owner.
    ''' </summary>
    Public Function CheckAddedRecord(ByVal tier As Types.Itier, ByVal delegateTier As Types.Itier, ByVal provider As Types.Iprovider, ByVal gridId As String) As Boolean
        Select Case gridId
            Case "ScanGroups"
                ' Nothing is returned from the scan group handler, so this case always reports
                ' True.
                gobjLocalTier.ScanGroups.OnPostAddProcessingScanGroup(delegateTier, provider, gridId)
                Return True

            Case "GroupMembership"
                Return gobjLocalTier.ScanGroups.OnPostAddProcessingScanGroupMember(tier, delegateTier, provider, gridId, -1)

            Case "Network"
                Return gobjLocalTier.ChannelProfile.OnPostAddProcessing(tier, delegateTier, provider, gridId)

            Case "Channels9000"
                Return gobjLocalTier.Channels.OnPostAddProcessing(tier, delegateTier, provider, gridId)

            Case "TrkChannels9000"
                Return gobjLocalTier.TrunkedNetwork.AddTrunkChannel(provider)

            Case "TrkControlChannels9000"
                Return gobjLocalTier.ControlChannelLists.AddTrunkControlChannel(tier)

            Case "ControlChannelLists"
                Return gobjLocalTier.ControlChannelLists.AddTrunkControlChannelList(tier)

            Case "RepeaterChannels9000"
                Return gobjLocalTier.RepeaterNetwork.AddRepeaterChannel(tier)

            Case "TalkgroupSets"
                Return gobjLocalTier.TalkGroups.PostAddProcessingTalkgroupSet(tier, provider)

            Case "TalkGroups"
                Return gobjLocalTier.TalkGroups.PostAddProcessingTalkgroup(tier, provider)

            Case "SiteLists"
                Return gobjLocalTier.SiteLists.PostAddProcessingSiteList(tier, provider, gridId)

            Case "PhoneCallLists"
                Return gobjLocalTier.PhoneCallLists.PostAddProcessingPhoneCallList(tier, provider, gridId)

            Case "PhoneCallIDs"
                Return gobjLocalTier.PhoneCallLists.PostAddProcessingPhoneCallID(tier, provider, gridId)

            Case "SiteIDs"
                Return gobjLocalTier.SiteLists.PostAddProcessingSiteID(tier, provider, gridId)

            Case "MessageLists"
                Return gobjLocalTier.MessageLists.PostAddProcessingMessageList(tier, provider, gridId)

            Case "MessageIDs"
                Return gobjLocalTier.MessageLists.PostAddProcessingMessageID(tier, provider, gridId)

            Case "KeyLabels"
                Return gobjLocalTier.Encryption.PostAddProcessingEncryptionKeyLabel(tier, provider, gridId)

            Case "KMFProfiles"
                Return gobjLocalTier.KMFProfiles.PostAddProcessingKMFProfile(tier, provider, gridId)

            ' Radio IDs need no follow-up work, and returning here keeps them away from the
            ' delegate's default handling.
            Case "RadioIDs"
                Return True

            Case Else
                Return delegateTier.ProviderOwner.PostAddProcessing(provider, gridId)
        End Select
    End Function

    ''' <summary>
    ''' UI updates on field change stay off while the insert work runs. The Finally block puts the
    ''' saved setting back after every Return and after an exception.
    ''' </summary>
    Public Function CheckInsertedRecord(ByVal tier As Types.Itier, ByVal delegateTier As Types.Itier, ByVal provider As Types.Iprovider, ByVal gridId As String, ByVal recordNumber As Integer) As Boolean
        ' Saves the caller's setting instead of forcing True afterwards, so a caller that had
        ' already turned updates off keeps them off.
        Dim blnUpdateUI As Boolean = tier.CurrentProvider.UpdateUIOnFieldChange
        Try
            tier.CurrentProvider.UpdateUIOnFieldChange = False
            Select Case gridId
                Case "Channels9000"
                    ' The delegate's standard insert work must succeed first. If it fails, the
                    ' in-zone scan step is skipped and False is returned.
                    If Not delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber) Then
                        Return False
                    End If
                    gobjLocalTier.Channels.PostProcessNewChannelForInZoneScan(tier, recordNumber)
                    Return True

                Case "Network"
                    gobjLocalTier.ChannelProfile.RepeatProfile(tier, recordNumber)
                    Return True

                Case Else
                    Return delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber)
            End Select
        Finally
            tier.CurrentProvider.UpdateUIOnFieldChange = blnUpdateUI
        End Try
    End Function

    'simple function to return the new ID value for the table:
    Public Function GenerateID(ByVal objIDField As Types.IdbField) As Integer
        ' Returns the first free ID. A gap between stored IDs comes first, then one below the
        ' lowest ID, then one above the highest. Examples: 1,2,3,5 gives 4; with Min 1, stored
        ' 2,3,4 gives 1; with Min 1 and Max 10, stored 1,2,3 gives 4. Returns -1 when none of
        ' these applies.
        Dim IDValueLong As Integer
        Dim lngDesiredID As Integer
        Dim lngFnd As Integer
        Dim lngWorkID As Integer
        Dim lngMinID As Integer
        Dim lngMaxID As Integer
        Dim lngCntr As Integer
        Dim colIDs As New VLong

        colIDs.Sorted = True
        ' Values are read from indexes 1 through RecordCount - 1, so index 0 is never collected.
        lngFnd = objIDField.RecordCount - 1

        colIDs.Capacity = lngFnd

        For lngCntr = 1 To lngFnd
            colIDs.Add(objIDField.ValueLong(lngCntr))
        Next

        lngDesiredID = -1

        For lngCntr = 0 To colIDs.Count - 1
            IDValueLong = colIDs.Item(lngCntr)
            ' The first value seeds the previous, lowest and highest IDs. With no values at all,
            ' all three stay 0, so with Min 0 and Max 100 the result is 1.
            If lngCntr = 0 Then
                lngWorkID = IDValueLong
                lngMinID = IDValueLong
                lngMaxID = IDValueLong
            End If
            ' A step of more than one from the previous value leaves a free number just above it.
            ' Previous 3 and current 6 gives 4. Equal values, such as duplicates, count as no gap.
            If IDValueLong - lngWorkID > 1 Then
                lngDesiredID = lngWorkID + 1
                Exit For
            ElseIf lngWorkID - IDValueLong > 1 Then
                lngDesiredID = IDValueLong + 1
                Exit For
            Else
                If IDValueLong > lngMaxID Then
                    lngMaxID = IDValueLong
                ElseIf IDValueLong < lngMinID Then
                    lngMinID = IDValueLong
                End If
            End If
            lngWorkID = IDValueLong
        Next

        ' -1 is also the result when IDs already span Min to Max, so callers must treat -1 as no
        ' ID available.
        If lngDesiredID = -1 Then
            If lngMinID > objIDField.Min Then
                lngDesiredID = lngMinID - 1
            ElseIf lngMaxID < objIDField.Max Then
                'N.B.
                'we've found that the ID numbers must be in assending order. This happens when records are deleted
                'Users add records and should see the row id increasing. This change should be applied to all tables
                'and with the addition of this comment we denote this change
                lngDesiredID = lngMaxID + 1
            End If
        End If
        ' This clears only the local copy of the reference, because the parameter is ByVal. The
        ' caller's field object is not affected.
        objIDField = Nothing
        Return lngDesiredID
    End Function
End Module
