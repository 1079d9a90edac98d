Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms
Imports ComVectorLib1
Imports Types
Imports T8200
Imports XpaCore
Imports Garteno.Utilities

''' <summary>
''' Keeps the key-use log as a fixed-size ring in DSDBM_TASK_AND_SKF_LOG, with names in
''' DSDBM_LOG_ENTITIES. Record 1 of DSDBM_CURRENT_LOG holds the zero-based positions of the newest
''' log entry and the newest entity. Record numbers are 1-based, hence the +1 and -1 conversions.
''' </summary>
Friend Class clsDatabaseLog

#Region "DB Log Task/Skf keys"

    Public Sub ClearTaskLogEntries(provider As Iprovider)
        For Each nLogRelatedItemNumber As Integer In {DatabaseItemNumber.DSDBM_CURRENT_LOG, _
                                                      DatabaseItemNumber.DSDBM_TASK_AND_SKF_LOG, _
                                                      DatabaseItemNumber.DSDBM_LOG_ENTITIES}
            With provider.Items(nLogRelatedItemNumber)
                ' After emptying, refill up to MinRecords so each item keeps its minimum record
                ' count.
                .EmptyItem(True)
                While .RecordCount < .MinRecords
                    .AddRecord()
                End While
            End With
        Next nLogRelatedItemNumber
    End Sub

    ''' <summary>
    ''' Add used session keys to the key log
    ''' </summary>
    Public Sub AddTaskLogEntry(tier As Itier)

        ' This is a deferred query, so the Count at the end runs it again, including the messenger
        ' calls.
        Dim sessionKeys = GetCurrentSessionKeys(tier)
        Dim serialNumber As UInt32
        Dim profileRecord As Integer
        Dim littleEndian As Garteno.Utilities.GulliversBitConverter
        Dim data As New List(Of Byte)

        For Each key As SessionKey In sessionKeys
            serialNumber = key.KeySerial
            profileRecord = key.ProfileRecord
            littleEndian = GulliversBitConverter.GetLittleEndian()
            data = New List(Of Byte)

            ' A serial of UInt32.MaxValue is never logged.
            If key.KeySerial = UInt32.MaxValue Then

            ElseIf key.KeySerial = 0 Then
                Dim skfType As Integer
                Dim trunkingSystemPointer = tier.CurrentProvider.Items(DatabaseItemNumber.System) _
                    .Fields("NetworkPointer").FindLong(profileRecord)
                skfType = tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE) _
                    .Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(trunkingSystemPointer)
                If skfType = 2 Then

                Else
                    ' SKF payload is the profile record as 2 little-endian bytes, for example 5
                    ' becomes 05 00. CUShort throws above 65535.
                    data.AddRange(littleEndian.GetBytes(CUShort(profileRecord)))
                    AddLogEntry(tier, syopsy_logEntry_t.syopsy_logEntry_skf, data.ToArray())
                End If

            Else
                ' Task payload is 4 serial bytes then 2 profile bytes. ProcessLogEntry needs all 6
                ' to show the profile.
                data.AddRange(SerializeSerialNumber(serialNumber))
                data.AddRange(littleEndian.GetBytes(CUShort(profileRecord)))
                AddLogEntry(tier, syopsy_logEntry_t.syopsy_logEntry_task, data.ToArray())

            End If
        Next

        ' The virtual log is rebuilt only when at least one key was considered.
        If sessionKeys.Count > 0 Then
            PopulateVirtualLogItem(tier)
        End If
    End Sub

    ''' <summary>
    ''' Serialize the serial number into our format
    ''' </summary>
    ''' <remarks>The key serial number is shifted according to the link layer protocol</remarks>
    Private Function SerializeSerialNumber(serialNumber As UInt32) As IEnumerable(Of Byte)
        Dim temp(3) As Byte
        ' The low byte comes from the fractional part of serial/256 and the other three from the
        ' loop, giving little-endian order. For example 0x12345678 gives 78 56 34 12.
        Dim fraction As Decimal = CDec(serialNumber) / 256
        Dim whole As Decimal = Fix(CDec(serialNumber) / 256)
        temp(0) = (fraction - whole) * 256
        serialNumber = whole


        For i As Int16 = 1 To 3
            temp(i) = serialNumber And &HFF
            serialNumber = serialNumber \ 256
        Next

        Return temp
    End Function

    ''' <summary>
    ''' Read the last session keys from the radio
    ''' </summary>
    ''' <returns>
    ''' The last eight session keys the radio has stored.
    ''' The keys are transformed into a list of uints.
    ''' </returns>
    Public Function GetLastSessionKeysFromRadio(tier As Itier) As IEnumerable(Of UInt32)
        Dim serialList As New List(Of UInt32)
        Dim data() As Byte
        Dim uint As UInt32
        Dim list As VLong
        ' Refresh the item from the radio before reading it.
        tier.Messenger.ReadItemFromRadio(DatabaseItemNumber.DSDBM_TASK_PROGRAMMING)

        With tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_TASK_PROGRAMMING)
            For i As Integer = 1 To .RecordCount
                list = .Fields("DSDBM_TASK_PROGRAMMING_SESSION_KEY").ValueNumList(i)
                list.Reverse()
                ' Each key needs at least 4 bytes, or BitConverter.ToUInt32 throws.
                data = (From datum In list Select CType(datum, Byte)).ToArray
                uint = BitConverter.ToUInt32(data, 0)
                serialList.Add(uint)
            Next
        End With

        Return serialList
    End Function

    ''' <summary>
    ''' Set the last keys to the database
    ''' </summary>
    Public Sub SetLastSessionKeysToDatabase(tier As Itier)
        Dim keyList = GetCurrentSessionKeySerials(tier)

        With tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_TASK_PROGRAMMING)
            ' Rebuild from scratch: record i+1 holds keyList(i).
            .EmptyItem(True)
            ' keyList is deferred, so each Count and each index runs the query again.
            For i As Integer = 0 To keyList.Count - 1
                .AddRecord()
                Dim key = keyList(i)
                Dim data = BitConverter.GetBytes(key)
                ' Stored most significant byte first, for example 0x12345678 becomes 12 34 56 78.
                ' GetLastSessionKeysFromRadio reverses this when reading.
                Array.Reverse(data)
                Dim vlong As New VLong
                Array.ForEach(data, Sub(b As Byte) vlong.Add(b))
                .Fields("DSDBM_TASK_PROGRAMMING_SESSION_KEY").ValueNumList(i + 1) = vlong
            Next
        End With
    End Sub

    ''' <summary>
    ''' Get the current session keys on tier
    ''' </summary>
    Public Function GetCurrentSessionKeys(tier As Itier) As IEnumerable(Of SessionKey)
        ' One key per trunked network record. The serial is resolved by the system ID and WACN of
        ' that record.
        Return From networkRecord In gobjLocalTier.TrunkedNetwork.GetTrunkedNetworkRecords(tier.CurrentProvider)
         Let systemID = gobjLocalTier.TrunkedNetwork.GetSystemIDByRecordNumber(tier, networkRecord)
         Let wacnId = gobjLocalTier.TrunkedNetwork.GetWacnIDByRecordNumber(tier, networkRecord)
         Let serialNumber = tier.Messenger.GetKeySerialNumberBySystemIDAndWacn(systemID, wacnId)
         Select New SessionKey(serialNumber, networkRecord)
    End Function

    ''' <summary>
    ''' Get the keys currently stored in the database
    ''' </summary>
    ''' <returns>Returns the keys currently stored in the database.
    ''' </returns>
    Public Function GetCurrentSessionKeySerials(tier As Itier) As IEnumerable(Of UInt32)
        ' Serials 0 and MaxValue are dropped, and Distinct lists a key shared by several networks
        ' once.
        Return (From key As SessionKey In gobjLocalTier.DatabaseLog.GetCurrentSessionKeys(tier)
                Select key.KeySerial).Where(Function(key As UInt32)
                                                If key = 0 OrElse key = UInt32.MaxValue Then
                                                    Return False
                                                End If
                                                Return True
                                            End Function).Distinct
    End Function

    Public Function GetKeysToDecrement(tier As Itier) As IEnumerable(Of UInt32)
        Dim fromRadio As IEnumerable(Of UInt32) = GetLastSessionKeysFromRadio(tier)
        Dim current As IEnumerable(Of UInt32) = GetCurrentSessionKeySerials(tier)
        ' Configured keys the radio did not report. Except also removes duplicates.
        Dim unused = current.Except(fromRadio)
        Return unused
    End Function

