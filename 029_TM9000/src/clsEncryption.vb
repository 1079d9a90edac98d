Imports TerminalSupportSoftwareResources.Properties
Imports XpaCore.CommonGlobals
Imports ComVectorLib1

''' <summary>
''' The encryption class
''' </summary>
Public Class clsEncryption
  ''' <summary>
  ''' Header label for the written list. Its 10-character length matches the Left(..., 10) slice
  ''' used when the header is written.
  ''' </summary>
  Private Const cDEFAULT_KEY_LIST_LABEL As String = "EncKeyList"

  ''' <summary>
  ''' Used for populating the channel profile encryption key combos.
  ''' </summary>
  ''' <param name="objProvider">Provider</param>
  ''' <param name="strUIID">ID of the combo control</param>
  ''' <param name="lngRecordNr">Record Number</param>
  ''' <param name="xarComboItems">List to be populated with combo items</param>
  Public Function GetChannelProfileEncryptionKeyComboItems(ByVal objProvider As Types.Iprovider, ByVal strUIID As String, ByVal lngRecordNr As Int32, ByVal xarComboItems As System.Collections.Generic.List(Of String)) As Boolean
    If xarComboItems IsNot Nothing Then
      Dim i As Int32

      With objProvider
        ' With no keys the list is cleared and left with a single empty entry.
        If .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).RecordCount = 0 Then
          xarComboItems.Clear()
          xarComboItems.Add(String.Empty)
        Else
          ' Key records are 1-based and appended after a single empty entry. This branch
          ' clears the list first.
          xarComboItems.Clear()
          xarComboItems.Add(String.Empty)
          For i = 1 To .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).RecordCount
            xarComboItems.Add(.Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(i))
          Next i
          ' Entry 0 is set to an empty string, not inserted, so the count stays at RecordCount
          ' plus one.
          xarComboItems(0) = String.Empty
        End If
      End With
    End If
    ' Returns True in every case, including a Nothing list.
    Return True
  End Function

#Region "----- Filling Partition Data -----"
  Private Function GenerateID(ByVal objItem As Types.IdbItem, ByVal strIDField As String) As Int32
    Dim lngX As Int32
    Dim lngCount As Int32
    Dim lngMaxId As Int32
    Dim lngMinId As Int32
    Dim lngLastValue As Int32 = 0
    Dim lngFoundID As Int32 = -1
    Dim xarIDList As New VLong
    Dim lngID As Int32

    xarIDList.Sorted = True
    With objItem.Fields(strIDField)
      '-- Read in all of the values --
      lngMaxId = .RecordCount - 1
      xarIDList.Capacity = lngMaxId
      For lngCount = 1 To lngMaxId
        xarIDList.Add(.ValueLong(lngCount))
      Next lngCount

      lngX = -1
      For lngCount = 0 To xarIDList.Count - 1
        lngID = xarIDList(lngCount)
        ' lngMaxId served as the loop bound above; from here on it is reused as the largest value
        ' seen.
        If lngCount = 0 Then
          lngLastValue = lngID
          lngMinId = lngID
          lngMaxId = lngID
        End If
        ' Returns the first hole after a value. For example 0, 1, 2, 5 gives 3.
        If lngID - lngLastValue > 1 Then
          lngX = lngLastValue + 1
          Exit For
        ElseIf lngLastValue - lngID > 1 Then
          lngX = lngID + 1
          Exit For
        Else
          If lngID > lngMaxId Then
            lngMaxId = lngID
          ElseIf lngID < lngMinId Then
            lngMinId = lngID
          End If
        End If
        lngLastValue = lngID
      Next lngCount
      ' Without a hole, the next value above the maximum is used if it stays within the field's
      ' Max, else the one below the minimum if above Min. Otherwise -1 is returned. With one
      ' record or none, nothing is read and lngMaxId still holds RecordCount - 1.
      If lngX = -1 Then
        If lngMaxId < .Max Then
          lngX = lngMaxId + 1
        ElseIf lngMinId > .Min Then
          lngX = lngMinId - 1
        End If
      End If
      lngFoundID = lngX
    End With
    Return lngFoundID
  End Function


  Public Function GetRefEncryptionKeyLabel(ByVal provider As Types.Iprovider, ByVal strDerivedFieldID As String, ByVal lngRecordNr As Int32, ByVal strUIID As String, ByVal itemId As Integer) As Boolean
    Dim alngRecordNrs() As Int32
    Dim strEncryptLabel As String = String.Empty
    Dim blnReturn As Boolean = False
    Dim lngReferenceNumber As Int32

    With provider
      lngReferenceNumber = .Items(itemId).Fields(strUIID).ValueLong(lngRecordNr)
      ' Only the first key with this reference is used. Without a match, the label field's default
      ' is written.
      If .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).FindMatchesLong("DSDBM_APCO_ENCRYPT_KEY_REFERENCE", lngReferenceNumber, alngRecordNrs) Then
        strEncryptLabel = .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(alngRecordNrs(0))
        .Field(strDerivedFieldID).ValueString(lngRecordNr) = strEncryptLabel
      Else
        .Field(strDerivedFieldID).ValueString(lngRecordNr) = .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").DefaultValueString
      End If
    End With
    Return True
  End Function


  Public Function GetEncryptionKeyLabel(ByVal provider As Types.Iprovider, ByVal strDerivedFieldID As String, ByVal lngRecordNr As Int32) As Boolean
    Dim objKeyLabelField As Types.IdbField = provider.Items(Types.TM9000Items.ItemADVANCEDLABELS).Fields("DSDBM_ALPHA_LABEL_LABEL")
    ' Pointers are stored zero-based, so +1 turns one into an advanced-label record number. A new
    ' key's pointer of -1 becomes 0 and falls to Case Else, returning False. A pointer of 0
    ' becomes 1 and returns True without writing a label.
    Dim lngPointer As Int32 = provider.Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_LABEL_POINTER").ValueLong(lngRecordNr) + 1
    Dim strEncryptLabel As String = String.Empty
    Dim blnReturn As Boolean = False

    Select Case lngPointer
      Case 1
        blnReturn = True
      Case 2 To provider.Items(Types.TM9000Items.ItemADVANCEDLABELS).RecordCount
        strEncryptLabel = objKeyLabelField.ValueString(lngPointer)
        provider.Field(strDerivedFieldID).ValueString(lngRecordNr) = strEncryptLabel
        blnReturn = True
      Case Else
        '-- Leave as false -- 
    End Select
    Return blnReturn
  End Function
