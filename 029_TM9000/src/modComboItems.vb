Imports Types

''' <summary>
''' Fills combo lists for TM9000 fields, chosen by the mapping ID of the field named by the UIID.
''' </summary>
Module modComboItems

    ''' <summary>
    ''' BYREF function to fill the list provided with the combo box member list
    ''' </summary>
    ''' <param name="objTier">TM9000 tier interface</param>
    ''' <param name="Provider">data provider object</param>
    ''' <param name="UIID">Four character UIID in the form nn.item (2 digit record, 4 character item)</param>
    ''' <param name="RecordNr">Record number to be scanned</param>
    ''' <param name="xComboItems">Single column list of string items</param>
    ''' <returns>True if UIID found and define for combo item action, False otherwise.  
    ''' Note: returns true even if action leaves xComboItems empty.</returns>
    ''' <remarks>This function should only set up the list.</remarks>
    Public Function GetComboItemsByUIID(ByVal objTier As Itier, _
                                        ByVal Provider As Iprovider, _
                                        ByVal UIID As String, _
                                        ByVal RecordNr As Int32, _
                                        ByVal xComboItems As List(Of String)) As Boolean

        ' Only cases 713, 719 and 763 pass through the callee's result. Every other listed ID
        ' returns True whether or not items were added, and 776 adds nothing.
        Select Case Provider.Field(UIID).MappingID

            Case 713
                Return gobjLocalTier.MessageLists.ChannelMessageListComboItems(Provider, xComboItems)

            Case 719
                Return gobjLocalTier.StatusLists.ChannelStatusListMembersComboItems(objTier, Provider, UIID, RecordNr, xComboItems)

            Case 752
                ' The filler sets the list's first entry, so an empty list is given one.
                If xComboItems IsNot Nothing AndAlso xComboItems.Count = 0 Then xComboItems.Add("Undefined")
                gobjLocalTier.ProgIO.GetT9000ProgIODigital(Provider, UIID, RecordNr, xComboItems, objTier)

            Case 757
                gobjLocalTier.ProgIO.GetBcdRecordItems(objTier, UIID, RecordNr, xComboItems)

            Case 758
                gobjLocalTier.ProgIO.GetT9000ProgIOAudioCombo(Provider, UIID, RecordNr, xComboItems)

            Case 763
                Return gobjLocalTier.PhoneCallLists.ChannelPhoneCallListComboItems(objTier, Provider, UIID, RecordNr, xComboItems)

            Case 774
                '39.3
                If Not xComboItems Is Nothing Then
                    ' This case and the next skip the call when no list is passed; the other cases
                    ' hand the list on as given.
                    gobjLocalTier.TrunkedNetwork.GetSysIdComboItems(objTier, xComboItems)
                End If

            Case 775
                '39.4 
                If Not xComboItems Is Nothing Then
                    gobjLocalTier.TrunkedNetwork.GetWacnIdComboItems(objTier, xComboItems, "")
                End If

            Case 776
                'Trunking network item 230

            Case 773, 779, 780, 782, 787, 790
                'Encryption items
                gobjLocalTier.Encryption.GetChannelProfileEncryptionKeyComboItems(Provider, UIID, RecordNr, xComboItems)

            Case 784
                gobjLocalTier.KMFProfiles.GetKMFProfileIDComboItems(Provider, UIID, RecordNr, xComboItems)

            Case Else
                ' Unlisted mapping IDs return False and leave xComboItems untouched.
                Return False
        End Select

        Return True

    End Function

End Module