#End Region

#Region "DB and R&F Log Management"
    Friend Sub AddLogEntry(tier As Itier, entryType As syopsy_logEntry_t, data() As Byte)
        ' Name plus product version, so each tool version gets its own entity record.
        Dim entity As String = $"{tier.CurrentTierInfo.TierName} {Application.ProductVersion}"
        Dim entityId As Integer = FindEntity(tier, entity)
        CreateLogEntry(tier, entityId, entryType, data)
    End Sub

    Private Function FindEntity(tier As Itier, entityName As String) As Integer
        Dim matchingRecordNumbers() As Integer
        Dim dbEntityField As IdbField = tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_LOG_ENTITIES).Fields("DSDBM_LOG_ENTITY")

        If dbEntityField.FindMatchesString(entityName, matchingRecordNumbers) Then
            ' Entity references are zero-based, so record n becomes id n-1.
            Return matchingRecordNumbers(0) - 1
        End If

        ' Convert the stored position to a record number, then move to the next one, wrapping past
        ' MaxRecords. For example, with MaxRecords 8 and stored 7: record 8, then next 9, which
        ' wraps to 1.
        Dim nLastEntityRecordNumber As Integer = _
            tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_CURRENT_LOG).Fields("DSDBM_LAST_ENTITIES_ENTRY").ValueLong(1) + 1
        Dim nNextEntityRecordNumber As Integer = nLastEntityRecordNumber + 1

        If nNextEntityRecordNumber > tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_LOG_ENTITIES).MaxRecords Then
            nNextEntityRecordNumber = 1
        End If

        ' Before an occupied slot is reused, delete every log entry that refers to it, so none
        ' shows under the new name.
        If (dbEntityField.ValueString(nNextEntityRecordNumber) <> String.Empty) Then
            Dim tmpLastLogEntry As Integer = tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_CURRENT_LOG).Fields( _
                "DSDBM_LAST_LOG_ENTRY").ValueLong(1) + 1
            With tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_TASK_AND_SKF_LOG)
                ' Walks backwards, so a deletion does not shift an entry still to be checked.
                For i As Integer = .RecordCount To 1 Step -1
                    If .Fields("DSDBM_LOG_ENTITY_REFERENCE").ValueLong(i) = nNextEntityRecordNumber - 1 Then
                        .DeleteRecord(i)

                        ' Deleting at or before the newest entry moves the newest entry down one
                        ' position.
                        If i <= tmpLastLogEntry Then
                            tmpLastLogEntry = (tmpLastLogEntry - 1)
                        End If

                    End If
                Next

                ' Pad back to MaxRecords with empty records right after the newest entry. This
                ' keeps the ring's size and its newest-to-oldest order.
                While .RecordCount < .MaxRecords
                    .InsertRecord(tmpLastLogEntry + 1)
                End While

                ' If every entry up to the newest was deleted, the newest position wraps to the
                ' last record.
                If tmpLastLogEntry < 1 Then
                    tmpLastLogEntry = .MaxRecords
                End If

                tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_CURRENT_LOG).Fields("DSDBM_LAST_LOG_ENTRY").ValueLong(1) = (tmpLastLogEntry - 1)
            End With
        End If

        ' Claim the slot and return its zero-based id.
        dbEntityField.ValueString(nNextEntityRecordNumber) = entityName
        tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_CURRENT_LOG).Fields("DSDBM_LAST_ENTITIES_ENTRY").ValueLong(1) = (nNextEntityRecordNumber - 1)

        Return (nNextEntityRecordNumber - 1)
    End Function

    Private Sub CreateLogEntry(tier As Itier, entityId As Integer, entryType As syopsy_logEntry_t, entryData() As Byte)
        ' Stored in UTC. AddVirtualLogEntry converts it to local time for display.
        Dim utcnow As DateTime = DateTime.UtcNow

        Dim nList As VLong = New VLong
        For Each entry As Byte In entryData
            nList.Add(entry)
        Next

        Dim tmpLastLogEntry As Integer = tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_CURRENT_LOG).Fields( _
            "DSDBM_LAST_LOG_ENTRY").ValueLong(1) + 1
        ' Same wrap as the entity ring: past MaxRecords, go back to record 1.
        Dim nNextLogRecordNumber As Integer = tmpLastLogEntry + 1

        If nNextLogRecordNumber > tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_TASK_AND_SKF_LOG).MaxRecords Then
            nNextLogRecordNumber = 1
        End If

        With tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_TASK_AND_SKF_LOG)
            .Fields("DSDBM_LOG_ENTITY_REFERENCE").ValueLong(nNextLogRecordNumber) = entityId
            .Fields("DSDBM_LOG_ENTRY_TYPE").ValueLong(nNextLogRecordNumber) = entryType
            .Fields("DSDBM_LOG_ENTRY_DATA").ValueNumList(nNextLogRecordNumber) = nList
            .Fields("DSDBM_LOG_ENTRY_YEAR").ValueLong(nNextLogRecordNumber) = utcnow.Year
            .Fields("DSDBM_LOG_ENTRY_MONTH").ValueLong(nNextLogRecordNumber) = utcnow.Month
            .Fields("DSDBM_LOG_ENTRY_DAY").ValueLong(nNextLogRecordNumber) = utcnow.Day
            .Fields("DSDBM_LOG_ENTRY_HOUR").ValueLong(nNextLogRecordNumber) = utcnow.Hour
            .Fields("DSDBM_LOG_ENTRY_MINUTE").ValueLong(nNextLogRecordNumber) = utcnow.Minute
            .Fields("DSDBM_LOG_ENTRY_SECOND").ValueLong(nNextLogRecordNumber) = utcnow.Second
        End With

        tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_CURRENT_LOG).Fields("DSDBM_LAST_LOG_ENTRY").ValueLong(1) = (nNextLogRecordNumber - 1)
    End Sub

    Public Sub PopulateVirtualLogItem(tier As Itier)
        Dim tmpLastLogEntry As Integer
        Dim logRecordNumber As Integer
        Dim tempLogRecordNumber As Integer

        With tier.CurrentProvider
            ' Rebuilt each call, newest first. For example, with 10 records and stored position 3,
            ' the order is 4,3,2,1,10,9,...,5.
            .Items(DatabaseItemNumber.DSDBM_TASK_AND_SKF_LOG_VIRTUAL).EmptyItem(True)

            'Process newest log entries

            tmpLastLogEntry = .Items(DatabaseItemNumber.DSDBM_CURRENT_LOG).Fields("DSDBM_LAST_LOG_ENTRY").ValueLong(1) + 1

            tempLogRecordNumber = tmpLastLogEntry

            For logRecordNumber = tempLogRecordNumber To 1 Step -1
                ProcessLogEntry(tier, logRecordNumber)
            Next

            'Process oldest log entries

            With .Items(DatabaseItemNumber.DSDBM_TASK_AND_SKF_LOG)
                tempLogRecordNumber = .MaxRecords

                For logRecordNumber = tempLogRecordNumber To (tmpLastLogEntry + 1) Step -1
                    ProcessLogEntry(tier, logRecordNumber)
                Next

            End With

        End With

    End Sub

    Private Sub ProcessLogEntry(tier As Itier, index As Integer)
        Dim dbField As IdbItem = tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_TASK_AND_SKF_LOG)
        Dim nList As VLong = dbField.Fields("DSDBM_LOG_ENTRY_DATA").ValueNumList(index)

        Select Case dbField.Fields("DSDBM_LOG_ENTRY_TYPE").ValueLong(index)
            ' Unused records add no virtual row.
            Case syopsy_logEntry_t.syopsy_logEntry_unused

            Case syopsy_logEntry_t.syopsy_logEntry_task
                Dim tmpData As String
                Dim tmpTaskSerialNumber As String
                Dim tmpTaskProfileNumber As String

                ' Returns "" if fewer than 4 bytes are stored.
                tmpTaskSerialNumber = ConvertToLittleEndianNumber(nList, 0, 4)

                tmpTaskProfileNumber = TerminalSupportSoftwareResources.Properties.Resources.Unknown

                If (nList.Count >= 6) Then
                    tmpTaskProfileNumber = ConvertToLittleEndianNumber(nList, 4, 2)
                End If

                tmpData = String.Format(TerminalSupportSoftwareResources.Properties.Resources.TaskLog, tmpTaskSerialNumber, tmpTaskProfileNumber)
                AddVirtualLogEntry(tier, index, tmpData)

            Case syopsy_logEntry_t.syopsy_logEntry_skf

                Dim tmpData As String
                Dim tmpSkfRecordNumber As String

                tmpSkfRecordNumber = TerminalSupportSoftwareResources.Properties.Resources.Unknown

                If (nList.Count >= 2) Then
                    tmpSkfRecordNumber = ConvertToLittleEndianNumber(nList, 0, 2)
                End If

                tmpData = String.Format(TerminalSupportSoftwareResources.Properties.Resources.SkfLog, tmpSkfRecordNumber)
                AddVirtualLogEntry(tier, index, tmpData)

            Case syopsy_logEntry_t.syopsy_logEntry_errorString
                ' Each stored byte is one character.
                AddVirtualLogEntry(tier, index, ConvertToAsciiString(nList, 0, nList.Count))

            Case Else
                AddVirtualLogEntry(tier, index, TerminalSupportSoftwareResources.Properties.Resources.UnsupportedLogType)

        End Select
    End Sub

    Private Sub AddVirtualLogEntry(tier As Itier, index As Integer, data As String)
        Dim entityIndex As Integer

        Dim dbVirtualLogItem As IdbItem = tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_TASK_AND_SKF_LOG_VIRTUAL)
        Dim dbLogItem As IdbItem = tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_TASK_AND_SKF_LOG)
        Dim dbEntitiesField As IdbItem = tier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_LOG_ENTITIES)

        Dim virtualRecordNumber As Integer = dbVirtualLogItem.AddRecord()

        ' The stored fields must form a valid date, or the DateTime constructor throws.
        Dim nLogTime As DateTime = New DateTime(dbLogItem.Fields("DSDBM_LOG_ENTRY_YEAR").ValueLong(index), _
                                                dbLogItem.Fields("DSDBM_LOG_ENTRY_MONTH").ValueLong(index), _
                                                dbLogItem.Fields("DSDBM_LOG_ENTRY_DAY").ValueLong(index), _
                                                dbLogItem.Fields("DSDBM_LOG_ENTRY_HOUR").ValueLong(index), _
                                                dbLogItem.Fields("DSDBM_LOG_ENTRY_MINUTE").ValueLong(index), _
                                                dbLogItem.Fields("DSDBM_LOG_ENTRY_SECOND").ValueLong(index))

        Dim formattedLogTime As String

        ' Converted from the stored UTC value to local time.
        nLogTime = System.TimeZone.CurrentTimeZone.ToLocalTime(nLogTime)
        formattedLogTime = nLogTime.ToShortDateString() & " " & nLogTime.ToLongTimeString()

        dbVirtualLogItem.Fields("DSDBM_LOG_TIMESTAMP").ValueString(virtualRecordNumber) = formattedLogTime
        dbVirtualLogItem.Fields("DSDBM_LOG_TYPE").ValueLong(virtualRecordNumber) = dbLogItem.Fields("DSDBM_LOG_ENTRY_TYPE").ValueLong(index)
        ' Zero-based reference to 1-based record.
        entityIndex = dbLogItem.Fields("DSDBM_LOG_ENTITY_REFERENCE").ValueLong(index) + 1 'database to UI
        dbVirtualLogItem.Fields("DSDBM_LOG_ENTITY").ValueString(virtualRecordNumber) = dbEntitiesField.Fields("DSDBM_LOG_ENTITY").ValueString(entityIndex)
        dbVirtualLogItem.Fields("DSDBM_LOG_DATA").ValueString(virtualRecordNumber) = data
    End Sub

    Private Function ConvertToLittleEndianNumber(vecLong As VLong, startIndex As Int16, numBytes As Int16) As String
        Dim numValue As Decimal
        Dim i As Integer

        If vecLong.Count < (startIndex + numBytes) Then
            Return ""
        End If

        ' Walks from the highest byte down, so the first byte is least significant. For example 78
        ' 56 34 12 gives 305419896.
        For i = (startIndex + numBytes) - 1 To startIndex Step -1
            numValue = numValue * 256
            numValue = numValue + vecLong(i)
        Next

        Return CStr(numValue)
    End Function

    Private Function ConvertToAsciiString(vecLong As VLong, startIndex As Int16, numBytes As Integer) As String
        Dim buildUpString As String = ""
        Dim i As Integer

        If vecLong.Count < (startIndex + numBytes) Then
            Return ""
        End If

        For i = startIndex To (startIndex + numBytes) - 1
            buildUpString = buildUpString & Chr(vecLong(i))
        Next

        Return buildUpString
    End Function
#End Region
End Class