#End Region

#Region "----- Validations -----"

  Public Function GetVirtualEncryptionKeyLabels(ByVal objTier As Types.Itier) As Boolean
    Dim alngRecordNrs() As Int32
    Dim blnUpdateUIOnFieldChange As Boolean = objTier.CurrentProvider.UpdateUIOnFieldChange
    Dim strEncryptLabel As String = String.Empty
    Dim blnReturn As Boolean = False
    Dim lngNetworkApcoEncyptReference As Int32
    Dim lngNetworkApcoIndividualEncyptReference As Int32
    Dim lngNetworkApcoGpsEncyptReference As Int32
    Dim lngTrunkedApcoPatchDynamicEncyptReference As Int32
    Dim lngTrunkedApcoPatchSupergroupEncyptReference As Int32
    Dim lngNetworkApcoUserDataEncyptKeyReference As Int32
    Dim i As Int32
    Dim lngNetworkRecordNumber As Int32

    Try
      ' UI updates are suppressed during the bulk label writes. The Finally block restores the
      ' caller's setting even on an exception.
      objTier.CurrentProvider.UpdateUIOnFieldChange = False
      With objTier.CurrentProvider

        For lngNetworkRecordNumber = 1 To .Items(Types.TM9000Items.ItemNETWORK).RecordCount

          With .Items(Types.TM9000Items.ItemNETWORK)
            lngNetworkApcoEncyptReference = .Fields("DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE").ValueLong(lngNetworkRecordNumber)
            lngNetworkApcoIndividualEncyptReference = .Fields("DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE").ValueLong(lngNetworkRecordNumber)
            lngNetworkApcoGpsEncyptReference = .Fields("DSDBM_NETWORK_APCO_GPS_ENCRYPT_KEY_REFERENCE").ValueLong(lngNetworkRecordNumber)
            lngNetworkApcoUserDataEncyptKeyReference = .Fields("DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_REFERENCE").ValueLong(lngNetworkRecordNumber)
          End With

          ' The channel map is read with the network record number, so both items are expected to
          ' share record numbering.
          With .Items(Types.TM9000Items.ItemNETWORKCHANNELMAP)
            lngTrunkedApcoPatchDynamicEncyptReference = .Fields("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE").ValueLong(lngNetworkRecordNumber)
            lngTrunkedApcoPatchSupergroupEncyptReference = .Fields("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE").ValueLong(lngNetworkRecordNumber)
          End With

          Dim objPair As List(Of KeyValuePair(Of Int32, String)) = New List(Of KeyValuePair(Of Int32, String))
          objPair.Add(New KeyValuePair(Of Int32, String)(lngNetworkApcoEncyptReference, "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL"))
          objPair.Add(New KeyValuePair(Of Int32, String)(lngNetworkApcoIndividualEncyptReference, "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL"))
          objPair.Add(New KeyValuePair(Of Int32, String)(lngNetworkApcoGpsEncyptReference, "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL"))
          objPair.Add(New KeyValuePair(Of Int32, String)(lngTrunkedApcoPatchDynamicEncyptReference, "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL"))
          objPair.Add(New KeyValuePair(Of Int32, String)(lngTrunkedApcoPatchSupergroupEncyptReference, "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"))
          objPair.Add(New KeyValuePair(Of Int32, String)(lngNetworkApcoUserDataEncyptKeyReference, "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL"))

          For i = 0 To objPair.Count - 1
            ' A reference with no matching key leaves the existing virtual label unchanged.
            If .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).FindMatchesLong("DSDBM_APCO_ENCRYPT_KEY_REFERENCE", objPair(i).Key, alngRecordNrs) Then
              strEncryptLabel = .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(alngRecordNrs(0))
              ' Entries 3 and 4 of objPair are the patch labels, which live on the network channel
              ' map. Reordering the adds above breaks this split.
              If i > 2 And i < 5 Then
                .Items(Types.TM9000Items.ItemNETWORKCHANNELMAP).Fields(objPair(i).Value).ValueString(lngNetworkRecordNumber) = strEncryptLabel
              Else
                .Items(Types.TM9000Items.ItemNETWORK).Fields(objPair(i).Value).ValueString(lngNetworkRecordNumber) = strEncryptLabel
              End If
            End If
          Next i

        Next lngNetworkRecordNumber


      End With
    Finally
      objTier.CurrentProvider.UpdateUIOnFieldChange = blnUpdateUIOnFieldChange
    End Try

    Return True

  End Function

  Public Function OnChangeRefEncryptionKey(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal newValue As String, ByVal lngRecordNr As Int32) As Boolean
    Dim alngRecordNrs() As Int32
    Dim lngReferenceNumber As Int32
    Dim blnReturn As Boolean = False

    With objTier.CurrentProvider
      ' A label with no matching key, including the blank combo entry, stores reference 0.
      If .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).FindMatchesString("DSDBM_APCO_ENCRYPT_VFIELD_LABEL", newValue, alngRecordNrs) Then
        lngReferenceNumber = .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_KEY_REFERENCE").ValueLong(alngRecordNrs(0))
      Else
        lngReferenceNumber = 0
      End If

      ' An unrecognised strUIID writes nothing, yet True is still returned.
      Select Case strUIID
        Case "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL"
          .Items(Types.TM9000Items.ItemNETWORK).Fields("DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE").ValueLong(lngRecordNr) = lngReferenceNumber
        Case "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL"
          .Items(Types.TM9000Items.ItemNETWORK).Fields("DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE").ValueLong(lngRecordNr) = lngReferenceNumber
        Case "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL"
          .Items(Types.TM9000Items.ItemNETWORK).Fields("DSDBM_NETWORK_APCO_GPS_ENCRYPT_KEY_REFERENCE").ValueLong(lngRecordNr) = lngReferenceNumber
        Case "DSDBM_TALKGROUP_VFIELD_ENCR_KEY"
          .Items(Types.TM9000Items.ItemTALKGROUPMEMBER).Fields("DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE").ValueLong(lngRecordNr) = lngReferenceNumber
        Case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL"
          .Items(Types.TM9000Items.ItemNETWORKCHANNELMAP).Fields("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE").ValueLong(lngRecordNr) = lngReferenceNumber
        Case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"
          .Items(Types.TM9000Items.ItemNETWORKCHANNELMAP).Fields("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE").ValueLong(lngRecordNr) = lngReferenceNumber
        Case "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL"
          .Items(Types.TM9000Items.ItemNETWORK).Fields("DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_REFERENCE").ValueLong(lngRecordNr) = lngReferenceNumber
      End Select

    End With

    blnReturn = True
    Return blnReturn
  End Function

