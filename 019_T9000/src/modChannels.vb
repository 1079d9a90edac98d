Imports XpaCore
Imports Types
Imports ComVectorLib1
Imports DorteTia.VB6Library

Module modChannels

    ''' <summary>
    ''' Band type cached by SetIsBirdieChannel when it handles record 1 and reused for every later
    ''' record, so record 1 must be processed first or later records use the previous band.
    ''' </summary>
    Private BandType As Integer

    ''' <summary>
    ''' One stored companding setting drives both transmit compression and reception expansion.
    ''' </summary>
    Public Sub SetCompanding(ByVal provider As Iprovider, ByVal recordNumber As Integer)      'G.Root + 4

        'set txCompression = ChannelCompanding
        'set ReceptionExpansion = ChannelCompanding

        Dim Channel As IdbItem
        Dim Companding As Integer

        Channel = provider.Items(5)

        Companding = Channel.Fields("ChannelCompanding").ValueLong(recordNumber)
        Channel.Fields("TxCompression").ValueLong(recordNumber) = Companding
        Channel.Fields("ReceptionExpansion").ValueLong(recordNumber) = Companding

        Channel = Nothing

    End Sub
    ''' <summary>
    ''' Only transmit compression is read back, so a differing reception expansion value is lost.
    ''' </summary>
    Public Sub GetCompanding(ByVal provider As Iprovider, ByVal recordNumber As Integer)       'G.Root + 4

        'set ChannelCompanding = txCompression (assume reception companding matches)

        Dim Channel As IdbItem

        Channel = provider.Items(5)
        Channel.Fields("ChannelCompanding").ValueLong(recordNumber) = Channel.Fields("TxCompression").ValueLong(recordNumber)
        Channel = Nothing

    End Sub
    ''' <summary>
    ''' Converts the UI MHz string to Hz for storage. For example, "450.0125" becomes 450012500. The
    ''' Double is converted on assignment to the Long field, so fractions of a Hz are rounded.
    ''' </summary>
    Public Sub SetTxFrequency(ByVal provider As Iprovider, ByVal objField As IdbField, ByVal RecordNr As Integer)    'G.Root + 88

        Dim value As Double

        value = CDblLocal(objField.ValueString(RecordNr))
        provider.Items(5).Fields("ChannelTxFreq").ValueLong(RecordNr) = value * 1000000.0

    End Sub
    ''' <summary>
    ''' Reverse of SetTxFrequency: the stored Hz value is shown in MHz.
    ''' </summary>
    Public Sub GetTxFrequency(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim txfreq As String

        txfreq = ConvertHzToMHz(provider.Field("5.ChannelTxFreq").ValueDouble(recordNumber))
        provider.Field(derivedFieldID).ValueString(recordNumber) = txfreq
    End Sub
    Public Sub SetRxFrequency(ByVal provider As Iprovider, ByVal field As IdbField, ByVal recordNumber As Integer)  'G.root+99

        Dim value As Double

        value = CDblLocal(field.ValueString(recordNumber))
        provider.Items(5).Fields("ChannelRxFreq").ValueLong(recordNumber) = value * 1000000.0

    End Sub
    Public Sub GetRxFrequency(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim rxfreq As String

        rxfreq = ConvertHzToMHz(provider.Field("5.ChannelRxFreq").ValueDouble(recordNumber))
        provider.Field(derivedFieldID).ValueString(recordNumber) = rxfreq

    End Sub
    ''' <summary>
    ''' The birdie flag is the band's computed birdie state flipped by the manual toggle. For
    ''' example, a computed birdie with the toggle set to 1 is stored as 0, and a non-birdie with
    ''' the toggle set to 1 is stored as 1.
    ''' </summary>
    Public Sub SetIsBirdieChannel(ByVal provider As Iprovider, ByVal field As IdbField, ByVal recordNumber As Integer)  '6.IsBirdie
        Dim RxFreqFromDB As Double
        Dim Channel As IdbItem
        Dim BandLimits As ChanBandLimits
        Dim isInBand As Boolean
        Dim IsBirdie As Boolean
        ' Band limits are read from record 1 of item 34 only once per pass, on the first record.
        If recordNumber = 1 Then
            BandLimits = mod9000BandLimits.GetBandLimitsByBandEnum(VB6SpecialMethods.ByVal6(provider.Field("34.Band").ValueLong(1)))
            BandType = BandLimits.BandType
        End If

        Channel = provider.Items(5)
        ' Uses the UI receive frequency string in MHz, so the UI field must already be derived for
        ' this record.
        RxFreqFromDB = CDbl(Channel.Fields("ChannelRxFreqUI").ValueString(recordNumber))
        IsBirdie = mod9000BandLimits.IsBirdieChannel9000(RxFreqFromDB, BandType)
        ' The toggle field takes precedence over the user defined field when both exist. With
        ' neither, the computed value is stored unchanged.
        If Channel.Fields.Exists("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL") Then
            ' Assign Manually Toggled Birdie Value
            isInBand = Channel.Fields("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").ValueLong(recordNumber) = 1
        ElseIf Channel.Fields.Exists("IsUserDefinedBirdieChannel") Then
            ' Assign Manually Defined Birdie Value
            isInBand = Channel.Fields("IsUserDefinedBirdieChannel").ValueLong(recordNumber) = 1
        Else
            ' Assign Default Birdie Value
            isInBand = False
        End If
        ' Xor lets the manual flag invert the computed result rather than replace it.
        If (isInBand Xor IsBirdie) Then
            Channel.Fields("IsBirdieChannel").ValueLong(recordNumber) = 1 ' True
        Else
            Channel.Fields("IsBirdieChannel").ValueLong(recordNumber) = 0 ' False
        End If

        Channel = Nothing

    End Sub
    Public Sub GetChannelNetworkID(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        '//Channel Network ID
        ''Get Derived Channel Network ID from the Database channel Network ID (DB)
        Dim channelNetID As Integer
        Dim idxNetID As Integer
        Select Case derivedFieldID
            Case "5.ChannelNetworkIdUI"
                idxNetID = provider.Items(5).Fields("ChannelNetworkId").ValueLong(recordNumber)
            Case "53.NetworkIDTracker"
                idxNetID = provider.Items(53).Fields("NetworkId").ValueLong(recordNumber)
        End Select
        ' Stored network ids are zero-based indexes into item 21, whose records start at 1, hence
        ' the +1. For example, a stored 0 reads record 1. Any other derived field id leaves the
        ' index at 0 and reads record 1.
        channelNetID = provider.Items(21).Fields("NetworkPointer").ValueLong(idxNetID + 1)
        provider.Field(derivedFieldID).ValueLong(recordNumber) = channelNetID
    End Sub
    Public Sub SetChannelNetworkID(ByVal provider As Iprovider, ByVal field As IdbField, ByVal recordNumber As Integer)

        Dim itemRecord As Integer
        Dim channelNetID As Integer
        channelNetID = field.ValueLong(recordNumber)
        ' -1 means no network carries this id; the stored reference is then left unchanged.
        itemRecord = provider.Items(21).Fields("NetworkIDTracker").FindLong(channelNetID, CVSearchDirection.searchForward)
        If itemRecord <> -1 Then
            'to ensure consistent logic of converting 8300 to xtl
            itemRecord = itemRecord - 1
            Select Case field.ItemID
                Case 5
                    provider.Items(5).Fields("ChannelNetworkId").ValueLong(recordNumber) = itemRecord
                Case 53
                    provider.Items(53).Fields("NetworkID").ValueLong(recordNumber) = itemRecord 'No conversion is defined
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Builds the UI burst sequence text for a channel or preset call burst pointer. The item
    ''' number is taken from the text before the first "." in the derived field id.
    ''' </summary>
    Public Sub GetPresetSelcallIndex(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)
        Dim BurstArr As VLong
        Dim BurstArrStr As String = String.Empty
        Dim TmpStr As Integer
        Dim CPStr As Integer
        Dim FieldIDStr As Integer
        Dim Burstindex As Integer
        Dim BurstType As Integer
        Dim Mapped_BurstArrStr As String

        CPStr = InStr(1, derivedFieldID, ".", CompareMethod.Binary)
        FieldIDStr = Integer.Parse(Left(derivedFieldID, CPStr - 1))
        Dim Item As IdbItem
        Dim PresetZoneRef As Integer
        Select Case FieldIDStr
            ' Check that the preset call channel does not exist before processing this field
            Case 5

            Case 76
                Item = provider.Items(76)
                PresetZoneRef = Item.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(recordNumber)
                Item = Nothing
                ' A preset call without a zone is skipped and its derived field is not written.
                If (PresetZoneRef = 0) Then
                    Return
                End If
            Case Else
                Exit Sub
        End Select

        Select Case derivedFieldID

            ' Channel Fields
            Case "5.RepeaterBurstSeq"
                TmpStr = provider.Field("5.RepeaterBurst").ValueLong(recordNumber)
            Case "5.CallerIDBurstSeq"
                TmpStr = provider.Field("5.CallerIDBurst").ValueLong(recordNumber)
            Case "5.TXCallBurstSeq"
                TmpStr = provider.Field("5.TXCallBurst").ValueLong(recordNumber)
            Case "5.StatusBurstSeq"
                TmpStr = provider.Field("5.StatusBurst").ValueLong(recordNumber)
            Case "5.RepeaterAccessToneSeq"
                TmpStr = provider.Field("5.RepeaterAccessTone").ValueLong(recordNumber)
            Case "5.Lead-In-ToneSeq"
                TmpStr = provider.Field("5.Lead-In-Tone").ValueLong(recordNumber)

                ' Preset Selcall Fields
            Case "76.RepeaterBurstSeq"
                TmpStr = provider.Field("76.DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER").ValueLong(recordNumber)
            Case "76.CallerIDBurstSeq"
                TmpStr = provider.Field("76.DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER").ValueLong(recordNumber)
            Case "76.TXCallBurstSeq"
                TmpStr = provider.Field("76.DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER").ValueLong(recordNumber)
            Case "76.StatusBurstSeq"
                TmpStr = provider.Field("76.DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER").ValueLong(recordNumber)
        End Select
        ' Pointer 0 means no burst assigned and is shown as empty. Otherwise it is a zero-based
        ' index into item 30, hence +1.
        If TmpStr = 0 Then
            BurstArrStr = String.Empty
        Else
            BurstArr = VB6SpecialMethods.ByVal6(provider.Field("30.FixedFormatBurstSeq").ValueNumList(TmpStr + 1))
            BurstArrStr = NumarrayToString(BurstArr)

            Burstindex = GetSigSysRecNrForFixedFormBurst(provider, TmpStr + 1)
            BurstType = provider.Items(30).Fields("FixedFormatBurstType").ValueLong(TmpStr + 1)

            ' The status mapping runs first and its output is passed on to MapBurstToUI, so the
            ' two mappings must stay in this order.
            Mapped_BurstArrStr = MapStatusBurstToUI(BurstArrStr, provider.Items(29).Fields("DerivedTxFormat").ValueString(Burstindex), BurstType)
            BurstArrStr = MapBurstToUI(provider, Burstindex, Mapped_BurstArrStr, BurstType)
        End If
        provider.Field(derivedFieldID).ValueString(recordNumber) = BurstArrStr

    End Sub

    ''' <summary>
    ''' Reverse of GetPresetSelcallIndex: finds the item 30 burst whose type and UI sequence match
    ''' the entered text and stores its zero-based index.
    ''' </summary>
    Public Sub SetPresetSelcallIndex(ByVal provider As Iprovider, ByVal field As IdbField, ByVal recordNumber As Integer)

        Dim MyField As IdbField
        Dim FieldIndex As Integer
        Dim ItemId As Integer
        Dim PresetCallZoneRef As Integer
        Dim PresetCallChannelRef As Integer
        Dim LeadingToneStr As String
        Dim RepeaterSigNetID As Integer
        Dim RepeaterSigSysID As Integer
        Dim RepeaterSysItemID As Integer
        Dim systemIndex As Integer

        Dim MyStr As eFixedFormatBurstType

        ItemId = field.ItemID

        Select Case ItemId
            Case 5
                FieldIndex = recordNumber
            Case 76
                With provider.Items(76).Fields
                    PresetCallZoneRef = .Item("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(recordNumber)
                    PresetCallChannelRef = .Item("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(recordNumber)
                End With
                If (PresetCallZoneRef = 0) Then
                    Return
                End If
                ' A preset call takes its network from the channel it references, matched on both
                ' zone and channel number. For item 5, the channel is the record itself.
                With provider.Items(5)
                    Dim searchFields() As String = {"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}
                    Dim searchValues() As Object = {PresetCallZoneRef, PresetCallChannelRef}
                    FieldIndex = .FindMatchBinary(searchFields, searchValues)
                End With
            Case Else
                Exit Sub
        End Select

        LeadingToneStr = field.ValueString(recordNumber)
        Select Case ItemId
            Case 5
                Select Case field.FieldName
                    Case "RepeaterBurstSeq"
                        MyField = provider.Items(5).Fields("RepeaterBurst")
                        MyStr = eFixedFormatBurstType.effbtRepeater

                    Case "CallerIDBurstSeq"

                        MyField = provider.Items(5).Fields("CallerIDBurst")
                        MyStr = eFixedFormatBurstType.effbtCallerID

                    Case "TXCallBurstSeq"

                        MyField = provider.Items(5).Fields("TXCallBurst")
                        MyStr = eFixedFormatBurstType.effbtTxCall

                    Case "StatusBurstSeq"

                        MyField = provider.Items(5).Fields("StatusBurst")
                        MyStr = eFixedFormatBurstType.effbtStatus

                    Case "RepeaterAccessToneSeq"

                        MyField = provider.Items(5).Fields("RepeaterAccessTone")
                        MyStr = eFixedFormatBurstType.effbtRepeaterAccessTones

                    Case "Lead-In-ToneSeq"
                        MyField = provider.Items(5).Fields("Lead-In-Tone")
                        MyStr = eFixedFormatBurstType.effbtLeadInTones

                End Select

            Case 76
                Select Case field.FieldName
                    Case "RepeaterBurstSeq"
                        MyField = provider.Items(76).Fields("DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER")
                        MyStr = eFixedFormatBurstType.effbtRepeater

                    Case "CallerIDBurstSeq"
                        MyField = provider.Items(76).Fields("DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER")
                        MyStr = eFixedFormatBurstType.effbtCallerID

                    Case "TXCallBurstSeq"
                        MyField = provider.Items(76).Fields("DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER")
                        MyStr = eFixedFormatBurstType.effbtTxCall

                    Case "StatusBurstSeq"

                        MyField = provider.Items(76).Fields("DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER")
                        MyStr = eFixedFormatBurstType.effbtStatus

                End Select
        End Select
        ' Empty text clears the pointer to 0, meaning no burst.
        If String.IsNullOrEmpty(LeadingToneStr) Then
            MyField.ValueLong(recordNumber) = 0
        Else
            RepeaterSigNetID = provider.Field("5.ChannelNetworkIdUI").ValueLong(FieldIndex)
            Dim firstNetwork As Integer = 1
            Dim networkCount As Integer = provider.Items("21").RecordCount
            Dim networkIndex As Integer = firstNetwork
            Do While networkIndex <= networkCount
                If (provider.Field("21.NetworkIDTracker").ValueLong(networkIndex) = RepeaterSigNetID) Then
                    Exit Do
                End If
                networkIndex = networkIndex + 1
            Loop
            ' An unknown network stops processing with an exception. The index is reset to 1 only
            ' to build the message.
            If networkIndex > provider.Items("21").RecordCount Then
                networkIndex = 1
                Throw New ArgumentException("Error processing channel: " & provider.Field("5.ChannelIDTracker").ValueLong(FieldIndex) & ", network: " & RepeaterSigNetID & " not found." & Environment.NewLine & "Using network: " & provider.Field("21.NetworkPointer").ValueLong(networkIndex) & " for this channel")
            End If
            ' Only signalling type 1 networks have selcall bursts. For any other type the pointer
            ' is cleared.
            If (provider.Field("21.SignallingType").ValueLong(networkIndex) = 1) Then
                Dim firstSystem As Integer = 1
                Dim systemCount As Integer = provider.Items("29").RecordCount
                systemIndex = firstSystem
                Do While systemIndex <= systemCount
                    If (provider.Field("29.SignalSystemId").ValueLong(systemIndex) = provider.Field("21.NetworkSignallingID").ValueLong(networkIndex)) Then
                        Exit Do
                    End If
                    systemIndex = systemIndex + 1
                Loop
            Else
                MyField.ValueLong(recordNumber) = 0
                Return
            End If
            RepeaterSigSysID = provider.Items(29).Fields("SignalSystemId").ValueLong(systemIndex)
            With provider.Items(30)
                Dim Index As Integer
                Dim Indexes() As Integer
                ' If no burst in the signalling system matches both the type and the entered
                ' sequence, the pointer keeps its previous value.
                If (.FindMatchesLong("FixedFormatSigSystemID", RepeaterSigSysID, Indexes)) Then
                    For Index = VB6ArrayMethods.LBound6(Indexes, 1) To VB6ArrayMethods.UBound6(Indexes, 1)
                        RepeaterSysItemID = Indexes(Index)
                        If (.Fields("FixedFormatBurstType").ValueLong(RepeaterSysItemID) = MyStr) AndAlso .Fields("UGBurstSeq").ValueString(RepeaterSysItemID) = LeadingToneStr Then
                            ' Stored zero-based to match the +1 applied in GetPresetSelcallIndex.
                            MyField.ValueLong(recordNumber) = RepeaterSysItemID - 1
                            Exit For
                        End If
                    Next
                End If
            End With
            MyField = Nothing
        End If
    End Sub

End Module
