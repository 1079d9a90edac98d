Imports Types
Imports ComVectorLib1

''' <summary>
''' Maintains the CIB (item 7): one record per zone and channel number, holding the channel ID,
''' kept sorted by zone and then channel number. FindRecord's binary search depends on that
''' order, so every insert uses the position it returns and UpdateCibRecords re-sorts after
''' changing zones.
''' </summary>
Public Class clsCIB
    Public Function FindCibRec(objTier As Itier,
                               lngZoneId As Integer,
                               lngChannelNumber As Integer,
                               Optional ByVal eBase As CVOptBase = CVOptBase.optBaseOne) As Integer

        Return FindCibRecord(objTier.CurrentProvider, lngZoneId, lngChannelNumber, eBase)
    End Function

    ''' <summary>
    ''' Returns the record number of the zone and channel pair, 1-based by default or 0-based
    ''' with cvBase0. Not found is -1 in both bases. Example: a match on record 1 returns 0 with
    ''' cvBase0.
    ''' </summary>
    Public Function FindCibRecord(provider As Iprovider,
                                  lngZoneId As Integer,
                                  lngChannelNumber As Integer,
                                  Optional ByVal eBase As CVOptBase = CVOptBase.optBaseOne) As Integer

        Dim lngPos As Integer
        FindCibRecord = -1
        If FindRecord(provider.Items(7), lngZoneId, lngChannelNumber, lngPos) Then
            If eBase = CVOptBase.optBaseZero Then
                lngPos -= 1
            End If
            FindCibRecord = lngPos
        End If
    End Function

    ''' <summary>
    ''' A pair already present is left as it is, channel ID included, and the call still reports
    ''' success. This lets BuildCIB feed it pairs found in both source items.
    ''' </summary>
    Public Function AddCibRecord(objTier As Itier,
                                 lngZoneId As Integer,
                                 lngChannelId As Integer,
                                 lngChannelNumber As Integer,
                                 Optional ByVal addingFirstZone As Boolean = False) As Boolean
        'This function will insert a record in the sorted CIB.

        Dim lngInsertPos As Integer
        Dim objCibItm As IdbItem

        objCibItm = objTier.CurrentProvider.Items(7)
        If FindRecord(objCibItm, lngZoneId, lngChannelNumber, lngInsertPos) Then
            If Not addingFirstZone Then    '// (if zone 1) then's a dupe not possible to add it but no need to complain, just catching this for the first zone
            End If
        Else
            With objCibItm
                ' lngInsertPos stays 0 only when the CIB is empty, because FindRecord then
                ' returns without setting it. In that case the record is appended, and
                ' AddRecord's record number is used for the writes.
                If lngInsertPos <> 0 Then
                    .InsertRecord(lngInsertPos)
                Else
                    lngInsertPos = .AddRecord
                End If
                .Fields("DSDBM_CIB_ZONE_ID").ValueLong(lngInsertPos) = lngZoneId
                .Fields("CibChannelID").ValueLong(lngInsertPos) = lngChannelId
                .Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(lngInsertPos) = lngChannelNumber
            End With
        End If
        'Return success
        AddCibRecord = True
    End Function

    ''' <summary>
    ''' Removes the pair if it is present. An absent pair is ignored, and the call still returns
    ''' True.
    ''' </summary>
    Public Function RemoveChannelRecord(objTier As Itier, lngZoneId As Integer, lngChannelNumber As Integer) As Boolean
        'This function will remoce a channel record from the CIB
        Dim lngPos As Integer
        Dim objCibItm As IdbItem

        objCibItm = objTier.CurrentProvider.Items(7)
        If FindRecord(objCibItm, lngZoneId, lngChannelNumber, lngPos) Then
            objCibItm.DeleteRecord(lngPos)
        End If
        'Return success
        RemoveChannelRecord = True
    End Function

    Public Function RemoveZoneRecords(objTier As Itier, lngZoneId As Integer) As Boolean
        'This function removes all channel records for the given zone 
        Dim X As Integer
        Dim Y As Integer
        Dim lngCibZoneId As Integer
        Dim objFld As IdbField
        Dim objCibItm As IdbItem

        objCibItm = objTier.CurrentProvider.Items(7)
        objFld = objCibItm.Fields("DSDBM_CIB_ZONE_ID")
        'Loop backwards for (potentially) better performance
        For X = objFld.RecordCount To 1 Step -1
            lngCibZoneId = CType(objFld.ValueLong(X), Integer)
            Select Case True
                Case lngCibZoneId = lngZoneId
                    'Delete this record - this may not be the lasrt CIB record for the zone if the zone number is not orderd sequentially
                    objCibItm.DeleteRecord(X)
                Case lngCibZoneId < lngZoneId
                    Exit For      'End of CIB records for this zone (assuming the CIB is correctly sorted!)
            End Select
        Next X
        'Return success
        RemoveZoneRecords = True
    End Function   'RemoveZoneRecords

    Public Function UpdateCibRecords(objTier As Itier, lngOldZoneId As Integer, lngNewZoneId As Integer) As Boolean
        'This function will change all instances of OldZoneId in the CIB with NewZoneId
        Dim lngZoneRecNrs() As Integer
        Dim objCibItm As IdbItem
        ' Declares two elements, 0 and 1: the sort keys in priority order, zone first and then
        ' channel number.
        Dim objFld(1) As IdbField

        objCibItm = objTier.CurrentProvider.Items(7)
        If objCibItm.FindMatchesLong("DSDBM_CIB_ZONE_ID", lngOldZoneId, lngZoneRecNrs) Then
            'Change every record that has the old zone to a record that has no zone
            objCibItm.UpdateRecordsLong("DSDBM_CIB_ZONE_ID", lngZoneRecNrs, lngNewZoneId)

            'We need to restore the item to a sorted state as we've possibly just messed it up.
            'So use SortValuesByField to re-order all records in the item based on ZoneId and ChannelNumber.
            objFld(0) = objCibItm.Fields("DSDBM_CIB_ZONE_ID")
            objFld(1) = objCibItm.Fields("DSDBM_CIB_CHANNEL_NUMBER")
            objCibItm.SortValuesByField(objFld, -1)    'Re-order every record in the database 
        End If
        'Return success
        UpdateCibRecords = True
    End Function   'UpdateCibRecords()

    ''' <summary>
    ''' Moves a channel to a new number within its zone while keeping its channel ID. The old
    ''' record is deleted before the second search, so the insertion point is computed on the
    ''' table without it. If the new number already exists in the zone, nothing is inserted and
    ''' the old record stays deleted. An unknown old number changes nothing.
    ''' </summary>
    Public Function UpdateCibRecord(objTier As Itier, lngZoneId As Integer, lngOldChannelNumber As Integer, lngNewChannelNumber As Integer) As Boolean
        'This function will change the channel number in a channel's record in the CIB
        Dim lngCibChanId As Integer
        Dim objProvider As Iprovider
        Dim objCibItm As IdbItem
        Dim lngInsertPos As Integer

        objProvider = objTier.CurrentProvider
        objCibItm = objProvider.Items(7)
        If (FindRecord(objCibItm, lngZoneId, lngOldChannelNumber, lngInsertPos)) Then
            '/////////////////////////////////////////////////////////////////////////////////////////////////////////
            lngCibChanId = CType(objCibItm.Fields("CibChannelID").ValueLong(lngInsertPos), Integer)
            objCibItm.DeleteRecord(lngInsertPos)
            If Not FindRecord(objCibItm, lngZoneId, lngNewChannelNumber, lngInsertPos) Then
                objCibItm.InsertRecord(lngInsertPos)
                objCibItm.Fields("DSDBM_CIB_ZONE_ID").ValueLong(lngInsertPos) = lngZoneId
                objCibItm.Fields("CibChannelID").ValueLong(lngInsertPos) = lngCibChanId
                objCibItm.Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(lngInsertPos) = lngNewChannelNumber
            End If
        End If
        'Return success
        UpdateCibRecord = True
    End Function   'UpdateCibRecord

    ''' <summary>
    ''' Builds the CIB only when it is empty; a CIB with any record is treated as complete and
    ''' left unchanged. Channels come from item 5 and then item 1123, each added through
    ''' AddCibRecord so the sort order holds. A pair present in both keeps item 5's channel ID.
    ''' </summary>
    Public Function BuildCIB(objTier As Itier) As Boolean
        'This function will build the sorted Channel Information Block table
        Dim X As Integer
        Dim I As Integer
        Dim objCibItm As IdbItem
        Dim objSrcItm As IdbItem
        Dim lngItems() As Integer = Nothing
        Dim objProvider As Iprovider

        objProvider = objTier.CurrentProvider
        'return success if CIB already made
        objCibItm = objProvider.Items(7)
        If objCibItm.RecordCount <> 0 Then Return True
        'Get the items to copy
        lngItems = {5, 1123}

        For X = 0 To lngItems.Length - 1
            objSrcItm = objProvider.Items(lngItems(X))
            For I = 1 To objSrcItm.RecordCount
                With objSrcItm
                    AddCibRecord(objTier, .Fields("ZoneID").ValueLong(I), .Fields("ChannelIDTracker").ValueLong(I), .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(I), False)
                End With
            Next I
        Next X
        objProvider = Nothing
        'Return success
        BuildCIB = True
    End Function   'BuildCIB()

    ''' <summary>
    ''' Binary search over 1-based records, comparing zone first and then channel number. On an
    ''' empty CIB it returns False without touching lngPos, so the caller's value is kept;
    ''' AddCibRecord relies on that 0.
    ''' </summary>
    Public Function FindRecord(objCib As IdbItem, lngZoneId As Integer, lngChannelNumber As Integer, ByRef lngPos As Integer) As Boolean
        'This function invokes a binary search to find the channel record in the sorted CIB.
        'If the channel is not found, then the function will return the correct insertion point
        'lngPos is always filled in with either the match position or the insertion position
        Dim lngTest As Integer
        Dim lngSearch As Integer
        Dim lngMin As Integer = 1
        Dim lngMax As Integer
        'CIB channel data fields
        Dim objCibZoneIdFld As IdbField
        Dim objCibChannelNumberFld As IdbField
        Dim lngTestZone As Integer
        Dim lngTestChannel As Integer

        'Initialisation - return value and set up common variables
        With objCib
            lngMax = .RecordCount
            objCibZoneIdFld = .Fields("DSDBM_CIB_ZONE_ID")
            objCibChannelNumberFld = .Fields("DSDBM_CIB_CHANNEL_NUMBER")
        End With
        'Failure case - empty CIB
        If lngMax = 0 Then Return False

        'Special case first comparison
        If lngMin = lngMax Then
            ' A single record is compared directly, because the loop below needs a range of at
            ' least two records.
            lngSearch = lngMin
            lngTestZone = objCibZoneIdFld.ValueLong(lngMin)
            lngTestChannel = objCibChannelNumberFld.ValueLong(lngMin)
            Return TestSingleRecord(lngZoneId, lngChannelNumber, lngTestZone, lngTestChannel, lngSearch, lngPos)
        End If

        'Keep searching until we've exhausted all the data
        Do
            'Create a test value at the midpoint of the array
            lngSearch = CInt(Fix((lngMin + lngMax) / 2))

            'test for zone;
            lngTest = objCibZoneIdFld.ValueLong(lngSearch)
            ' lngSearch is the floor of the midpoint; for example, bounds 1 and 4 give 2. The
            ' channel number is compared only when the zone matches, which gives
            ' zone-then-channel order.
            If IsHit(lngZoneId, lngTest, lngSearch, lngMin, lngMax) Then

                'test for Channel once zone has been found
                lngTest = objCibChannelNumberFld.ValueLong(lngSearch)
                If IsHit(lngChannelNumber, lngTest, lngSearch, lngMin, lngMax) Then  'If return value is true then
                    Exit Do                                                      'We have a match and will leave the loop
                End If                                                          'We've found the right channel on the right zone
            End If                                                              'We've found the right zone

            'Special case for last comparison - we're closing in on the final position
            If lngMin = lngMax Then lngSearch = lngMin
        Loop While lngMin <> lngMax

        'Is it a match or an insertion point?
        If lngZoneId = objCibZoneIdFld.ValueLong(lngSearch) And lngChannelNumber = objCibChannelNumberFld.ValueLong(lngSearch) Then
            'We have a match
            lngPos = lngSearch
            Return True
        Else    'It's not a match - check if it's one off
            ' The bounds have met on one record, so TestSingleRecord returns the position just
            ' before or just after it.
            Return TestSingleRecord(lngZoneId, lngChannelNumber, objCibZoneIdFld.ValueLong(lngSearch), objCibChannelNumberFld.ValueLong(lngSearch), lngSearch, lngPos)
        End If
    End Function

    Private Function IsHit(lngVal As Integer, lngTest As Integer, lngSearch As Integer, ByRef lngMin As Integer, ByRef lngMax As Integer) As Boolean
        'Check if this is a hit - If return value is true then we have a match

        Select Case True
            Case lngTest < lngVal
                ' Bounds move to lngSearch, not past it. When the midpoint equals lngMin it
                ' must step by one, or the loop would repeat the same range. Example: bounds 5
                ' and 6 give midpoint 5; if record 5 is smaller, lngMin becomes 6 and the loop
                ' ends.
                If lngSearch = lngMin Then
                    lngMin += 1 'Test Wether on last loop first
                Else
                    lngMin = lngSearch
                End If
            Case lngTest = lngVal
                Return True
            Case lngTest > lngVal
                lngMax = lngSearch
        End Select
    End Function

    ''' <summary>
    ''' Compares the target with one record and sets lngPos to the match or to the insertion
    ''' point. Returns True only on an exact match.
    ''' </summary>
    Private Function TestSingleRecord(lngZoneId As Integer, lngChannelNumber As Integer, lngTestZone As Integer, lngTestChannel As Integer, lngSearch As Integer, ByRef lngPos As Integer) As Boolean
        '/////////////////////////////////////////////////////////////////////////////////////////////////////////
        TestSingleRecord = False      'Default return value
        ' The literals passed as ByRef bounds are temporary copies in VB, so IsHit's bound
        ' changes are discarded and only its result is used.
        If IsHit(lngZoneId, lngTestZone, lngSearch, 1, 1) Then
            'Got a match on the zone - no chance to insert if it's already here - now test channel
            If IsHit(lngChannelNumber, lngTestChannel, lngSearch, 1, 1) Then 'zone is lngtestzone which is cibzonefld.value(lngsearch) 
                'We have a match
                lngPos = lngSearch
                Return True
            Else
                lngPos = SetInsertPos(lngZoneId, lngChannelNumber, lngTestZone, lngTestChannel, lngSearch)
            End If
        Else
            lngPos = SetInsertPos(lngZoneId, lngChannelNumber, lngTestZone, lngTestChannel, lngSearch)
        End If
    End Function

    ''' <summary>
    ''' Returns lngRow to insert before the compared record and lngRow + 1 to insert after it.
    ''' Example: record 7 holds zone 2, channel 5; zone 2 channel 3 gives 7, zone 2 channel 9
    ''' gives 8, and zone 3 gives 8. An exact match never reaches here; it would fit no case and
    ''' return 0.
    ''' </summary>
    Private Function SetInsertPos(lngZoneId As Integer, lngChannelNumber As Integer, lngTestZone As Integer, lngTestChannel As Integer, lngRow As Integer) As Integer
        'This function will determine where we're trying to insert the record
        'Is the record less than the test position? If so then it's the insert position
        'If the record is greater than the test position then it's one position past the test position
        '/////////////////////////////////////////////////////////////////////////////////////////////////////////
        Select Case True
            Case lngZoneId < lngTestZone                                                        'Compare the Zone Id 
                Return lngRow                                                                   'Return the row number
            Case lngZoneId > lngTestZone                                                        'Compare the Zone Id 
                Return lngRow + 1                                                               'Return one plus row number as the record is greater
            Case lngZoneId = lngTestZone And lngChannelNumber < lngTestChannel                  'Compare the Zone Id & Channel Number - if the Zone Id's are the same & Channel Number is less that Test Channel number
                Return lngRow                                                                   'Return the row number
            Case lngZoneId = lngTestZone And lngChannelNumber > lngTestChannel                  'Compare the Zone Id & Channel Number - if the Zone Id's are the same & Channel Number is greater that Test Channel number
                Return lngRow + 1                                                               'Return one plus row number as the record is greater
        End Select                                                                              'End of selection
    End Function

End Class
