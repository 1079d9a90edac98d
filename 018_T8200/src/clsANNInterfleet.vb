Option Strict Off
Option Explicit On

Imports Types
Imports System.Windows.Forms
Friend Class clsANNInterfleet
    Private Const cFLEET_SIZE_LARGE As String = "LARGE"


    Public Sub SetIFANNPrefix(provider As Iprovider, derivedFieldID As String, recordNr As Integer)
        'Copy the value ANN prefix from the interfleet to the fleet
        Dim lngInterfleetANNPrefix As Integer

        ' A blank entry, as GetIFANNPrefix shows for numbering model 0, is stored as 0; a
        ' non-numeric entry makes CInt raise an exception.
        If provider.Field(derivedFieldID).ValueString(recordNr) <> String.Empty Then lngInterfleetANNPrefix = CInt(provider.Field(derivedFieldID).ValueString(recordNr))
        provider.Field("DSDBM_MPT_ANN_PREFIX").ValueLong(recordNr) = lngInterfleetANNPrefix
    End Sub

    Public Sub GetIFANNPrefix(provider As Iprovider, derivedFieldID As String, recordNr As Integer)
        Dim lngNetworkID As Integer
        Dim lngFleetRecordNr As Integer
        Dim lngANNNumberingModel As Integer
        Dim lngANNPrefix As Integer

        'Get the Network Fleet record
        lngNetworkID = provider.Items(cITEM_IF_ANN).Fields("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID").ValueLong(recordNr)
        With provider.Items(cITEM_NETWORK_FLEET)
            lngFleetRecordNr = .Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").FindLong(lngNetworkID)
            lngANNNumberingModel = .Fields("DSDBM_MPT_ANN_NUMBERING_MODEL").ValueLong(lngFleetRecordNr)
        End With

        ' A numbering model of 0 shows a blank prefix instead of the stored value.
        If lngANNNumberingModel <> 0 Then
            lngANNPrefix = provider.Field("DSDBM_MPT_ANN_PREFIX").ValueLong(recordNr)
            provider.Field(derivedFieldID).ValueString(recordNr) = CStr(lngANNPrefix)
        Else
            provider.Field(derivedFieldID).ValueString(recordNr) = vbNullString
        End If
    End Sub


    Public Sub GetIFANNFleet(objTier As Itier, derivedFieldID As String, recordNr As Integer)
        Dim strFleetSize As String
        Dim lngNetworkID As Integer
        Dim lngNetworkRecordNr As Integer
        Dim lngANNPrefix As Integer
        Dim lngFleetNumber As Integer
        Dim strFleetNumber As String

        ' Starts empty, so a single digit is padded unless the size comes back as LARGE.
        strFleetSize = String.Empty
        lngNetworkID = objTier.CurrentProvider.Items(cITEM_IF_ANN).Fields("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID").ValueLong(recordNr)
        lngNetworkRecordNr = objTier.CurrentProvider.Items(cITEM_NETWORK).Fields("DSDBM_MPT_NETWORK_IDTRACKER").FindLong(lngNetworkID)

        With objTier.CurrentProvider
            lngANNPrefix = .Items(cITEM_IF_ANN).Fields("DSDBM_MPT_ANN_PREFIX").ValueLong(recordNr)
            lngFleetNumber = .Items(cITEM_IF_ANN).Fields("DSDBM_MPT_ANN_FLEET").ValueLong(recordNr)
            gobjLocalTier.ANN.ReturnFleetSizeByFleet(objTier, strFleetSize, objTier.CurrentProvider.Items(cITEM_ANN_NUMBERING_PLAN), lngNetworkRecordNr, lngFleetNumber, lngANNPrefix)
            strFleetNumber = lngFleetNumber.ToString()
            'Only de-normalized fleet number with zero if fleet size is not large
            If strFleetSize <> cFLEET_SIZE_LARGE Then
                ' For example, fleet 5 shows as "05". Numbers of two or more digits stay
                ' unchanged.
                If Len(Trim(strFleetNumber)) < 2 Then
                    strFleetNumber = "0" & strFleetNumber
                End If
            End If
            .Items(cITEM_IF_ANN).Fields("DSDBM_MPT_ANN_FLEET_UI").ValueString(recordNr) = strFleetNumber
        End With
    End Sub

    Public Sub SetIFANNFleet(provider As Iprovider, derivedFieldID As String, recordNr As Integer)
        Dim lngInterfleetANNFleet As Integer

        lngInterfleetANNFleet = Convert.ToInt32(provider.Field(derivedFieldID).ValueString(recordNr))
        provider.Field("DSDBM_MPT_ANN_FLEET").ValueLong(recordNr) = lngInterfleetANNFleet
    End Sub

    ''' <summary>
    ''' Shifts every interfleet network id up by one after reading. OnPreWrite takes the one back
    ''' off before saving, so the two must stay paired. For example, a stored 0 shows as 1 and is
    ''' written back as 0.
    ''' </summary>
    Public Sub OnPostRead(objTier As Itier)
        Dim lngNewMPTNetworkID As Integer
        Dim objItemANN As IdbItem
        Dim objItemTempANN As IdbItem
        Dim objFldMPTNetworkID As IdbField
        Dim lngRecord As Integer

        ' With no trunked network, neither the shift nor the temp copy is done.
        If gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) = False Then
            Exit Sub
        End If

        With objTier.CurrentProvider
            objItemANN = .Items(cITEM_IF_ANN)
            objItemTempANN = .Items(cITEM_TEMP_ANN)
            ' The first network record's id picks the records that are listed initially.
            lngNewMPTNetworkID = .Items(cITEM_NETWORK).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(1)

            objFldMPTNetworkID = objItemANN.Fields("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID")
            For lngRecord = 1 To objFldMPTNetworkID.RecordCount
                objFldMPTNetworkID.ValueLong(lngRecord) = objFldMPTNetworkID.ValueLong(lngRecord) + 1
            Next lngRecord

            'Now copy network fleet records to TempItemANN.
            objItemTempANN.EmptyItem(True)
            objItemANN.CopyToItemByFilterLong(objItemTempANN, "DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID", lngNewMPTNetworkID)
        End With 'objTier.CurrentProvider

    End Sub

    Public Sub OnPreWrite(objTier As Itier)
        Dim alngFieldNrs(0) As IdbField
        Dim lngRecord As Integer
        Dim objItemANN As IdbItem

        With objTier.CurrentProvider
            'Revert network ID
            If .Items.Exists(cITEM_IF_ANN) = True Then
                objItemANN = .Items(cITEM_IF_ANN)
                ' OnPostRead raised the ids by one only where a trunked network exists.
                If gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) Then
                    With objItemANN.Fields("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID")
                        For lngRecord = 1 To .RecordCount
                            .ValueLong(lngRecord) = .ValueLong(lngRecord) - 1
                        Next lngRecord
                    End With
                End If
                alngFieldNrs(0) = objItemANN.Fields("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID")
                ' Records are saved ordered by network id.
                objItemANN.SortValuesByField(
                        alngFieldNrs,
                        -1
                    )
            End If
        End With 'objTier.CurrentProvider

    End Sub

    Public Sub OnChangeMPTNetwork(objTier As Itier, lngNewMPTNetworkID As Integer)
        Dim objItemANN As IdbItem
        Dim objItemTempANN As IdbItem


        'Now copy network fleet records to TempItemANN.
        objItemANN = objTier.CurrentProvider.Items(cITEM_IF_ANN)
        objItemTempANN = objTier.CurrentProvider.Items(cITEM_TEMP_ANN)
        ' Cleared before the copy, as in OnPostRead, so records of the previous network do not
        ' remain.
        objItemTempANN.EmptyItem(True)
        objItemANN.CopyToItemByFilterLong(objItemTempANN, "DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID", lngNewMPTNetworkID)

        ' The grid is refreshed after the copy so it shows the new network's records.
        objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_ANN_LEAD")


    End Sub


End Class
