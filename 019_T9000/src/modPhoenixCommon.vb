Module modPhoenixCommon

    ''' <summary>
    ''' Returns the 1-based record number of the first network whose NetworkID equals the channel's
    ''' ChannelNetworkId_t9k, or -1 when none matches.
    ''' </summary>
    Public Function GetChannelNetworkRecordNr(provider As Types.Iprovider, lngChannelRecordNr As Integer) As Integer

        Dim lngID As Integer
        Dim lngNetwork As Integer
        Dim G As Integer
        Dim _GetChannelNetworkRecordNr As Integer = -1

        If provider Is Nothing Then
            ' A missing provider raises error 5 here instead of returning -1.
            Err.Raise(5, "Invalid argument: Provider is Nothing.")
        Else
            With provider
                'search NetworkID using ChannelNetworkId_t9k as key

                'validate channel record number argument
                If lngChannelRecordNr < 1 Or lngChannelRecordNr > .Field("ChannelID_t9k").RecordCount Then
                End If

                'first check the current network
                lngID = .Field("ChannelNetworkId_t9k").ValueLong(lngChannelRecordNr)

                lngNetwork = .Field("NetworkID").RecordCount
                For G = 1 To lngNetwork
                    If .Field("NetworkID").ValueLong(G) = lngID Then
                        _GetChannelNetworkRecordNr = G
                        ' If several networks share an ID, the first match wins.
                        Exit For
                    End If
                Next G
            End With
        End If

        GetChannelNetworkRecordNr = _GetChannelNetworkRecordNr
    End Function

    ''' <summary>
    ''' Returns the signalling system record number for the channel specified.
    ''' </summary>
    ''' <param name="lngChannelRecordNr">Record number of channel to get signalling system for from providers having only an all partitioned channel.</param>
    ''' <remarks>Channel logic V2.00.000</remarks>
    Public Function GetChannelSigSysId(provider As Types.Iprovider, lngChannelRecordNr As Integer) As Integer

        Dim lngNetworkRecordNr As Integer
        Dim lngSignallingType As Integer
        Dim lngSigSysId As Integer

        'channels must have a network
        lngNetworkRecordNr = GetChannelNetworkRecordNr(provider, lngChannelRecordNr)

        'Not all networks have a signalling system
        If lngNetworkRecordNr > 0 Then
            lngSignallingType = provider.Items(21).Fields("SignallingType").ValueLong(lngNetworkRecordNr)
        End If
        ' Any nonzero type counts as having a signalling system; zero leaves the result at 0.
        If lngSignallingType Then
            lngSigSysId = provider.Items(21).Fields("NetworkSignallingID").ValueLong(lngNetworkRecordNr)
        End If

        GetChannelSigSysId = lngSigSysId

    End Function

    Public Function CountPopulatedFreeFormatSequencesForSigSys(objTier As Types.Itier, lngSigSysId As Integer) As Integer
        'This function searches the Free Format Sequences table for the specified Signallings System and
        'returns the number of free format sequences defined.
        'The function returns zero if none are defined.

        Dim rdr As Types.IdbItem = objTier.CurrentProvider.Items("49")
        Dim eTier As String = objTier.TierName
        Dim eTierFreeFormMin As Integer
        Dim eTierFreeFormMax As Integer
        Dim lngFreeFormSeqID As Integer
        Dim lngFFCount As Integer
        Dim lngRecordNr As Integer

        ' Bounds are inclusive: TM8100 accepts IDs 0 to 3 and TM8200 accepts 1 to 100. Any other
        ' tier keeps both bounds at 0, so only ID 0 is counted.
        Select Case eTier
            Case "TM8100"
                eTierFreeFormMin = 0
                eTierFreeFormMax = 3
            Case "TM8200"
                eTierFreeFormMin = 1
                eTierFreeFormMax = 100
        End Select

        lngFFCount = 0
        For lngRecordNr = 1 To rdr.RecordCount
            If Val(rdr.Fields("FreeFormSigSysID").ValueLong(lngRecordNr)) = lngSigSysId Then
                lngFreeFormSeqID = rdr.Fields("FreeFormSeqID").ValueLong(lngRecordNr)
                If lngFreeFormSeqID >= eTierFreeFormMin And lngFreeFormSeqID <= eTierFreeFormMax Then
                    ' A sequence is counted only when its text is non-empty; records with a
                    ' matching ID but blank text are skipped.
                    If Not String.IsNullOrEmpty(rdr.Fields("FreeFormSequence").ValueString(lngRecordNr)) Then lngFFCount = lngFFCount + 1
                End If
            End If
        Next


        CountPopulatedFreeFormatSequencesForSigSys = lngFFCount

    End Function

    Public Sub CopyTierToUI(provider As Types.Iprovider, DerivedFieldID As String, RecordNr As Integer)

        With provider
            ' CopyTierFromUI performs the reverse copy on the same record, so the two methods stay
            ' symmetric.
            .Field(DerivedFieldID).ValueString(RecordNr) = .Field("0.RadioTier").ValueString(RecordNr)
        End With

    End Sub

    Public Sub CopyTierFromUI(provider As Types.Iprovider, DerivedFieldID As String, RecordNr As Integer)

        With provider
            .Field("0.RadioTier").ValueString(RecordNr) = .Field(DerivedFieldID).ValueString(RecordNr)
        End With

    End Sub

End Module