#End Region

#Region "----- Form Processing -----"
  Public Function OnChangeEncryptionKeyLabel(ByVal objTier As Types.Itier, ByVal NewValue As String, ByVal lngRecordNr As Int32) As Boolean
    Dim lngNetworkRecordNumber As Int32
    Dim lngNetworkChannelMapRecordNumber As Int32
    Dim lngTalkgroupMemberRecordNumber As Int32
    Dim lngAdvancedLabel As Int32
    Dim lngX As Int32
    Dim strOldLabel As String = String.Empty
    Dim alngRecordNrs() As Int32
    Dim avArray(5) As String
    Dim blnDuplicateLabel As Boolean
    Dim blnReturn As Boolean = False

    With objTier.CurrentProvider
      ' The old label is read from the key record itself. This must run before the new label is
      ' stored there, or the dependants would be searched for the new value and none renamed.
      strOldLabel = .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(lngRecordNr)
      blnDuplicateLabel = False
      ' The edited record is skipped so re-entering its own label is not a duplicate. Both sides
      ' are trimmed, so "K1 " clashes with "K1".
      For lngX = 1 To .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).RecordCount
        If lngX <> lngRecordNr Then
          If Trim(NewValue) = Trim(.Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(lngX)) Then
            blnDuplicateLabel = True
          End If
        End If
      Next lngX

      If blnDuplicateLabel Then
        objTier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsWithinTheListChooseAnotherLabel, 48)
      Else

        avArray(0) = "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL"
        avArray(1) = "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL"
        avArray(2) = "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL"
        avArray(3) = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL"
        avArray(4) = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"
        avArray(5) = "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL"

        For lngAdvancedLabel = 0 To avArray.Length - 1
          ' Indices 3 and 4 are the patch labels held on the network channel map. The others are
          ' on the network item, so this test must follow avArray's order.
          If lngAdvancedLabel > 2 And lngAdvancedLabel < 5 Then
            If .Items(Types.TM9000Items.ItemNETWORKCHANNELMAP).FindMatchesString(avArray(lngAdvancedLabel), strOldLabel, alngRecordNrs) Then
              For Each lngNetworkChannelMapRecordNumber In alngRecordNrs
                .Items(Types.TM9000Items.ItemNETWORKCHANNELMAP).Fields(avArray(lngAdvancedLabel)).ValueString(lngNetworkChannelMapRecordNumber) = NewValue
              Next
            End If
          Else
            If .Items(Types.TM9000Items.ItemNETWORK).FindMatchesString(avArray(lngAdvancedLabel), strOldLabel, alngRecordNrs) Then
              For Each lngNetworkRecordNumber In alngRecordNrs
                .Items(Types.TM9000Items.ItemNETWORK).Fields(avArray(lngAdvancedLabel)).ValueString(lngNetworkRecordNumber) = NewValue
              Next
            End If
          End If
        Next lngAdvancedLabel

        'talkgroup member picerecnum
        If .Items(Types.TM9000Items.ItemTALKGROUPMEMBERPICORECNUM).FindMatchesString("DSDBM_TALKGROUP_VFIELD_ENCR_KEY", strOldLabel, alngRecordNrs) Then
          For Each lngTalkgroupMemberRecordNumber In alngRecordNrs
            .Items(Types.TM9000Items.ItemTALKGROUPMEMBERPICORECNUM).Fields("DSDBM_TALKGROUP_VFIELD_ENCR_KEY").ValueString(lngTalkgroupMemberRecordNumber) = NewValue
          Next
        End If

        'talkgroup member
        If .Items(Types.TM9000Items.ItemTALKGROUPMEMBER).FindMatchesString("DSDBM_TALKGROUP_VFIELD_ENCR_KEY", strOldLabel, alngRecordNrs) Then
          For Each lngTalkgroupMemberRecordNumber In alngRecordNrs
            .Items(Types.TM9000Items.ItemTALKGROUPMEMBER).Fields("DSDBM_TALKGROUP_VFIELD_ENCR_KEY").ValueString(lngTalkgroupMemberRecordNumber) = NewValue
          Next
        End If

        blnReturn = True
      End If

    End With

    Return blnReturn

  End Function

  Public Function OnChangeEncryptionKeyReference(ByVal objTier As Types.Itier, ByVal NewValue As Int32, ByVal lngRecordNr As Int32) As Boolean
    Dim lngAdvancedLabel As Int32
    Dim lngOldLabel As Int32
    Dim lngX As Int32
    Dim lngRecord As Int32
    Dim alngRecordNrs() As Int32
    Dim aszKeyRefernces(5) As String
    Dim alngItems(5) As Int32
    Dim blnDuplicateLabel As Boolean
    Dim blnReturn As Boolean = False

    With objTier.CurrentProvider
      ' The key's current reference, read before the new value is stored on this record.
      ' Dependants still hold this value and are matched on it.
      lngOldLabel = .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_KEY_REFERENCE").ValueLong(lngRecordNr)
      blnDuplicateLabel = False
      For lngX = 1 To .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).RecordCount
        If lngX <> lngRecordNr Then
          ' On a duplicate, only the message is shown. No dependant is changed and False is
          ' returned.
          If NewValue = .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_KEY_REFERENCE").ValueLong(lngX) Then
            blnDuplicateLabel = True
          End If
        End If
      Next lngX

      If blnDuplicateLabel Then
        objTier.Messenger.MsgBox(Resources.ThisReferenceAlreadyExistsWithinTheListChooseAnotherReference, 48)
      Else


        If .Items(Types.TM9000Items.ItemNETWORK).FindMatchesLong("DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE", lngOldLabel, alngRecordNrs) Then
          For Each lngRecord In alngRecordNrs
            .Items(Types.TM9000Items.ItemNETWORK).Fields("DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE").ValueLong(lngRecord) = NewValue
          Next
        End If

        alngItems(0) = Types.TM9000Items.ItemNETWORK
        aszKeyRefernces(0) = "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_REFERENCE"

        alngItems(1) = Types.TM9000Items.ItemNETWORK
        aszKeyRefernces(1) = "DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE"

        alngItems(2) = Types.TM9000Items.ItemNETWORK
        aszKeyRefernces(2) = "DSDBM_NETWORK_APCO_GPS_ENCRYPT_KEY_REFERENCE"

        alngItems(3) = Types.TM9000Items.ItemTALKGROUPMEMBER
        aszKeyRefernces(3) = "DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE"

        alngItems(4) = Types.TM9000Items.ItemNETWORKCHANNELMAP
        aszKeyRefernces(4) = "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE"

        alngItems(5) = Types.TM9000Items.ItemNETWORKCHANNELMAP
        aszKeyRefernces(5) = "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE"
        For lngAdvancedLabel = 0 To aszKeyRefernces.Length - 1
          If .Items(alngItems(lngAdvancedLabel)).FindMatchesLong(aszKeyRefernces(lngAdvancedLabel), lngOldLabel, alngRecordNrs) Then
            For Each lngRecord In alngRecordNrs
              .Items(alngItems(lngAdvancedLabel)).Fields(aszKeyRefernces(lngAdvancedLabel)).ValueLong(lngRecord) = NewValue
            Next
          End If
        Next lngAdvancedLabel
        blnReturn = True

      End If
    End With

    Return blnReturn

  End Function
