Imports Types
Imports XpaCore

''' <summary>
''' Each Get copies a stored database value into a derived field shown to the user, and the matching
''' Set converts the derived value back. Get followed by Set should give back the stored value,
''' except where rounding is noted.
''' </summary>
Module modNetworks
    ''' <summary>
    ''' GetAutoOverBeep gets the AutoOverBeep value from the  AutoOverBeepFrequency
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field.</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated.</param>
    ''' <remarks></remarks>
    Sub GetAutoOverBeep(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim derivedField As Types.IdbField
        Dim autoOverBeepFrequencyField As Types.IdbField, networksItem As Types.IdbItem
        derivedField = provider.Field(derivedFieldID)
        networksItem = provider.Items(21) ' items 21
        autoOverBeepFrequencyField = networksItem.Fields("AutoOverBeepFrequency")
        ' The stored value is ten times the displayed Hz. "/" divides as floating point and CInt
        ' rounds halves to even, so a stored value that is not a multiple of 10 loses its last
        ' digit. For example, 10005 gives 1000 and 10015 gives 1002.
        derivedField.ValueLong(recordNumber) = CInt(autoOverBeepFrequencyField.ValueLong(recordNumber) / 10)   '10Hz resolution
    End Sub

    ''' <summary>
    ''' SetAutoOverBeep sets the  AutoOverBeepFrequency value from the  AutoOverBeep
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field.</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated.</param>
    ''' <remarks></remarks>
    Sub SetAutoOverBeep(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim derivedField As Types.IdbField
        Dim autoOverBeepFrequencyField As Types.IdbField, networksItem As Types.IdbItem
        derivedField = provider.Field(derivedFieldID)
        networksItem = provider.Items(21) ' items 21
        autoOverBeepFrequencyField = networksItem.Fields("AutoOverBeepFrequency")
        ' This undoes the /10 in GetAutoOverBeep. It always produces a multiple of 10, so a stored
        ' value like 10005 comes back as 10000 after Get and Set.
        autoOverBeepFrequencyField.ValueLong(recordNumber) = derivedField.ValueLong(recordNumber) * 10  'convert Hz to 10 x Hz
    End Sub

    ''' <summary>
    ''' Gets the value of tx cycling begin tone field.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field.</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated.</param>
    ''' <remarks>
    ''' Frequency is stored as 10th of Hz, so scale it to be in Hz
    ''' </remarks>
    Sub GetTxCyclingBegin(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim txCyclingBeginField As Types.IdbField
        Dim repeatersItem As Types.IdbItem
        Dim txBegin As Integer
        repeatersItem = provider.Items(53)     ' I_REPEATERS = 53
        ' This uses the same rounding as GetAutoOverBeep. A stored value of 14255 shows as 1426,
        ' and SetTxCyclingBegin then writes 14260.
        txBegin = CInt(repeatersItem.Fields("TxBeginToneFreq").ValueLong(recordNumber) / 10) '10Hz resolution
        txCyclingBeginField = provider.Field(derivedFieldID)
        txCyclingBeginField.ValueLong(recordNumber) = txBegin
    End Sub

    ''' <summary>
    ''' Sets the value of TxBeginToneFreq based on changes made to the derived field.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field.</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated.</param>
    ''' <remarks>
    ''' Whenever the derived field is changed, we need to make sure the value is converted back to 10xHz
    ''' </remarks>
    Sub SetTxCyclingBegin(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim txCyclingBeginField As Types.IdbField
        Dim repeatersItem As Types.IdbItem
        Dim derivedFieldValue As Integer
        derivedFieldValue = provider.Field(derivedFieldID).ValueLong(recordNumber)
        repeatersItem = provider.Items(53)     ' I_REPEATERS = 53
        txCyclingBeginField = repeatersItem.Fields("TxBeginToneFreq")
        ' This must stay the inverse of the /10 in GetTxCyclingBegin, or the value shown and the
        ' value programmed will drift apart.
        txCyclingBeginField.ValueLong(recordNumber) = derivedFieldValue * 10 'Scale to 0.1Hz when programming
    End Sub

    ''' <summary>
    '''Gets the value of tx cycling end tone field.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field.</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated.</param>
    ''' <remarks>
    ''' Frequency is stored as 10th of Hz, so scale it to be in Hz
    ''' </remarks>
    Sub GetTxCyclingEnd(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim txCyclingEndField As Types.IdbField
        Dim repeatersItem As Types.IdbItem
        Dim endTxToneFreq As Integer
        repeatersItem = provider.Items(53)     ' I_REPEATERS = 53
        ' This rounds the same way as GetTxCyclingBegin: stored halves go to the even Hz value.
        endTxToneFreq = CInt(repeatersItem.Fields("TxEndToneFreq").ValueLong(recordNumber) / 10) '10Hz resolution
        txCyclingEndField = provider.Field(derivedFieldID)
        txCyclingEndField.ValueLong(recordNumber) = endTxToneFreq
    End Sub

    ''' <summary>
    '''Sets the value of TxEndToneFreq based on changes made to the derived field.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field.</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated.</param>
    ''' <remarks>
    ''' Whenever the derived field is changed, we need to make sure the value is converted back to 10xHz
    ''' </remarks>
    Sub SetTxCyclingEnd(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim txCyclingEndField As Types.IdbField
        Dim repeatersItem As Types.IdbItem
        Dim derivedFieldValue As Integer
        derivedFieldValue = provider.Field(derivedFieldID).ValueLong(recordNumber)
        repeatersItem = provider.Items(53)     ' I_REPEATERS = 53
        txCyclingEndField = repeatersItem.Fields("TxEndToneFreq")
        txCyclingEndField.ValueLong(recordNumber) = derivedFieldValue * 10 'Scale to 0.1Hz when programming
    End Sub

    ''' <summary>
    '''Sets the value of Network pointer based on the change in derived field
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field.</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated.</param>
    ''' <remarks>
    ''' Whenever the derived field is changed, we need to make sure the value is converted back to Network pointer
    ''' </remarks>
    Sub SetSystemID(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim derivedValue As Integer, networkItem As Types.IdbItem
        derivedValue = provider.Field(derivedFieldID).ValueLong(recordNumber)
        networkItem = provider.Items(21)    '21
        ' The derived System ID is stored unchanged as NetworkPointer, so GetSystemID shows the
        ' same number back.
        networkItem.Fields("NetworkPointer").ValueLong(recordNumber) = derivedValue
        ' Record numbers here are 1-based and pointers are 0-based, so record 3 gets SIBTPointer
        ' 2. This is rewritten on every System ID change, whatever ID was entered.
        networkItem.Fields("SIBTPointer").ValueLong(recordNumber) = recordNumber - 1
    End Sub

    ''' <summary>
    ''' Gets the the value of NetworkPointer field and populates System ID 
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated</param>
    ''' <remarks></remarks>
    Sub GetSystemID(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim networkId As Integer
        Dim networkItem As Types.IdbItem
        networkItem = provider.Items(21)    '21
        networkId = networkItem.Fields("NetworkPointer").ValueLong(recordNumber)
        provider.Field(derivedFieldID).ValueLong(recordNumber) = networkId
        ' EmNetworkID is kept equal to the System ID every time the System ID is read.
        provider.Field("EmNetworkID").ValueLong(recordNumber) = provider.Field(derivedFieldID).ValueLong(recordNumber)
    End Sub

    ''' <summary>
    ''' Gets Signalling ID from the associated Signalling record.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated</param>
    ''' <remarks>Signalling ID is a number identifying the signalling system.</remarks> 
    Sub GetNetworkSignallingID(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)

        Dim networkItem As Types.IdbItem
        Dim signallingFieldValue As Integer
        Dim signallingId As Integer
        networkItem = provider.Items(21)    '21
        signallingFieldValue = networkItem.Fields("SignallingPointer").ValueLong(recordNumber)
        ' Signalling types with no Case below, including 0, leave the ID at 0.
        signallingId = 0
        Select Case networkItem.Fields("SignallingType").ValueLong(recordNumber)
            Case 1 ' Selcall
                Dim selcallSystemItem As Types.IdbItem
                selcallSystemItem = provider.Items(29)
                signallingId = ReadSignallingId(selcallSystemItem, "SignalSystemId", signallingFieldValue)

            Case 2 ' DTMF
                Dim dtmfSignallingSystemItem As Types.IdbItem
                dtmfSignallingSystemItem = provider.Items(64)
                signallingId = ReadSignallingId(dtmfSignallingSystemItem, "DTMFNetworkSigSystemID", signallingFieldValue)

            Case 3 'T99
                Dim T99SignallingSystemItem As Types.IdbItem
                T99SignallingSystemItem = provider.Items(37)
                signallingId = ReadSignallingId(T99SignallingSystemItem, "T99NetworkID", signallingFieldValue)

            Case 4 'MDC1200
                Dim MDC1200SignallingSystemItem As Types.IdbItem
                MDC1200SignallingSystemItem = provider.Items(146)
                signallingId = ReadSignallingId(MDC1200SignallingSystemItem, "DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", signallingFieldValue)

            Case 6 ' DMR
                Dim DMRSignallingSystemItem As Types.IdbItem
                DMRSignallingSystemItem = provider.Items(85)
                signallingId = ReadSignallingId(DMRSignallingSystemItem, "DSDBM_NETWORK_DMR_T2_SYSTEM_ID", signallingFieldValue)
        End Select
        ' The derived field is always written, so a previous ID is cleared when the type has no
        ' matching system.
        provider.Field(derivedFieldID).ValueLong(recordNumber) = signallingId
    End Sub

    Private Function ReadSignallingId(ByVal item As Types.IdbItem, ByVal idFieldName As String, ByVal pointerValue As Integer) As Integer
        ' SignallingPointer is 0-based and signalling system records are 1-based, so pointer 0
        ' reads record 1. The check stops a pointer at or past RecordCount from reading a record
        ' that does not exist.
        If item.RecordCount > pointerValue Then
            Return item.Fields(idFieldName).ValueLong(pointerValue + 1)
        End If
        ' A pointer that is out of range reads as ID 0, the same as no signalling.
        Return 0
    End Function
    ''' <summary>
    ''' Sets the the Signalling pointer based on the change in derived field
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID"></param>
    ''' <param name="recordNr"></param>
    ''' <remarks>
    ''' Whenever the derived field is changed, we need to make sure the value is converted back to Signalling Pointer
    ''' </remarks>
    Sub SetNetworkSignallingID(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNr As Integer)
        ' The pointer stays 0 when the signalling type matches no Case, including None.
        Dim id As Integer, networkItem As Types.IdbItem, pointer As Integer = 0
        id = provider.Field(derivedFieldID).ValueLong(recordNr)
        networkItem = provider.Items(21)
        Select Case networkItem.Fields("SignallingType").ValueLong(recordNr)
            Case 0 'None
            Case 1 ' Selcall
                Dim selcallSystemItem As Types.IdbItem
                selcallSystemItem = provider.Items(29)
                pointer = FindSignallingSystemRecord(selcallSystemItem, "SignalSystemId", id)

            Case 2 ' DTMF
                Dim dtmfSignallingSystemItem As Types.IdbItem
                dtmfSignallingSystemItem = provider.Items(64)
                pointer = FindSignallingSystemRecord(dtmfSignallingSystemItem, "DTMFNetworkSigSystemID", id)
            Case 3 'T99
                Dim T99SignallingSystemItem As Types.IdbItem
                T99SignallingSystemItem = provider.Items(37)
                pointer = FindSignallingSystemRecord(T99SignallingSystemItem, "T99NetworkID", id)

            Case 4 'MDC1200
                Dim MDC1200SignallingSystemItem As Types.IdbItem
                MDC1200SignallingSystemItem = provider.Items(146)
                pointer = FindSignallingSystemRecord(MDC1200SignallingSystemItem, "DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", id)

            Case 6 ' DMR
                Dim DMRSignallingSystemItem As Types.IdbItem
                DMRSignallingSystemItem = provider.Items(85)
                pointer = FindSignallingSystemRecord(DMRSignallingSystemItem, "DSDBM_NETWORK_DMR_T2_SYSTEM_ID", id)
        End Select
        ' EmergencyPointer is reset to this record's 0-based index on every signalling change.
        ' Record 4 gets 3.
        networkItem.Fields("EmergencyPointer").ValueLong(recordNr) = recordNr - 1
        ' This is written last and always, so a type with no matching system clears any previous
        ' pointer to 0.
        networkItem.Fields("SignallingPointer").ValueLong(recordNr) = pointer
    End Sub

    Private Function FindSignallingSystemRecord(ByVal item As Types.IdbItem, idFieldName As String, signallingSystemId As Integer) As Integer
        ' ID 0 means no system and gives pointer 0. An ID that is not found also gives 0, and so
        ' does an ID found in record 1, so these three cases are stored the same way.
        If signallingSystemId <> 0 Then
            Dim recordNumber As Integer = item.Fields(idFieldName).FindLong(signallingSystemId)
            If recordNumber <> -1 Then
                ' FindLong returns a 1-based record number, or -1 when nothing matches. A match in
                ' record 4 is stored as pointer 3, which ReadSignallingId turns back into record
                ' 4.
                Return recordNumber - 1
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' GetSignallingOnPTTRelease gets the correct value for SignallingOnPTTRelease from the trailing ANI
    ''' and auto over beep enable flag.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated</param>
    ''' <remarks>
    ''' The value can only be set to Trailing ANI or AutoOverBeep which are both held in separate fields. 
    ''' </remarks>
    Sub GetSignallingOnPTTRelease(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim networkItem As Types.IdbItem
        networkItem = provider.Items(21)    '21
        ' TrailingANI is checked first, so if both flags are 1 the derived value shows
        ' TRAILING_ANI.
        If networkItem.Fields("TrailingANI").ValueLong(recordNumber) = 1 Then
            provider.Field(derivedFieldID).ValueLong(recordNumber) = pcapps_signallingOnPTTRelease_t.TRAILING_ANI
        ElseIf networkItem.Fields("AutoOverBeep").ValueLong(recordNumber) = 1 Then
            provider.Field(derivedFieldID).ValueLong(recordNumber) = pcapps_signallingOnPTTRelease_t.AUTO_OVER_BEEP
        Else
            provider.Field(derivedFieldID).ValueLong(recordNumber) = pcapps_signallingOnPTTRelease_t.NONE_SEL
        End If
    End Sub

    ''' <summary>
    ''' SetSignallingOnPTTRelease sets the correct value for TrailingANI and AutoOverBeep from the 
    ''' SignallingOnPTTRelease value.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="derivedFieldID">Name of the derived field</param>
    ''' <param name="recordNumber">Number of the record for which the field is to be populated</param>
    ''' <remarks>
    ''' The value can only be set to Trailing ANI or AutoOverBeep which are both held in separate fields. 
    ''' </remarks>
    Sub SetSignallingOnPTTRelease(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim networkItem As Types.IdbItem
        Dim trailingANIField, autoOverBeepField As Types.IdbField
        Dim signalingOnPTTRelease As pcapps_signallingOnPTTRelease_t
        networkItem = provider.Items(21)    '21
        trailingANIField = networkItem.Fields("TrailingANI")
        autoOverBeepField = networkItem.Fields("AutoOverBeep")
        signalingOnPTTRelease = provider.Field(derivedFieldID).ValueLong(recordNumber)
        ' Both flags are cleared first so that at most one of them is left at 1. Any value other
        ' than the two handled below, NONE_SEL included, leaves both at 0.
        trailingANIField.ValueLong(recordNumber) = 0
        autoOverBeepField.ValueLong(recordNumber) = 0
        If signalingOnPTTRelease = pcapps_signallingOnPTTRelease_t.TRAILING_ANI Then
            trailingANIField.ValueLong(recordNumber) = 1
        End If

        If signalingOnPTTRelease = pcapps_signallingOnPTTRelease_t.AUTO_OVER_BEEP Then
            autoOverBeepField.ValueLong(recordNumber) = 1
        End If
    End Sub

    ''' <summary>
    ''' Set Navigator value for DSDBM_NETWORK_NAME_FOR_SERVICE_KIT
    ''' </summary>
    ''' <param name="provider">reference to data interface</param>
    ''' <param name="recordNumber">record number of the item being updated.</param>
    ''' <remarks></remarks>
    Sub SetNetworkIdNameFieldValue(ByVal provider As Iprovider, ByVal recordNumber As Integer)
        Dim networksItem As IdbItem

        networksItem = provider.Items(21)
        ' The navigator label is the tracker number alone when the name is null or empty,
        ' otherwise the number and name. Tracker 5 with name "North" gives "5 - North".
        If String.IsNullOrEmpty(networksItem.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(recordNumber)) Then
            networksItem.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE").ValueString(recordNumber) = CStr(networksItem.Fields("NetworkIDTracker").ValueLong(recordNumber))
        Else
            networksItem.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE").ValueString(recordNumber) = CStr(networksItem.Fields("NetworkIDTracker").ValueLong(recordNumber)) & " - " & networksItem.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(recordNumber)
        End If

        networksItem = Nothing
    End Sub

End Module
