Option Explicit On
Option Strict On
Imports Garteno.Utilities
Imports System.Linq

''' <summary>
''' Helpers run when saved configuration moves between database versions, in either direction, by
''' copying or resetting values between providers.
''' </summary>
Module modCommonBackwardsCompatiblity

#Region "Fix Functions"
    ''' <summary>
    ''' Rebuilds item 4 in the destination by matching each new indicator to an old one on toneset
    ''' and ID. For MIC indicators it also copies the linked custom indicator record in item 60.
    ''' </summary>
    Friend Sub RegenDisplayIndicators(ByVal sourceProvider As Types.Iprovider, ByVal destProvider As Types.Iprovider)
        Dim itm_old As Types.IdbItem = DirectCast(sourceProvider, Types.IPartitionReader).Items(4)
        Dim itm_new As Types.IdbItem = DirectCast(destProvider, Types.IPartitionReader).Items(4)
        Dim itm_oldCustomIndicators As Types.IdbItem = DirectCast(sourceProvider, Types.IPartitionReader).Items(60)
        Dim itm_newCustomIndicators As Types.IdbItem = DirectCast(destProvider, Types.IPartitionReader).Items(60)
        Dim lng_index As Integer
        Dim lng_IndicatorNewHitNumber As Integer
        Dim lng_IndicatorOldHitNumber As Integer
        Dim lngProgIndexOld As Integer
        Dim lngProgIndexNew As Integer

        ' PA, telephone, combined and telephone Tx indicators
        ' At the start the indicators were implemented as 4 fixed indicators, each of which could be configured to 1 of 24 tones/emulations/etc. 
        ' Later the ability to control things like MIC in these tones/emulations was added. 
        ' Thus repeated tone/emulations were required, with different record items as a result.

        With itm_new
            ' The records must exist before the loop below fills them. New indicators with no old
            ' match keep these emptied values.
            .EmptyItem(True) ' Empty the record instead of deleting it.
            Do While .RecordCount < .MinRecords
                .AddRecord()
            Loop
        End With

        With itm_newCustomIndicators
            .EmptyItem(True) ' Empty the record instead of deleting it.
            Do While .RecordCount < .MinRecords
                .AddRecord()
            Loop
        End With

        ' MIC indicator values
        Dim MicIndicatorValues(5) As Integer 'We could work out the tone from the tone/configurable item number if we wanted to
        MicIndicatorValues(0) = 22
        MicIndicatorValues(1) = 23
        MicIndicatorValues(2) = 25
        MicIndicatorValues(3) = 32
        MicIndicatorValues(4) = 26
        MicIndicatorValues(5) = 24
        Dim fieldsToSearch(1) As String
        fieldsToSearch(0) = "DSDBM_AUDIBLE_INDICATORS_TONESET" ' Configurable strings to search.
        fieldsToSearch(1) = "DSDBM_AUDIBLE_INDICATORS_ID" ' "Is configurable" field to search for as well.
        Dim matchValues(1) As Object

        ' Records are 1-based. After the padding above, this runs over at least MinRecords
        ' records.
        For lng_index = 1 To itm_new.RecordCount
            lng_IndicatorNewHitNumber = CInt(itm_new.Fields("DSDBM_AUDIBLE_INDICATORS_ID").ValueLong(lng_index))
            matchValues(0) = CInt(itm_new.Fields("DSDBM_AUDIBLE_INDICATORS_TONESET").ValueLong(lng_index))
            matchValues(1) = lng_IndicatorNewHitNumber ' This should search for the correct types in the old db
            ' A result of 0 means no old record has this toneset and ID pair, so nothing is copied
            ' for it.
            lng_IndicatorOldHitNumber = itm_old.FindMatch(fieldsToSearch, matchValues, Types.MatchType.mtFirst)

            If lng_IndicatorOldHitNumber <> 0 Then
                itm_new.Fields("EnabledFlag").ValueLong(lng_index) = _
                    itm_old.Fields("EnabledFlag").ValueLong(lng_IndicatorOldHitNumber)

                ' This must come before the ProgIndex read below. The new ProgIndex then equals
                ' the old one.
                itm_new.Fields("ProgIndex").ValueLong(lng_index) = _
                    itm_old.Fields("ProgIndex").ValueLong(lng_IndicatorOldHitNumber)

                itm_new.Fields("DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES").ValueLong(lng_index) = _
                    itm_old.Fields("DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES").ValueLong(lng_IndicatorOldHitNumber)

                ' Only the indicator IDs listed in MicIndicatorValues carry a custom indicator
                ' record.
                If MicIndicatorValues.Contains(lng_IndicatorNewHitNumber) Then
                    lngProgIndexOld = CInt(itm_old.Fields("ProgIndex").ValueLong(lng_IndicatorOldHitNumber))
                    lngProgIndexNew = CInt(itm_new.Fields("ProgIndex").ValueLong(lng_index))
                    ' ProgIndex is zero-based and record numbers are 1-based. For example,
                    ' ProgIndex 2 copies record 3 to record 3.
                    itm_oldCustomIndicators.CopyRecordToItem(lngProgIndexOld + 1, itm_newCustomIndicators, lngProgIndexNew + 1)
                End If
            End If
        Next

    End Sub