#End Region

#Region "Import/Export"
  ''' <summary>
  ''' Sorting by reference must come before writing, because the label pointers written afterwards
  ''' refer to record numbers as they stand after the sort.
  ''' </summary>
  Public Sub OnPrewriteProcessing(ByVal objTier As Types.Itier)
    Dim objEncryptionKeyLabel As Types.IdbItem = objTier.CurrentProvider.Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL)

    objEncryptionKeyLabel.SortValuesByField({"DSDBM_APCO_ENCRYPT_KEY_REFERENCE"})
    WriteEncryptionKeyLabels(objTier)
  End Sub

  ''' <summary>
  ''' Tests whether the minimum reference be set for the new encryption Key, else it shows the alert.
  ''' </summary>
  ''' <returns> True or False.</returns>
  Public Function OnValidateAddKey(ByVal objTier As Types.Itier) As Boolean
    ' Accepts every add.
    Return True
  End Function

  ''' <summary>
  ''' Tests whether the encryption key can be deleted, else it shows the alert.
  ''' </summary>
  ''' <returns> True or False.</returns>
  Public Function OnValidateDeleteKey(ByVal recordNumber As Integer, ByVal tier As Types.Itier) As Boolean
    Dim objNetwork As Types.IdbItem = tier.CurrentProvider.Items(Types.TM9000Items.ItemNETWORK)
    Dim objNetworkChannelMap As Types.IdbItem = tier.CurrentProvider.Items(Types.TM9000Items.ItemNETWORKCHANNELMAP)
    Dim objTalkgroupMember As Types.IdbItem = tier.CurrentProvider.Items(Types.TM9000Items.ItemTALKGROUPMEMBER)
    Dim lngKeyReference As Int32 = tier.CurrentProvider.Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).Fields("DSDBM_APCO_ENCRYPT_KEY_REFERENCE").ValueLong(recordNumber)
    Dim alngNetwork() As Int32
    Dim alngNetworkChannelMapDynamic() As Int32
    Dim lngNetworkRecordNumber As Int32
    Dim lngNetworkChannelMapRecordNumber As Int32
    Dim lngTalkgroupMemberRecordNumber As Int32
    Dim aszNetwork(1) As String
    Dim aszNetworkChannelMap(1) As String
    Dim szNetworkFieldName As String
    Dim szNetworkChannelMapFieldName As String
    Dim szVirtualTalkgroupLabel As String
    Dim lngTalkgroupId As Int32
    Dim lngTalkgroupMemberSetId As Int32
    Dim szListLabel As String

    aszNetwork(0) = "DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE"
    aszNetwork(1) = "DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE"
    For Each szNetworkFieldName In aszNetwork
      If objNetwork.FindMatchesLong(szNetworkFieldName, lngKeyReference, alngNetwork) Then
        ' Any use as an individual-call reference blocks deletion, whatever the encryption mode.
        If szNetworkFieldName = aszNetwork(1) Then
          tier.Messenger.MsgBox(Resources.ThisEncryptionKeyIsBeingUsedByOneOrMoreChannelProfilesYouMustRemoveAllReferencesToThisKeyBeforeItCanB, MsgBoxStyle.Exclamation)
          Return False
        End If
        For Each lngNetworkRecordNumber In alngNetwork
          ' Every matching record is checked before any label is cleared, so a refusal here
          ' changes nothing for this field.
          If objNetwork.Fields("DSDBM_NETWORK_APCO_ENCRYPT_MODE").ValueLong(lngNetworkRecordNumber) <> 0 Then
            tier.Messenger.MsgBox(Resources.ThisEncryptionKeyIsBeingUsedByOneOrMoreChannelProfilesYouMustRemoveAllReferencesToThisKeyBeforeItCanB, MsgBoxStyle.Exclamation)
            Return False
          End If
        Next lngNetworkRecordNumber
        For Each lngNetworkRecordNumber In alngNetwork
          'clear key selected as virtual label because mode has been reset to none
          If objNetwork.Fields("DSDBM_NETWORK_APCO_ENCRYPT_MODE").ValueLong(lngNetworkRecordNumber) = 0 Then
            objNetwork.Fields("DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL").ValueString(lngNetworkRecordNumber) = String.Empty
          End If
        Next lngNetworkRecordNumber
      End If
    Next szNetworkFieldName

    aszNetworkChannelMap(0) = "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE"
    aszNetworkChannelMap(1) = "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE"
    For Each szNetworkChannelMapFieldName In aszNetworkChannelMap
      If objNetworkChannelMap.FindMatchesLong(szNetworkChannelMapFieldName, lngKeyReference, alngNetworkChannelMapDynamic) Then
        ' Either patch mode being non-zero blocks deletion, whichever reference field matched.
        ' Each patch label is cleared only for a mode of 0.
        For Each lngNetworkChannelMapRecordNumber In alngNetworkChannelMapDynamic
          If objNetworkChannelMap.Fields("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE").ValueLong(lngNetworkChannelMapRecordNumber) <> 0 Then
            tier.Messenger.MsgBox(Resources.ThisEncryptionKeyIsBeingUsedByOneOfThePatchKeyYouMustRemoveAllReferencesToThisKeyBeforeItCanBeDeleted, MsgBoxStyle.Exclamation)
            Return False
          End If
          If objNetworkChannelMap.Fields("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE").ValueLong(lngNetworkChannelMapRecordNumber) <> 0 Then
            tier.Messenger.MsgBox(Resources.ThisEncryptionKeyIsBeingUsedByOneOfThePatchKeyYouMustRemoveAllReferencesToThisKeyBeforeItCanBeDeleted, MsgBoxStyle.Exclamation)
            Return False
          End If
          If objNetworkChannelMap.Fields("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE").ValueLong(lngNetworkChannelMapRecordNumber) = 0 Then
            objNetworkChannelMap.Fields("DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL").ValueString(lngNetworkChannelMapRecordNumber) = String.Empty
          End If
          If objNetworkChannelMap.Fields("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE").ValueLong(lngNetworkChannelMapRecordNumber) = 0 Then
            objNetworkChannelMap.Fields("DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL").ValueString(lngNetworkChannelMapRecordNumber) = String.Empty
          End If
        Next lngNetworkChannelMapRecordNumber
      End If
    Next szNetworkChannelMapFieldName

    ' Any talkgroup member holding this reference blocks deletion. The message is given the
    ' member's talkgroup ID, virtual label and list label.
    For Each lngTalkgroupMemberRecordNumber In objTalkgroupMember.RecordNumbers
      If objTalkgroupMember.Fields("DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE").ValueLong(lngTalkgroupMemberRecordNumber) = lngKeyReference Then
        szVirtualTalkgroupLabel = objTalkgroupMember.Fields("DSDBM_VIRTUAL_TALKGROUP_LABEL").ValueString(lngTalkgroupMemberRecordNumber)
        lngTalkgroupId = objTalkgroupMember.Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(lngTalkgroupMemberRecordNumber)
        lngTalkgroupMemberSetId = objTalkgroupMember.Fields("DSDBM_TALKGROUP_MEMBER_SET_ID").ValueLong(lngTalkgroupMemberRecordNumber)
        szListLabel = gobjLocalTier.TalkGroups.GetTalkgroupListLabel(tier.CurrentProvider, lngTalkgroupMemberSetId)
        tier.Messenger.MsgBox(Resources.ThisEncryptionKeyIsBeingUsedByOneOfTheTalkgroupMemberYouMustRemoveAllReferencesToThisKeyBeforeItCanBeDeleted, 48, lngTalkgroupId.ToString, szVirtualTalkgroupLabel, szListLabel)
        Return False
      End If
    Next lngTalkgroupMemberRecordNumber

    Return True
  End Function

  Public Function OnValidateForm(ByVal objTier As Types.Itier, ByVal blnClosingForm As Boolean) As Boolean
    Dim lngNetworkRecordNumber As Int32
    Dim blnReturn As Boolean = False

    With objTier.CurrentProvider
      ' Record 1 of CURRENTNETWORKNR holds the network record being edited.
      lngNetworkRecordNumber = .Field("CURRENTNETWORKNR").ValueLong(1)
      ' A mode of 0 is accepted with an empty label. Any other mode needs a key label.
      If (.Items(Types.TM9000Items.ItemNETWORK).Fields("DSDBM_NETWORK_APCO_ENCRYPT_MODE").ValueLong(lngNetworkRecordNumber) <> 0) And .Items(Types.TM9000Items.ItemNETWORK).Fields("DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL").ValueString(lngNetworkRecordNumber) = String.Empty Then
        ' 48 is the exclamation message style, the same as MsgBoxStyle.Exclamation used elsewhere.
        objTier.Messenger.MsgBox(Resources.EncryptionKeyNotSetYouMustSpecifyAValueOrSetTheEncryptionModeToClear, 48)
        blnReturn = False
      Else
        blnReturn = True
      End If
    End With

    Return blnReturn

  End Function

  Public Function PostAddProcessingEncryptionKeyLabel(ByVal objTier As Types.Itier, ByVal provider As Types.Iprovider, ByVal gridID As String) As Boolean

    PostAddProcessingEncryptionKeyLabel = True

    With provider
      ' The new key is taken to be the last record.
      Dim lngRecordNr As Int32 = .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).RecordCount
      PostAddProcessingEncryptionKeyLabel = ProcessNewKeyLabel(provider, lngRecordNr, objTier)
    End With

  End Function

  Private Function ProcessNewKeyLabel(ByVal provider As Types.Iprovider, ByVal lngRecordNr As Int32, ByVal objTier As Types.Itier) As Boolean
    Dim alngRecordNrs() As Int32
    Dim blnDuplicateLabel As Boolean
    Dim lngKey As Int32
    Dim lngNextNum As Int32
    Dim lngNewID As Int32
    Dim strTemp As String = String.Empty
    Dim strKeyLabel As String = String.Empty
    Dim objKeyLabelLabelField As Types.IdbItem
    Dim blnReturn As Boolean = False

    With provider
      objKeyLabelLabelField = .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL)

      lngKey = lngRecordNr
      Select Case lngKey
        ' Only record numbers of 0 or above get a label and reference. Otherwise nothing is
        ' written and False is returned.
        Case Is > -1
          strTemp = Resources.Key_Tk0_
          strKeyLabel = objTier.Messenger.Translate(strTemp, lngKey)
          lngNextNum = 0
          ' The candidate label is rebuilt with a rising counter and the scan restarts from record
          ' 1, until no other record holds it. Comparison is exact, without the Trim used when a
          ' label is edited.
          Do
            'to check if entered virtual key label already exists within the network
            blnDuplicateLabel = False
            For lngX As Int32 = 1 To .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).RecordCount
              If (lngX <> lngRecordNr) Then
                If strKeyLabel = objKeyLabelLabelField.Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(lngX) Then  'compare the label entered with the existing record labels
                  lngNextNum = lngNextNum + 1
                  strTemp = Resources.Key_Tk0__Tk1_
                  strKeyLabel = objTier.Messenger.Translate(strTemp, lngKey, lngNextNum)
                  blnDuplicateLabel = True
                  Exit For
                End If
              End If
            Next lngX
          Loop Until Not blnDuplicateLabel


          'gets the next valid key reference number for the new EncryptionKey
          If .Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).FindMatchesLong("DSDBM_APCO_ENCRYPT_KEY_REFERENCE", lngKey + lngNextNum, alngRecordNrs) Then
            ' The preferred reference, record number plus label suffix, is taken only if free. For
            ' example record 3 with suffix 1 tries 4, and GenerateID is used when 4 is already in
            ' use.
            lngNewID = GenerateID(objKeyLabelLabelField, "DSDBM_APCO_ENCRYPT_KEY_REFERENCE")
          Else
            lngNewID = lngKey + lngNextNum
          End If
          ' GenerateID returns -1 when no free value lies within the field's Min and Max. The
          ' record number is then used as the reference.
          If lngNewID = -1 Then
            lngNewID = lngKey
          End If

          objKeyLabelLabelField.Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(lngRecordNr) = strKeyLabel
          objKeyLabelLabelField.Fields("DSDBM_APCO_ENCRYPT_KEY_REFERENCE").ValueLong(lngRecordNr) = lngNewID
          ' -1 marks a key that has no entry yet in the written label list.
          objKeyLabelLabelField.Fields("DSDBM_APCO_ENCRYPT_LABEL_POINTER").ValueLong(lngRecordNr) = -1
          blnReturn = True

      End Select

    End With

    Return blnReturn
  End Function

  Private Sub WriteEncryptionKeyLabels(ByVal objTier As Types.Itier)
    Dim objAdvancedLabels As Types.IdbItem
    Dim objVirtualKeyLabels As Types.IdbItem
    Dim objPointers As Types.IdbItem
    Dim lngLabelRecordNr As Int32
    Dim strTemp As String = String.Empty
    Dim lngFirstRecord As Int32 = 0
    Dim lngFirstSortRecord As Int32 = 0
    Dim lngLastRecord As Int32 = 0
    Dim lngLastSortRecord As Int32 = 0
    Dim lngX As Int32
    Dim lngContinousNr As Int32
    Dim lngTempRecNr As Int32
    Dim lngTempCount As Int32
    Dim pvarArray As VString
    Dim pvarTempArray As VString

    objAdvancedLabels = objTier.CurrentProvider.Items(Types.TM9000Items.ItemADVANCEDLABELS)
    objVirtualKeyLabels = objTier.CurrentProvider.Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL)
    objPointers = objTier.CurrentProvider.Items(Types.TM9000Items.ItemENCRYPTIONKEYLABELPOINTERS)

    If objVirtualKeyLabels.RecordCount < 1 Then
      objPointers.Fields("DSDBM_APCO_ENCRYPT_LABEL_LIST_POINTER").ValueLong(1) = 0
    Else
      pvarArray = New VString()
      pvarTempArray = New VString()
      pvarArray.Sorted = True
      pvarArray.OptionBase = CType(1, CVOptBase)
      pvarTempArray.Sorted = True
      pvarTempArray.OptionBase = CType(1, CVOptBase)
      lngLabelRecordNr = 1
      ' The key record number is right-aligned in a 10-character suffix, for example "EncKeyList"
      ' plus nine spaces and "1". Sorting by the whole string then keeps the prefix order, and
      ' Right(..., 10) recovers the number.
      strTemp = cDEFAULT_KEY_LIST_LABEL & Right(Space(10) & lngLabelRecordNr, 10)
      pvarArray.Add(strTemp)
      lngFirstSortRecord = 0
      lngFirstRecord = 0

      For lngX = 1 To pvarArray.Count
        lngContinousNr = Right(pvarArray(lngX), 10)
        lngLabelRecordNr = objAdvancedLabels.AddRecord
        If lngFirstRecord = 0 Then
          lngFirstRecord = lngLabelRecordNr
        End If
        objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_ID").ValueLong(lngLabelRecordNr) = lngLabelRecordNr - 1
        ' cDEFAULT_KEY_LIST_LABEL is exactly 10 characters, so Left(..., 10) keeps the whole
        ' prefix and drops the numeric suffix.
        objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngLabelRecordNr) = Trim(Left(pvarArray(lngX), 10))
        objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngLabelRecordNr) = Types.AdvancedLabelType.ALTTalkGroupVirtual
        lngTempRecNr = 0
        lngLastRecord = 0
        ' Write virtual user id labels.
        pvarTempArray.Empty()
        For lngTempCount = 1 To objVirtualKeyLabels.RecordCount
          ' Labels are upper-cased only for the sort key, so ordering ignores case. The stored
          ' label text at 630 keeps its original case. The record-number suffix keeps equal labels
          ' as separate entries.
          strTemp = UCase(objVirtualKeyLabels.Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(lngTempCount))
          strTemp = strTemp & Right(Space(10) & lngTempCount, 10)
          pvarTempArray.Add(strTemp)
        Next lngTempCount

        For lngTempCount = 1 To pvarTempArray.Count
          ' Implicit string-to-Int32 conversion of the padded suffix gives back the key record
          ' number this entry was built from.
          lngTempRecNr = Right(pvarTempArray(lngTempCount), 10)
          lngLabelRecordNr = objAdvancedLabels.AddRecord
          If lngLastRecord = 0 Then
            lngLastRecord = lngLabelRecordNr
          End If
          objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_ID").ValueLong(lngLabelRecordNr) = lngLabelRecordNr - 1
          objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngLabelRecordNr) = objVirtualKeyLabels.Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(lngTempRecNr)
          objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngLabelRecordNr) = Types.AdvancedLabelType.ALTMemberId
          objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngLabelRecordNr) = lngTempRecNr - 1
          ' Stores the key's label position zero-based (record number - 1). GetEncryptionKeyLabel
          ' adds 1 back, so record 5 is stored as 4 and read back as record 5.
          objVirtualKeyLabels.Fields("DSDBM_APCO_ENCRYPT_LABEL_POINTER").ValueLong(lngTempRecNr) = lngLabelRecordNr - 1
          ' lngFirstSortRecord holds the previously written entry. Each new entry is chained to it
          ' in both directions, giving a linked list in sorted-label order.
          If lngFirstSortRecord <> 0 Then
            objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngFirstSortRecord) = lngLabelRecordNr - 1
            objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngLabelRecordNr) = lngFirstSortRecord - 1
          End If
          lngFirstSortRecord = lngLabelRecordNr

        Next lngTempCount

        ' Closes the chain into a ring: the last entry's NEXT points at the first entry, and the
        ' first entry's PREV points at the last.
        If lngLastRecord <> 0 Then
          objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngLabelRecordNr) = lngLastRecord - 1
          objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngLastRecord) = lngLabelRecordNr - 1
        End If
        objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngContinousNr) = lngLastRecord - 1

        If lngLastSortRecord <> 0 Then
          objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngLastSortRecord) = lngContinousNr - 1
          objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngContinousNr) = lngLastSortRecord - 1
        End If
        lngLastSortRecord = lngContinousNr

        ' This overwrites the NEXT set at 643. The last entry ends up pointing at the header
        ' record, while the first entry's PREV still points at the last entry.
        If lngFirstRecord <> 0 Then
          objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngLabelRecordNr) = lngFirstRecord - 1
          objAdvancedLabels.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngFirstRecord) = lngLabelRecordNr - 1
        End If

        ' The list pointer is the zero-based number of the last entry written. With no keys the
        ' earlier branch stores 0 instead.
        objPointers.Fields("DSDBM_APCO_ENCRYPT_LABEL_LIST_POINTER").ValueLong(1) = lngLabelRecordNr - 1

      Next lngX

    End If
  End Sub
