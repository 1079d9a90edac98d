Option Strict On
Option Explicit On

Imports Garteno.Utilities
Imports Types
Imports XpaCore.CommonGlobals

Module modPhoenixCommon

    ''' <summary>
    ''' Returns the 1-based record number in the network table whose NetworkID equals the channel's
    ''' network ID. Returns -1 when no record matches.
    ''' </summary>
    Function GetChannelNetworkRecordNr(ByVal provider As Iprovider, ByVal lngChannelRecordNr As Integer) As Integer
        Dim lngChannelNetworkID As Integer
        Dim lngNetworkRecordCount As Integer
        Dim lngLoop As Integer
        Dim lngResult As Integer
        Dim blnInvalidRecordNr As Boolean

        lngResult = -1

        If provider Is Nothing Then
            ' Raises VB error 5 instead of returning -1, so callers get an error rather than a
            ' result when provider is Nothing.
            Err.Raise(5, "Invalid argument: Provider is Nothing.")
        Else
            With provider
                blnInvalidRecordNr = lngChannelRecordNr < 1 Or lngChannelRecordNr > .Field("ChannelID_t9k").RecordCount

                If Not blnInvalidRecordNr Then
                    lngChannelNetworkID = .Field("ChannelNetworkId_t9k").ValueLong(lngChannelRecordNr)
                    lngNetworkRecordCount = .Field("NetworkID").RecordCount
                End If

                ' Scans in record order and stops at the first match, so duplicate NetworkID
                ' values resolve to the lowest record number.
                For lngLoop = 1 To lngNetworkRecordCount
                    If .Field("NetworkID").ValueLong(lngLoop) = lngChannelNetworkID Then
                        lngResult = lngLoop
                        Exit For
                    End If
                Next
            End With
        End If

        Return lngResult
    End Function

    ''' <summary>
    ''' Returns the network's NetworkSignallingID. Returns 0 when that network's signalling type is
    ''' 0.
    ''' </summary>
    Function GetChannelSigSysId(ByVal provider As Iprovider, ByVal lngChannelRecordNr As Integer) As Integer
        Dim lngNetworkRecordNr As Integer
        Dim lngSigType As Integer
        Dim lngResult As Integer

        lngNetworkRecordNr = GetChannelNetworkRecordNr(provider, lngChannelRecordNr)
        If lngNetworkRecordNr <> -1 Then
            lngSigType = provider.Items(21).Fields("SignallingType").ValueLong(lngNetworkRecordNr)
        End If
        If lngSigType <> 0 Then
            lngResult = provider.Items(21).Fields("NetworkSignallingID").ValueLong(lngNetworkRecordNr)
        End If

        Return lngResult

    End Function


    ''' <summary>
    ''' Counts the records in table 49 that belong to the signalling system, have a sequence ID
    ''' inside the tier's range, and hold non-empty sequence text.
    ''' </summary>
    Function CountPopulatedFreeFormatSequencesForSigSys(ByVal objTier As Itier, ByVal lngSigSysId As Integer) As Integer

        Dim lngLowestSeqId As Integer
        Dim lngHighestSeqId As Integer
        Dim lngResult As Integer
        Dim lngCount As Integer
        Dim lngLoop As Integer
        Dim lngSeqId As Integer
        Dim objFreeFormatSequencesTbl As IdbItem

        objFreeFormatSequencesTbl = objTier.CurrentProvider.Items(49)
        ' The ID range depends on the tier: TM8100 allows 0 to 3 and TM8200 allows 1 to 100. For
        ' any other tier both bounds stay 0, so only ID 0 counts.
        Select Case objTier.TierName
            Case "TM8100"
                lngLowestSeqId = 0
                lngHighestSeqId = 3
            Case "TM8200"
                lngLowestSeqId = 1
                lngHighestSeqId = 100
        End Select

        'Count the populated free format sequences for the specified sig sys
        '(empty sequences are treated by the provider as being non-existent.)
        lngCount = 0
        For lngLoop = 1 To objFreeFormatSequencesTbl.RecordCount
            If Val(objFreeFormatSequencesTbl.Fields("FreeFormSigSysID").ValueLong(lngLoop)) = lngSigSysId Then
                lngSeqId = objFreeFormatSequencesTbl.Fields("FreeFormSeqID").ValueLong(lngLoop)
                If lngSeqId >= lngLowestSeqId And lngSeqId <= lngHighestSeqId Then
                    If Not String.IsNullOrEmpty(objFreeFormatSequencesTbl.Fields("FreeFormSequence").ValueString(lngLoop)) Then
                        lngCount += 1
                    End If
                End If
            End If
        Next

        lngResult = lngCount

        Return lngResult

    End Function


    ''' <summary>
    ''' Copies the tier value into the derived UI field for the same record. CopyTierFromUI does the
    ''' reverse.
    ''' </summary>
    Sub CopyTierToUI(provider As Iprovider, DerivedFieldID As String, RecordNr As Integer)
        With provider
            .Field(DerivedFieldID).ValueString(RecordNr) = .Field("0.RadioTier").ValueString(RecordNr)
        End With
    End Sub

    Sub CopyTierFromUI(provider As Iprovider, DerivedFieldID As String, RecordNr As Integer)
        With provider
            .Field("0.RadioTier").ValueString(RecordNr) = .Field(DerivedFieldID).ValueString(RecordNr)
        End With
    End Sub
End Module
