#Region " Imports "

Imports Types
Imports ComVectorLib1
Imports TerminalSupportSoftwareResources.Properties

#End Region

Public Module modCommonBackwardsCompatiblity

#Region " Public Methods "

    'COHIB-2036
    ''' <summary>
    ''' Regenerates the Display Indicators from the sourceProvider to the DestProvider
    ''' </summary>
    ''' <param name="sourceProvider">The provider to get the old display indicator data from.</param>
    ''' <param name="destProvider">The destination provider to set the new display indicator data in.</param>
    ''' <remarks></remarks>
    Public Sub RegenDisplayIndicators(ByVal sourceProvider As Iprovider, ByVal destProvider As Iprovider)
        Const mode As MatchType = MatchType.mtFirst
        Dim matchedRecord As Integer
        Dim dsi As IdbItem = sourceProvider.Items(4)
        Dim dsiDest As IdbItem
        dsiDest = destProvider.Items(4)
        Dim coh As IdbItem = sourceProvider.Items(60)
        Dim cohDest As IdbItem
        cohDest = destProvider.Items(60)

        ' The destination is emptied and padded back to MinRecords before matching. Records with
        ' no source match keep whatever AddRecord created, not stale data.
        dsiDest.EmptyItem(True)
        Do Until dsiDest.RecordCount >= dsiDest.MinRecords
            dsiDest.AddRecord()
        Loop

        ' Only records copied at the end of the loop below receive source data; all others stay as
        ' AddRecord created them.
        cohDest.EmptyItem(True)
        Do Until cohDest.RecordCount >= cohDest.MinRecords
            cohDest.AddRecord()
        Loop

        Dim tboIds() As Integer = {22, 23, 25, 32, 26, 24}

        ' The order of these names must match the order of the values in matchValues.
        Dim matchItemNumbers() As String = {"DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID"}


        For i As Integer = 1 To dsiDest.RecordCount
            Dim audOutPut As Integer = dsiDest.Fields("DSDBM_AUDIBLE_INDICATORS_ID").ValueLong(i)
            Dim matchValues() As Object = {dsiDest.Fields("DSDBM_AUDIBLE_INDICATORS_TONESET").ValueLong(i), audOutPut}

            ' A record matches only when toneset and indicator ID are both exactly equal. A result
            ' of 0 is treated as no match, so that record is skipped.
            matchedRecord = dsi.FindMatch(matchItemNumbers, matchValues, mode)

            If Not (matchedRecord = 0) Then
                dsiDest.Fields("EnabledFlag").ValueLong(i) = dsi.Fields("EnabledFlag").ValueLong(matchedRecord)
                dsiDest.Fields("ProgIndex").ValueLong(i) = dsi.Fields("ProgIndex").ValueLong(matchedRecord)
                dsiDest.Fields("DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES").ValueLong(i) = dsi.Fields("DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES").ValueLong(matchedRecord)
                ' Only indicator IDs in tboIds have a record in item 60 that is copied over.
                If tboIds.Contains(audOutPut) Then
                    Dim datadictRec As Integer = dsi.Fields("ProgIndex").ValueLong(matchedRecord)
                    Dim sourceAmIoDisplayRec As Integer = dsiDest.Fields("ProgIndex").ValueLong(i)
                    coh.CopyRecordToItem(datadictRec + 1, cohDest, sourceAmIoDisplayRec + 1)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Regens the string tables.  When ever a translation string is added or subtracted from the DictionaryStrings database item.
    ''' </summary>
    ''' <param name="destProvider">The provider to fix the string tables in.</param>
    ''' <remarks></remarks>
    Public Sub RegenStringTables(ByVal destProvider As Iprovider, ByVal ParamArray itemNumbes() As Integer)
        Dim newPart As IdbPartition

        Dim strTableItem As IdbItem

        ' DirectCast throws if destProvider does not implement IProviderReader(Of IdbPartition).
        ' When there is no head partition, nothing is changed.
        newPart = DirectCast(destProvider, IProviderReader(Of IdbPartition)).HeadPartition
        If newPart IsNot Nothing Then

            For Each strTableNumber As Integer In itemNumbes
                ' Each table is cleared and then padded so it holds at least MinRecords records.
                newPart.ClearItemValues(strTableNumber)
                strTableItem = newPart.Items(strTableNumber)
                Do Until strTableItem.RecordCount >= strTableItem.MinRecords
                    strTableItem.AddRecord()
                Loop
            Next
        End If

    End Sub

    Public Sub RemovePublicAddressFromKeySettings(ByVal objProvider As Iprovider)

        Dim itmKeysettings As IdbItem = objProvider.Items(12)

        Dim keyMatches() As Integer = Nothing
        ' keyMatches is only filled when a match is found, so the loop runs only under that
        ' result.
        If itmKeysettings.Fields("DSDBM_FN_PROXY_ACTION_TYPE").FindMatchesLong(5, keyMatches) Then
            For i As Integer = 0 To keyMatches.Length - 1
                itmKeysettings.Fields("DSDBM_FN_PROXY_ACTION_TYPE").ValueLong(keyMatches(i)) = 0
            Next
        End If

    End Sub

    Public Sub RemovePublicAddressFromProgIO(ByVal objProvider As Iprovider)

        Dim itmProgIO As IdbItem = objProvider.Items(56)
        Dim ioMatches() As Integer = Nothing
        Dim ioPin As Integer
        Dim ioMatchIndex As Integer
        Dim fieldsToSetGlobalDefaults() As String
        Dim itmGpio As IdbItem
        Dim gIOLocation As Integer
        Dim gFieldsToSetGlobalDefaults() As String
        Dim inputItrLoopControlVariableObsoleteFollowing2StatementsForCodeCoverage As Integer

        ' For each output record with action 23, the output action, pin, signal type and label are
        ' reset to their defaults. The input record with the same pin ID is then reset as well.
        If itmProgIO.Fields("DigitalIOOutputAction").FindMatchesLong(23, ioMatches) Then
            fieldsToSetGlobalDefaults = New String() {"DigitalIOOutputAction", _
                                                      "DigitalIOOutputPinID", _
                                                      "DigitalIOOutputSignalType"}

            For ioMatchIndex = 0 To ioMatches.Length - 1
                ' The pin ID is read before the reset below overwrites DigitalIOOutputPinID,
                ' because it is needed afterwards to find the matching input record in item 55.
                ioPin = itmProgIO.Fields("DigitalIOOutputPinID").ValueLong(ioMatches(ioMatchIndex))

                For inputItrLoopControlVariableObsoleteFollowing2StatementsForCodeCoverage = 0 To fieldsToSetGlobalDefaults.Length - 1
                    With itmProgIO.Fields(fieldsToSetGlobalDefaults(inputItrLoopControlVariableObsoleteFollowing2StatementsForCodeCoverage))
                        .ValueLong(ioMatches(ioMatchIndex)) = CInt(.DefaultRecordValue(ioMatches(ioMatchIndex)))
                    End With
                Next

                With itmProgIO.Fields("DigitalIOOutputLabel")
                    .ValueString(ioMatches(ioMatchIndex)) = .DefaultRecordValue(ioMatches(ioMatchIndex))
                End With

                itmGpio = objProvider.Items(55)

                gFieldsToSetGlobalDefaults = New String() {"DigitalIOInputDirection", _
                                                           "DigitalIOInputActiveState", _
                                                           "DigitalIOInputDebounceTime", _
                                                           "DSDBM_MPT_GPIO_OP_MODE"}

                ' The returned record number is 1-based, the same as ValueLong indexing.
                gIOLocation = itmGpio.FindRecNumOfId("DigitalIOInputPinID", ioPin, CVOptBase.optBaseOne)
                For inputItrLoopControlVariableObsoleteFollowing2StatementsForCodeCoverage = 0 To gFieldsToSetGlobalDefaults.Length - 1
                    With itmGpio.Fields(gFieldsToSetGlobalDefaults(inputItrLoopControlVariableObsoleteFollowing2StatementsForCodeCoverage))
                        .ValueLong(gIOLocation) = CInt(.DefaultRecordValue(gIOLocation))
                    End With
                Next

                With itmGpio.Fields("DigitalIOInputLabel")
                    .ValueString(gIOLocation) = .DefaultRecordValue(gIOLocation)
                End With
                itmGpio = Nothing
            Next
        End If

    End Sub

    ''' <summary>
    ''' Checks for bluetooth audio source.
    ''' </summary>
    ''' <param name="tier">The tier to check for bluetooth audio sources in.</param>
    ''' <returns>False if bluetooth is defined as an audio source</returns>
    ''' <remarks></remarks>
    Public Function CheckForBluetoothAudioSource(ByVal tier As Itier) As Boolean
        ' Post 13.00 .02 database version did not support bluetooth audio as an audio source (PTT, MIC, Hookswitch, etc.)
        ' Here we check for an audio source being set to Bluetooth and issue a warning.  This should only happen when we subtract from
        ' Nirvana (the database version right after the latest 13.00 version).

        Const bluetoothauddiosource As Integer = 5
        Dim audioIOMicSource As IdbField
        audioIOMicSource = tier.CurrentProvider.Items(59).Fields("AudioIOMicSource")

        ' Returns False at the first Bluetooth record, so the warning is shown once. Returns True
        ' when there is no such record, including when there are no records at all.
        For source As Integer = 1 To audioIOMicSource.RecordCount()
            If audioIOMicSource.ValueLong(source) = bluetoothauddiosource Then
                tier.Messenger.MsgBox(Resources.BluetoothMicNotSupportedInThisDatabaseVersion, MsgBoxStyle.Exclamation)
                Return False
            End If
        Next
        Return True
    End Function

#End Region

#Region "16 way selector infield data moving"

    Public Sub Copy16WaySelectorFieldsOldToNew(ByVal oldProvider As Iprovider, _
                                               ByVal newProvider As Iprovider)

        ' Only the old provider is checked for item 218. When it is absent, nothing is copied.
        If Not oldProvider.Items.Exists(218) Then
            Return
        End If


        Dim intUserOldItem As IdbItem

        Dim intUserNewItem As IdbItem
        Dim intUserMinRecordCount As Integer

        intUserOldItem = oldProvider.Items(218)
        intUserNewItem = newProvider.Items(218)

        ' Only records present in both items are copied. With 10 old and 16 new records, records 1
        ' to 10 are copied and 11 to 16 are left unchanged.
        intUserMinRecordCount = Math.Min(intUserOldItem.RecordCount, intUserNewItem.RecordCount)

        For iNewRecCount As Integer = 1 To intUserMinRecordCount
            ' CIZ_NUMBER maps to POINTER_1 and ZONE_LABEL_REF maps to POINTER_2. The reverse copy
            ' in Copy16WaySelectorFieldsNewToOld must keep the same pairing.
            intUserNewItem.Fields("DSDBM_16_WAY_POINTER_1").ValueLong(iNewRecCount) = intUserOldItem.Fields("DSDBM_16_WAY_CIZ_NUMBER").ValueLong(iNewRecCount)
            intUserNewItem.Fields("DSDBM_16_WAY_POINTER_2").ValueLong(iNewRecCount) = intUserOldItem.Fields("DSDBM_16_WAY_ZONE_LABEL_REF").ValueLong(iNewRecCount)
        Next


    End Sub

    Public Sub Copy16WaySelectorFieldsNewToOld(ByVal newProvider As Iprovider, _
                                               ByVal oldProvider As Iprovider)

        If Not oldProvider.Items.Exists(218) Then
            Return
        End If


        Dim intUserOldItem As IdbItem
        Dim intUserNewItem As IdbItem
        Dim intUserMinRecordCount As Integer

        intUserOldItem = oldProvider.Items(218)
        intUserNewItem = newProvider.Items(218)

        intUserMinRecordCount = Math.Min(intUserOldItem.RecordCount, intUserNewItem.RecordCount)

        For iNewRecCount As Integer = 1 To intUserMinRecordCount
            intUserOldItem.Fields("DSDBM_16_WAY_CIZ_NUMBER").ValueLong(iNewRecCount) = intUserNewItem.Fields("DSDBM_16_WAY_POINTER_1").ValueLong(iNewRecCount)
            intUserOldItem.Fields("DSDBM_16_WAY_ZONE_LABEL_REF").ValueLong(iNewRecCount) = intUserNewItem.Fields("DSDBM_16_WAY_POINTER_2").ValueLong(iNewRecCount)
        Next
    End Sub

#End Region

#Region "Bird Killer Renaming"
    ''' <summary>
    ''' The following is for human factors request from the field of renaming channel field 'IsUserDefined_t9k' to 'DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL'.  
    ''' For this reason the backwards compatibility is needed.
    ''' </summary>
    ''' <param name="sourceProvider">The source provider.</param>
    ''' <param name="destinationProvider">The destination provider.</param>
    ''' <remarks></remarks>
    Public Sub AccommodateBirdieKillerFieldRenaming(ByVal sourceProvider As Iprovider, ByVal destinationProvider As Iprovider)

        ' The loop count comes from the source field, so the destination field is written at every
        ' source record number.
        For rec As Integer = 1 To sourceProvider.Field("IsUserDefined_t9k").RecordCount
            destinationProvider.Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").ValueLong(rec) = sourceProvider.Field("IsUserDefined_t9k").ValueLong(rec)
        Next
    End Sub

    ''' <summary>
    ''' The following is for human factors request from the field of renaming channel field 'IsUserDefined_t9k' to 'DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL'.  
    ''' For this reason the backwards compatibility is needed.
    ''' </summary>
    ''' <param name="sourceProvider">The source provider.</param>
    ''' <param name="destinationProvider">The destination provider.</param>
    ''' <remarks></remarks>
    Public Sub ReverseBirdieKillerFieldRenaming(ByVal sourceProvider As Iprovider, ByVal destinationProvider As Iprovider)

        For rec As Integer = 1 To sourceProvider.Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").RecordCount
            destinationProvider.Field("IsUserDefined_t9k").ValueLong(rec) = sourceProvider.Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").ValueLong(rec)
        Next
    End Sub

#End Region

End Module