#End Region

#Region "Hex Conversions"
  Public Sub GetDemoKeyIdHex(ByVal objTier As Types.Itier, ByVal lngRecordNr As Int32)
    Dim objDemoKeyId As Types.IdbItem
    Dim strHexValue As String = String.Empty

    objDemoKeyId = objTier.CurrentProvider.Items(Types.TM9000Items.ItemDemoKeyID)
    strHexValue = ConvertNumericToHex(objDemoKeyId.Fields("DSDBM_APCO_ENCRYPT_DEMO_KEY_KID").ValueLong(lngRecordNr), True)
    ' PadLeft gives at least four characters and never truncates. A two-character result gains two
    ' leading zeros.
    objDemoKeyId.Fields("DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX").ValueString(lngRecordNr) = strHexValue.PadLeft(4, "0"c)

  End Sub

  Public Sub SetDemoKeyIdHex(ByVal objTier As Types.Itier, ByVal lngRecordNr As Int32)
    Dim objDemoKeyId As Types.IdbItem

    objDemoKeyId = objTier.CurrentProvider.Items(Types.TM9000Items.ItemDemoKeyID)
    ' Converts the hex text back, so editing the hex field updates the numeric key ID.
    objDemoKeyId.Fields("DSDBM_APCO_ENCRYPT_DEMO_KEY_KID").ValueLong(lngRecordNr) = modCommonGlobals.ConvertHexToNumericInteger(objDemoKeyId.Fields("DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX").ValueString(lngRecordNr))

  End Sub
