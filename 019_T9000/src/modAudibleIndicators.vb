Imports Types


Friend Module modAudibleIndicators

    ''' <summary>
    ''' Index 0 is empty so that index 1 to 6 matches the call alert number used in the loops below.
    ''' All three arrays must keep the same order, because one index picks the pointer, type and
    ''' duration field for the same alert.
    ''' </summary>
    Private ReadOnly _alertPointerFieldNames() As String = {vbNullString, "21.Ind1CallAlertPtr", "21.Ind2CallAlertPtr", "21.GroupCallAlertPtr", "21.AllCallAlertPtr", "21.PriorityCallAlertPtr", "21.EmergencyCallAlertPtr"}
    Private ReadOnly _alertTypeFieldNames() As String = {vbNullString, "21.Sequence1AlertType", "21.Sequence2AlertType", "21.GroupCallAlertType", "21.AllCallAlertType", "21.PriorityCallAlertType", "21.EmergencyCallAlertType"}
    Private ReadOnly _alertDurationFieldNames() As String = {vbNullString, "21.SelcallIndivCallAlertDuration1", "21.SelcallIndivCallAlertDuration2", "21.SelcallGroupCallAlertDuration", "21.SelcallSuperGroupCallAlertDuration", "21.SelcallPriorityCallAlertDuration", "21.SelcallEmergencyCallAlertDuration"}

    ''' <summary>
    ''' Record offsets in item 51 are computed from this count, so changing it shifts every call
    ''' alert record of every network except the first.
    ''' </summary>
    Private Const NumberOfCallAlertsPerNetwork As Integer = 6

    '---------------------------------------------------------------------------------------
    ' Procedure : GenerateRecCallAudInd
    ' DateTime  : 13/05/2008 15:40
    ' Purpose   : Add records to the CallAlert table.
    ' Inputs    : provider  The provider
    '---------------------------------------------------------------------------------------
    '
    Public Sub GenerateRecCallAudInd(ByVal provider As Iprovider)
        Dim item As IdbItem


        ' Adds records one at a time until the minimum is reached. If the item already has
        ' MinRecords or more, nothing is added and nothing is removed.
        item = provider.Items(1118)
        While item.RecordCount < item.MinRecords
            item.AddRecord()
        End While

    End Sub


    ''' <summary>
    ''' Example: network 2, call alert 3 gives (2 - 1) * 6 + 3 = 9.
    ''' </summary>
    Private Function CalculateCallAlertRecordNumber(networkRecordNumber As Integer, callAlertRecordNumber As Integer) As Integer
        '<network rec> : 1, 2
        '<trigger rec> : 1 - 6
        'So for network 1 we have records 1-6 and for network 2 we have records 7-12
        Return (networkRecordNumber - 1) * NumberOfCallAlertsPerNetwork + callAlertRecordNumber
    End Function

    Public Sub GetAlertDuration(ByVal provider As Iprovider, _
                                ByVal recordNumber As Integer)

        Dim targetField As String = String.Empty
        Dim targetCallAlertDurationDbField As String = String.Empty
        Dim selectNumberGen As Integer
        Dim iCallAlert As Integer

        ' Pads item 51 first so that record selectNumberGen exists before it is read below.
        CreateCallAlertRecords(provider, recordNumber)

        For iCallAlert = 1 To NumberOfCallAlertsPerNetwork
            targetField = _alertPointerFieldNames(iCallAlert)
            targetCallAlertDurationDbField = _alertDurationFieldNames(iCallAlert)
            selectNumberGen = CalculateCallAlertRecordNumber(recordNumber, iCallAlert)

            ' Copies the duration from the shared call alert record into this network's own field.
            provider.Field(targetCallAlertDurationDbField).ValueLong(recordNumber) = _
                provider.Items(51).Fields("CallAlertInternalDuration").ValueLong(selectNumberGen)

            ' The pointer is stored zero-based. Example: record 9 is stored as 8.
            provider.Field(targetField).ValueLong(recordNumber) = (selectNumberGen - 1)

        Next iCallAlert

    End Sub

    Public Sub SetAlertDuration(ByVal provider As Iprovider, _
                                ByVal recordNumber As Integer)

        Dim targetField As String = String.Empty
        Dim targetCallAlertDurationDbField As String = String.Empty
        Dim selectNumberGen As Integer
        Dim iCallAlert As Integer

        CreateCallAlertRecords(provider, recordNumber)

        For iCallAlert = 1 To NumberOfCallAlertsPerNetwork
            targetField = _alertPointerFieldNames(iCallAlert)
            targetCallAlertDurationDbField = _alertDurationFieldNames(iCallAlert)
            selectNumberGen = CalculateCallAlertRecordNumber(recordNumber, iCallAlert)

            ' This is the reverse of GetAlertDuration. The network field is written back into the
            ' shared call alert record.
            provider.Items(51).Fields("CallAlertInternalDuration").ValueLong(selectNumberGen) = provider.Field(targetCallAlertDurationDbField).ValueLong(recordNumber)
            provider.Field(targetField).ValueLong(recordNumber) = selectNumberGen - 1

        Next iCallAlert

    End Sub

    Public Sub GetAlertType(ByVal provider As Iprovider, _
                            ByVal recordNumber As Integer)

        Dim targetField As String = String.Empty
        Dim targetAlertTypeDbField As String = String.Empty
        Dim selectNumberGen As Integer
        Dim iCallAlert As Integer

        CreateCallAlertRecords(provider, recordNumber)

        For iCallAlert = 1 To NumberOfCallAlertsPerNetwork
            targetField = _alertPointerFieldNames(iCallAlert)
            targetAlertTypeDbField = _alertTypeFieldNames(iCallAlert)
            selectNumberGen = CalculateCallAlertRecordNumber(recordNumber, iCallAlert)

            ' Same record layout as the duration methods, but this copies the alert type.
            provider.Field(targetAlertTypeDbField).ValueLong(recordNumber) = provider.Items(51).Fields("CallAlertType").ValueLong(selectNumberGen)
            provider.Field(targetField).ValueLong(recordNumber) = selectNumberGen - 1

        Next iCallAlert

    End Sub

    Public Sub SetAlertType(ByVal provider As Iprovider, _
                            ByVal recordNumber As Integer)

        Dim targetField As String = String.Empty
        Dim targetAlertTypeDbField As String = String.Empty
        Dim selectNumberGen As Integer
        Dim iCallAlert As Integer

        CreateCallAlertRecords(provider, recordNumber)

        For iCallAlert = 1 To NumberOfCallAlertsPerNetwork
            targetField = _alertPointerFieldNames(iCallAlert)
            targetAlertTypeDbField = _alertTypeFieldNames(iCallAlert)
            selectNumberGen = CalculateCallAlertRecordNumber(recordNumber, iCallAlert)

            ' This is the reverse of GetAlertType.
            provider.Items(51).Fields("CallAlertType").ValueLong(selectNumberGen) = provider.Field(targetAlertTypeDbField).ValueLong(recordNumber)
            provider.Field(targetField).ValueLong(recordNumber) = selectNumberGen - 1

        Next iCallAlert

    End Sub


    '---------------------------------------------------------------------------------------
    ' Procedure : CreateCallAlertRecords
    ' DateTime  : 28/05/2008
    ' Purpose   : Pad the records in the call alerts table to match the number of network records.
    '             
    ' Inputs    : provider
    '             recordNumber  The record number of the Network selected
    '---------------------------------------------------------------------------------------
    '
    Private Sub CreateCallAlertRecords(ByVal provider As Iprovider, _
                                       ByVal recordNumber As Integer)
        Dim item As IdbItem
        Dim totalCallAlertRecords As Integer
        Dim callAlertRecordCounter As Integer

        ' The loop starts after the existing records, so it runs zero times when the item already
        ' holds recordNumber * 6 or more. It never removes records. Example: recordNumber 2 with 6
        ' existing records adds 6 more, giving 12.
        item = provider.Items(51)
        '<network rec> : 1, 2
        '<trigger rec> : 1 - 6
        'So for network 1 we have records 1-6 and for network 2 we have records 7-12
        totalCallAlertRecords = recordNumber * NumberOfCallAlertsPerNetwork
        '<trigger rec> : 1 - 6
        For callAlertRecordCounter = item.RecordCount + 1 To totalCallAlertRecords
            item.AddRecord()
        Next
    End Sub

End Module