#End Region

    ' This is not very temporary. This call will be part of every code drop forever. 
    ' It's just that there will be a new list of item numbers each release. 
    ' But the concept of deleting the contents of string tables is future proof.
    Friend Sub RegenStringTables(ByVal destProvider As Types.Iprovider, ByVal itemNumbes() As Integer)
        Dim itm_new As Types.IdbItem
        Dim lngItemIndex As Integer
        Dim lng_ItemNumber As Integer
        Dim head As Types.IdbPartition
        Dim string_tableNumber As String

        ' A raw database may have no head partition, and then nothing is cleared.
        head = DirectCast(destProvider, Types.IProviderReader(Of Types.IdbPartition)).HeadPartition
        If Not head Is Nothing Then ' May be no string content in raw data.
            For lngItemIndex = 0 To itemNumbes.Length - 1
                lng_ItemNumber = itemNumbes(lngItemIndex)
                string_tableNumber = CType(lng_ItemNumber, String)
                ' The string table is cleared by its item number as a string, then read back by
                ' the same number as an integer.
                head.ClearItemValues(lng_ItemNumber, False)
                itm_new = DirectCast(head, Types.IPartitionReader).Items(lng_ItemNumber)
                ' Clearing can leave fewer than MinRecords records, so the table is padded again.
                Do While itm_new.RecordCount < itm_new.MinRecords
                    itm_new.AddRecord()
                Loop
            Next
        End If
    End Sub

    Public Sub RemovePublicAddressFromKeySettings(ByVal objProvider As Types.Iprovider)

        Dim itm_menuItem As Types.IdbItem
        Dim matches() As Integer = Nothing
        Dim lngIndex As Integer

        itm_menuItem = DirectCast(objProvider, Types.IPartitionReader).Items(12)
        ' Every record whose action type equals 5 is set to 0. When nothing matches, the method
        ' changes nothing.
        If itm_menuItem.Fields("DSDBM_FN_PROXY_ACTION_TYPE").FindMatchesLong(5, matches) Then
            For lngIndex = 0 To matches.Length - 1
                ' It should never be public address, so we don't even bother with a benevolence check.
                itm_menuItem.Fields("DSDBM_FN_PROXY_ACTION_TYPE").ValueLong(matches(lngIndex)) = 0
            Next
        End If

    End Sub

    Public Sub RemovePublicAddressFromProgIO(ByVal objProvider As Types.Iprovider)
        Const IO_OUTPUT_ACTION_PUBLIC_ADDRESS As Integer = 23

        Dim tIoActions As Types.IdbItem
        Dim lMatches() As Integer = Nothing
        Dim lIIndex As Integer
        Dim lPinId As Integer
        Dim lPinIndex As Integer
        Dim strFields() As String
        Dim strOutputFields() As String
        Dim lDeadRecordIndex As Integer

        tIoActions = DirectCast(objProvider, Types.IPartitionReader).Items(56)
        ' Each matching output record is reset to its per-record defaults. The input record for
        ' the same pin in item 55 is reset as well.
        If tIoActions.Fields("DigitalIOOutputAction").FindMatchesLong(IO_OUTPUT_ACTION_PUBLIC_ADDRESS, lMatches) Then
            strOutputFields = New String() {"DigitalIOOutputAction", "DigitalIOOutputPinID", "DigitalIOOutputSignalType"}
            For lIIndex = 0 To lMatches.Length - 1
                ' Record number isn't always record number in 1.24.1 to 1.26. In raw OMM there can be gaps because there is an Id field.
                ' Get the pin ID in the record we're zeroing.
                lPinId = CInt(tIoActions.Fields("DigitalIOOutputPinID").ValueLong(lMatches(lIIndex)))
                ' Set the pin to an undefined signal type. 
                ' We don't need to check if the flag already indicates something else. 1.24 was broken but we didn't need to be.
                ' Reset Just the values that would be different than the default.

                ' MPT-4343
                ' Not different than the default.
                ' The original behaviour was to reconfigure as if it were/becoming 1.24.1 (with the flag)
                For lPinIndex = 0 To strOutputFields.Length - 1
                    ' The pin ID was read above, before this loop resets DigitalIOOutputPinID.
                    ' Reading it afterwards would look up the default pin instead.
                    With tIoActions.Fields(strOutputFields(lPinIndex))
                        .ValueLong(lMatches(lIIndex)) = CInt(.DefaultRecordValue(lMatches(lIIndex)))
                    End With
                Next

                ' Now reset the label.
                With tIoActions.Fields("DigitalIOOutputLabel")
                    .ValueString(lMatches(lIIndex)) = .DefaultRecordValue(lMatches(lIIndex))
                End With

                With DirectCast(objProvider, Types.IPartitionReader).Items(55)
                    strFields = New String() {"DigitalIOInputDirection", "DigitalIOInputActiveState", "DigitalIOInputDebounceTime", "DSDBM_MPT_GPIO_OP_MODE"}
                    ' The input is found by pin ID rather than by record number, because record
                    ' numbers and IDs can differ.
                    lDeadRecordIndex = .FindRecNumOfId("DigitalIOInputPinID", lPinId, ComVectorLib1.CVOptBase.optBaseOne)
                    For lPinIndex = 0 To strFields.Length - 1
                        With .Fields(strFields(lPinIndex))
                            .ValueLong(lDeadRecordIndex) = CInt(.DefaultRecordValue(lDeadRecordIndex))
                        End With
                    Next
                    With .Fields("DigitalIOInputLabel")
                        .ValueString(lDeadRecordIndex) = .DefaultRecordValue(lDeadRecordIndex)
                    End With
                End With
            Next
        End If

    End Sub

    ''' <summary>
    ''' Shows a warning and returns False at the first microphone source equal to 5. Returns True
    ''' otherwise, including when there are no records.
    ''' </summary>
    Public Function CheckForBluetoothAudioSource(ByVal tier As Types.Itier) As Boolean
        Dim lngIndex As Integer

        With DirectCast(tier.CurrentProvider, Types.IPartitionReader).Items(59).Fields("AudioIOMicSource")
            For lngIndex = 1 To .RecordCount
                If .ValueLong(lngIndex) = 5 Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.BluetoothMicNotSupportedInThisDatabaseVersion, MsgBoxStyle.Exclamation)
                    Return False
                End If
            Next
        End With

        Return True
    End Function

    Public Sub Copy16WaySelectorFieldsOldToNew(ByVal oldProvider As Types.Iprovider, ByVal newProvider As Types.Iprovider)
        ' Only the old provider is checked for item 218. The new provider must have it whenever
        ' the old one does.
        If Not DirectCast(oldProvider, Types.IPartitionReader).Items.Exists(218) Then
            Exit Sub
        End If
        Dim oldItem As Types.IdbItem = DirectCast(oldProvider, Types.IPartitionReader).Items(218)
        Dim newItem As Types.IdbItem = DirectCast(newProvider, Types.IPartitionReader).Items(218)

        Dim itemCount As Integer
        ' Copying only the shorter record count keeps both sides in range. For example, 16 old
        ' records and 10 new records copy 10.
        itemCount = Math.Min(oldItem.RecordCount, newItem.RecordCount)

        For i As Integer = 1 To itemCount
            newItem.Fields("DSDBM_16_WAY_POINTER_1").ValueLong(i) = oldItem.Fields("DSDBM_16_WAY_CIZ_NUMBER").ValueLong(i)
            newItem.Fields("DSDBM_16_WAY_POINTER_2").ValueLong(i) = oldItem.Fields("DSDBM_16_WAY_ZONE_LABEL_REF").ValueLong(i)
        Next
    End Sub
    ''' <summary>
    ''' This is the inverse of Copy16WaySelectorFieldsOldToNew, with the same existence check and
    ''' the same record limit.
    ''' </summary>
    Public Sub Copy16WaySelectorFieldsNewToOld(ByVal newProvider As Types.Iprovider, ByVal oldProvider As Types.Iprovider)
        If Not DirectCast(oldProvider, Types.IPartitionReader).Items.Exists(218) Then
            Exit Sub
        End If
        Dim oldItem As Types.IdbItem = DirectCast(oldProvider, Types.IPartitionReader).Items(218)
        Dim newItem As Types.IdbItem = DirectCast(newProvider, Types.IPartitionReader).Items(218)

        Dim itemCount As Integer
        itemCount = Math.Min(oldItem.RecordCount, newItem.RecordCount)

        For i As Integer = 1 To itemCount
            oldItem.Fields("DSDBM_16_WAY_CIZ_NUMBER").ValueLong(i) = newItem.Fields("DSDBM_16_WAY_POINTER_1").ValueLong(i)
            oldItem.Fields("DSDBM_16_WAY_ZONE_LABEL_REF").ValueLong(i) = newItem.Fields("DSDBM_16_WAY_POINTER_2").ValueLong(i)
        Next
    End Sub

    ' MSI-19803 & MSI-19964
    ' DSDB Additions\alterations
    Public Sub AccommodateBirdieKillerFieldRenaming(sourceProvider As Types.Iprovider, destinationProvider As Types.Iprovider)
        ' The destination field is indexed by the source's record count, so it must have at least
        ' that many records.
        For i As Integer = 1 To CType(sourceProvider, Types.IPartitionReader).Field("IsUserDefined_t9k").RecordCount
            CType(destinationProvider, Types.IPartitionReader).Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").ValueLong(i) = CType(sourceProvider, Types.IPartitionReader).Field("IsUserDefined_t9k").ValueLong(i)
        Next
    End Sub
    ''' <summary>
    ''' This is the inverse of AccommodateBirdieKillerFieldRenaming and has the same record count
    ''' precondition.
    ''' </summary>
    Public Sub ReverseBirdieKillerFieldRenaming(sourceProvider As Types.Iprovider, destinationProvider As Types.Iprovider)
        For i As Integer = 1 To CType(sourceProvider, Types.IPartitionReader).Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").RecordCount
            CType(destinationProvider, Types.IPartitionReader).Field("IsUserDefined_t9k").ValueLong(i) = CType(sourceProvider, Types.IPartitionReader).Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").ValueLong(i)
        Next
    End Sub
End Module