#End Region

#Region "Helper functions for enabled states"
  Public Function GetUserDataEncryptEnabledState(ByVal objTier As Types.Itier, ByVal lngRecordNr As Int32) As Boolean
    With objTier.CurrentProvider
      ' Enabled only when at least one key exists and packet data services are on for this record.
      If Not Me.EncryptionKeysExist(objTier.CurrentProvider) Then
        Return False
      ElseIf Not gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(objTier.CurrentProvider, lngRecordNr) Then
        Return False
      Else
        Return True
      End If
    End With
  End Function

  Public Overridable Function EncryptionKeysExist(ByVal provider As Types.Iprovider) As Boolean
    Return provider.Items(Types.TM9000Items.ItemENCRYPTIONKEYLABEL).RecordCount > 0
  End Function

  Public Overridable Function IsProperKeyDetectEnabled(ByVal provider As Types.Iprovider, ByVal recordNumber As Integer) As Boolean
    Dim objItemNetwork As Types.IdbItem = provider.Items(Types.TM9000Items.ItemNETWORK)
    ' Only a stored value of 1 counts as enabled.
    Return objItemNetwork.Fields("DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION").ValueLong(recordNumber) = 1
  End Function
#End Region

#Region "Handle changes from encryption disable state"
  Public Overridable Sub ClearApplyProperKeyDetectWhenEncryptionDisabledIfRequired(ByVal provider As Types.Iprovider, ByVal recordNumber As Integer)
    ' Applying proper key detection while encryption is off cannot stay set once proper key
    ' detection itself is off.
    If Not IsProperKeyDetectEnabled(provider, recordNumber) Then
      Dim objItemNetwork As Types.IdbItem = provider.Items(Types.TM9000Items.ItemNETWORK)
      objItemNetwork.Fields("DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF").ValueLong(recordNumber) = 0
    End If
  End Sub
#End Region

  Public Overridable Sub LateEntryFastUnmuteForwards(ByVal source As Types.Iprovider, ByVal dest As Types.Iprovider)
    Dim nRecordNumber As Integer
    ' Copies by source record numbers, so NETWORKS450 and NETWORK must share record numbering.
    For Each nRecordNumber In source.Items(Types.TM9000Items.ItemNETWORKS450).RecordNumbers
      dest.Items(Types.TM9000Items.ItemNETWORKS450).Fields("DSDBM_NETWORK_LATE_ENTRY_FAST_UNMUTE").ValueLong(nRecordNumber) = _
        source.Items(Types.TM9000Items.ItemNETWORK).Fields("DSDBM_APCO_LATE_ENTRY_FAST_UNMUTE").ValueLong(nRecordNumber)
    Next
  End Sub

  Public Overridable Sub LateEntryFastUnmuteBackwards(ByVal source As Types.Iprovider, ByVal dest As Types.Iprovider)
    Dim nRecordNumber As Integer
    ' Iterates the source's NETWORKS450 record numbers and writes into the destination's NETWORK
    ' item at the same numbers.
    For Each nRecordNumber In source.Items(Types.TM9000Items.ItemNETWORKS450).RecordNumbers
      dest.Items(Types.TM9000Items.ItemNETWORK).Fields("DSDBM_APCO_LATE_ENTRY_FAST_UNMUTE").ValueLong(nRecordNumber) = _
        source.Items(Types.TM9000Items.ItemNETWORKS450).Fields("DSDBM_NETWORK_LATE_ENTRY_FAST_UNMUTE").ValueLong(nRecordNumber)
    Next
  End Sub

End Class
