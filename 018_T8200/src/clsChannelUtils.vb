Imports Types
Imports XpaCore
Imports XpaCore.CommonTier
Imports Garteno.DataSchema.pscmgp_globalPresetsChannelType_t

''' <summary>
''' Channel, zone and group lookups. The methods here that return a record number or an ID use
''' -1 for "not found".
''' </summary>
Public Class clsChannelUtils
    Inherits ChannelsBase
    Private Const cFIELD_ZONE_ID_GROUPS_IN_ZONE As String = "ZoneID"

    Private Const cFIELD_ZONE_ID_CIB As String = "DSDBM_CIB_ZONE_ID"
    Private Const cFIELD_CHANNEL_NR_CIB As String = "DSDBM_CIB_CHANNEL_NUMBER"

    ''' <summary>
    ''' Maps a channel record in item lngItemNr to its network record in item 21 by matching
    ''' ChannelNetworkIdUI against NetworkIDTracker. Returns -1 when lngChanRec is outside
    ''' 1..RecordCount or no network matches. If network IDs repeat, the first record wins.
    ''' </summary>
    Public Function GetChannelNetworkRec(objTier As Itier, _
                                         lngChanRec As Integer, _
                          Optional ByVal lngItemNr As Integer = 5) As Integer
        Dim X As Integer
        Dim lngNetID As Integer
        Dim FldNet As IdbField

        GetChannelNetworkRec = -1

        With objTier.CurrentProvider
            If (lngChanRec >= 1) And (lngChanRec <= .Items(lngItemNr).RecordCount) Then
                'Get the channels network ID.
                lngNetID = CInt(.Items(lngItemNr).Fields("ChannelNetworkIdUI").ValueLong(lngChanRec))

                'Find the network with matching net id.
                FldNet = .Items(21).Fields("NetworkIDTracker")
                For X = 1 To FldNet.RecordCount
                    If CInt(FldNet.ValueLong(X)) = lngNetID Then
                        GetChannelNetworkRec = X
                        Exit For
                    End If
                Next X

                FldNet = Nothing
            End If
        End With
    End Function

    'Value of 1 = XPA1
    'Value of 2 = XPA2
    'Value of 4 = MDC1200
    Public Function GetChannelSigSysType(objTier As Itier, _
                                         lngChanRec As Integer, _
                          Optional ByVal lngItemNr As Integer = 5) As Integer
        Dim lngNetRec As Integer
        Dim lngRec As Integer
        Dim fldSigSysType As IdbField

        ' Returns the SignallingType of the channel's network record. Returns -1 when the
        ' channel or its network is not found, or when the network record lies beyond the
        ' SignallingType field's records.
        GetChannelSigSysType = -1

        lngNetRec = GetChannelNetworkRec(objTier, lngChanRec, lngItemNr)
        If lngNetRec <> -1 Then
            'The record (if found) is in this provider.
            fldSigSysType = objTier.CurrentProvider.Items(21).Fields("SignallingType")
            If (lngNetRec <> -1) And (lngNetRec <= fldSigSysType.RecordCount) Then
                lngRec = lngNetRec
                GetChannelSigSysType = fldSigSysType.ValueLong(lngRec)
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the network's NetworkSignallingID, or -1 when no network is found or its
    ''' SignallingType is 0. lngSigType is set only when a network record is found; otherwise
    ''' the caller's value is kept.
    ''' </summary>
    Public Function GetChannelSigSysId(objTier As Itier,
                                       lngChanRec As Integer,
                                       Optional ByVal lngItemNr As Integer = 5,
                                       Optional ByRef lngSigType As Integer = 0) As Integer
        Dim lngNetRec As Integer
        Dim fldSigSysTyp As IdbField
        Dim fldSigSysId As IdbField

        lngNetRec = GetChannelNetworkRec(objTier, lngChanRec, lngItemNr)
        With objTier.CurrentProvider.Items(21).Fields
            fldSigSysTyp = .Item("SignallingType")
            fldSigSysId = .Item("NetworkSignallingID")
        End With

        GetChannelSigSysId = -1
        ' lngNetRec is -1 on failure, so the lower bound check also rejects a missing network.
        If (lngNetRec >= 1) And (lngNetRec <= fldSigSysTyp.RecordCount) Then
            lngSigType = fldSigSysTyp.ValueLong(lngNetRec)
            If lngSigType <> 0 Then
                GetChannelSigSysId = fldSigSysId.ValueLong(lngNetRec)
            End If
        End If
    End Function

    ''' <summary>
    ''' Fills the channel's signalling sequence fields with defaults for its network's
    ''' signalling type. Nothing is written when the signalling ID is not positive or the type
    ''' is not 1, 2 or 4. A field with no candidate keeps its current value.
    ''' </summary>
    Public Function AddDefaultFreeFormPresets(objTier As Itier, _
                                              lngChanRec As Integer, _
                          Optional ByVal lngItemNr As Integer = 5) As Boolean
        Dim lngSigId As Integer
        Dim X As Integer
        Dim lngMatches() As Integer
        Dim lngTmp1 As Integer
        Dim astrSeqFields() As String
        Dim strSeq As String
        Dim lstrSeqList As List(Of String)
        Dim lngFreeDbPreset() As Integer

        Dim lngSigType As Integer


        ' Type and ID come from two separate network lookups. GetChannelSigSysId returns -1
        ' for a missing network or a type of 0, so the lngSigId test below also covers those
        ' cases.
        lngSigType = GetChannelSigSysType(objTier, lngChanRec, lngItemNr)

        lngSigId = GetChannelSigSysId(objTier, lngChanRec, lngItemNr)
        astrSeqFields = Nothing
        lngFreeDbPreset = Nothing

        'Add the free form ANI sequence to the radios
        With objTier.CurrentProvider
            If lngSigId > 0 Then
                Select Case lngSigType
                    Case 1 'XPA 1
                        ' Index X pairs each selcall item with the sequence field at the same
                        ' index in astrSeqFields, so both arrays must keep the same length and
                        ' order.
                        lngFreeDbPreset = {1077, _
                                           1079, _
                                           1081}

                        astrSeqFields = {"DSDBM_CHANNEL_ANI_SEQUENCE", _
                                         "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE", _
                                         "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"}


                        ' lngMatches is zero-based, so only the first selcall record with this
                        ' signalling ID is used. With no match the channel field is left as it
                        ' is.
                        For X = LBound(lngFreeDbPreset) To UBound(lngFreeDbPreset)
                            'Find the 'free' presets in the selcall database.
                            If .Items(lngFreeDbPreset(X)).FindMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigId, lngMatches) Then
                                'Put the presets into the channels.
                                .Items(lngItemNr).Fields(astrSeqFields(X)).ValueString(lngChanRec) = .Items(lngFreeDbPreset(X)).Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngMatches(0))
                            End If
                        Next X

                    Case 2 'XPA 2
                        astrSeqFields = {"DSDBM_CHANNEL_ANI_SEQUENCE", "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"}
                        lstrSeqList = New List(Of String)    'To get a combo out of DTMF database type

                        ' The list is shared by both fields and cleared at the start of each
                        ' pass, so the first field's candidates are never offered for the
                        ' second.
                        For lngTmp1 = 0 To UBound(astrSeqFields)
                            'Clear the previous combo list and add an empty item
                            lstrSeqList.Clear()
                            ' The empty seed sits at index 0, so lstrSeqList(1) is the first
                            ' sequence the helper added and Count - 1 is the number of real
                            ' candidates. Example: Count 3 means two candidates, and the first
                            ' one is written.
                            lstrSeqList.Add(String.Empty)

                            gobjLocalTier.DTMF.GetSequencesComboItems(objTier, astrSeqFields(lngTmp1), lngChanRec, lstrSeqList)

                            'Do not allow the default 'none' selection for an preset
                            If (lstrSeqList.Count - 1) > 0 Then
                                'populate first option
                                .Items(lngItemNr).Fields(astrSeqFields(lngTmp1)).ValueString(lngChanRec) = lstrSeqList(1)
                            End If
                        Next

                    Case 4 'MDC1200
                        astrSeqFields = {"DSDBM_CHANNEL_ANI_SEQUENCE", "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"}
                        lstrSeqList = New List(Of String)    'To get a combo out of MDC1200 database type

                        For lngTmp1 = LBound(astrSeqFields) To UBound(astrSeqFields)
                            'Clear the previous combo list and add an empty item
                            lstrSeqList.Clear()
                            ' Same rule as the DTMF case: index 0 is the empty seed, so index
                            ' 1 is the first MDC1200 sequence.
                            lstrSeqList.Add(String.Empty)

                            gobjLocalTier.MDC1200.GetSequencesComboItems(objTier, astrSeqFields(lngTmp1), lngChanRec, lstrSeqList)

                            'Do not allow the default 'none' selection for an preset
                            If (lstrSeqList.Count - 1) > 0 Then
                                'populate first option
                                .Items(lngItemNr).Fields(astrSeqFields(lngTmp1)).ValueString(lngChanRec) = lstrSeqList(1)
                            End If
                        Next

                End Select
            End If
        End With
    End Function

    ''' <summary>
    ''' Looks the channel up in item 1123 by zone and channel number. Returns True only when a
    ''' record is found and its ANI sequence is not empty; a missing record leaves the default
    ''' False. In VB an empty string compares equal to vbNullString, so both empty and Nothing
    ''' count as no sequence.
    ''' </summary>
    Public Function CheckChannelHasANI(objTier As Itier, ByVal lngZone As Integer, ByVal lngChannel As Integer) As Boolean
        'This function checks the ANI Sequence for the specific
        'channel. If its present a TRUE is returned.

        ''''''''''''
        ' LOCAL DECLARATIONS

        'local index.
        Dim X As Integer
        'chan item.
        Dim ChanItm As IdbItem
        'value in item field.
        Dim lngVal As Integer
        Dim strSeq As String

        ''''''''''''
        ' CODE

        'search for chan
        ChanItm = objTier.CurrentProvider.Items(1123)
        'look for channel & zone match.
        X = ChanItm.FindMatchBinary({cFIELD_ZONE_ID_GROUPS_IN_ZONE, "DSDBM_CHANNEL_CHANNEL_NUMBER"}, {lngZone, lngChannel})

        'set chan rec.
        'did we find it?.
        If X > 0 Then
            'we found it! so;

            'get the ANI Sequence.
            strSeq = ChanItm.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(X)

            'check if the sequence is empty.
            'if it is then...
            'return true
            CheckChannelHasANI = strSeq <> vbNullString

        End If
        'tidy up and set return value.
        ChanItm = Nothing
    End Function

    ''' <summary>
    ''' Lists channel numbers taken from the CIB (item 7), not from the channel items, for
    ''' records whose zone equals lngZoneId exactly. xComboItems is cleared first, so the
    ''' caller's list is replaced, and it is sorted by SortStringsAsNumbers after the scan.
    ''' </summary>
    Public Sub GetChannelsInAZone(objTier As Itier,
                                  ByVal Provider As Iprovider,
                                  ByVal lngZoneId As Integer,
                                  ByVal xComboItems As List(Of String),
                                  Optional blnIncludeHiddenChannels As Boolean = True)

        'This sub routine loops through the channels and displays
        'ONLY the channels in the specified zone.
        'if the zone combo is set to ALL then we pass in 0. this will
        'display all channels in all zones.
        ''''''''''''
        ' LOCAL DECLARATIONS

        'zone id record looping var.
        Dim X As Integer

        'chan count.
        Dim lngCount As Integer
        Dim lngChanNr As Integer
        Dim lngChanNumber As Integer
        Dim lngCibRec As Integer
        Dim blnCibEntryHidden As Boolean     'True if the Channel is closed in the CIB

        'Channel Zone ID in Channel or CIB database tables
        Dim objFldZoneID As IdbField
        Dim objFldChannelNumber As IdbField
        ''''''''''''
        ' CODE

        'start count.
        lngCount = 0

        'set field objects
        With Provider.Items(7).Fields
            objFldZoneID = .Item(cFIELD_ZONE_ID_CIB)
            objFldChannelNumber = .Item(cFIELD_CHANNEL_NR_CIB)
        End With

        'set in combos.
        xComboItems.Clear()

        'loop through channels.
        For lngChanNr = 1 To objFldZoneID.RecordCount
            'is the current channel in the current zone.
            If (objFldZoneID.ValueLong(lngChanNr) = lngZoneId) Then
                ' The hidden check costs a CIB search per channel, so it runs only when hidden
                ' channels are excluded. With the default True, every channel in the zone is
                ' listed.
                If Not blnIncludeHiddenChannels Then
                    lngChanNumber = CInt(objFldChannelNumber.ValueLong(lngChanNr))
                    lngCibRec = Provider.Items(1123).FindMatchBinary({cFIELD_ZONE_ID_GROUPS_IN_ZONE, "DSDBM_CHANNEL_CHANNEL_NUMBER"}, {lngZoneId, lngChanNumber})  'Channel record for this zone and channel number
                    blnCibEntryHidden = (lngCibRec > 0) AndAlso (Provider.Items(1123).Fields("HiddenChannel").ValueLong(lngCibRec) = 1)

                    If Not blnCibEntryHidden Then
                        'we found one! so...
                        'add the channel num to the zone.
                        xComboItems.Add(CStr(objFldChannelNumber.ValueLong(lngChanNr)))
                        'start counting the number of channels in this zone.
                        lngCount = lngCount + 1
                    End If
                Else
                    'we found one! so...
                    'add the channel num to the zone.
                    xComboItems.Add(CStr(objFldChannelNumber.ValueLong(lngChanNr)))
                    'start counting the number of channels in this zone.
                    lngCount = lngCount + 1
                End If

            End If
        Next lngChanNr

        'sort the array.
        CommonGlobals.SortStringsAsNumbers(xComboItems)

    End Sub

    ''' <summary>
    ''' Single and Multi list channels; Group lists groups. Any other type leaves xComboItems
    ''' untouched, not cleared. Hidden channels are excluded by default here, unlike
    ''' GetChannelsInAZone, whose default includes them.
    ''' </summary>
    Public Sub GetChannelsOrGroupsInZone(objTier As Itier,
                                         ByVal Provider As Iprovider,
                                         ByVal lngZoneId As Integer,
                                         ByVal eChannelType As pscmgp_globalPresetsChannelType_t,
                                         ByVal xComboItems As List(Of String),
                                         Optional ByVal blnIncludeHiddenChannels As Boolean = False)

        'This subrutine is calling either GetGroupsInAZone or GetChannelsInAZone
        'depending on the eChannelType dropdown list value.

        Select Case eChannelType
            Case pscmgp_globalPresetsChannelType_Single, pscmgp_globalPresetsChannelType_Multi

                'if not set to 0 then fill the zone combo.
                Call GetChannelsInAZone(objTier, Provider, lngZoneId, xComboItems, blnIncludeHiddenChannels)

            Case pscmgp_globalPresetsChannelType_Group

                ' Groups are listed without the ScanType filter because blnExcludeInZoneGroups
                ' keeps its default False. The hidden-channel flag has no effect on groups.
                Call GetGroupsInAZone(Provider, lngZoneId, xComboItems)

        End Select
    End Sub

    ''' <summary>
    ''' Returns the smallest channel number in item 5 for the zone. Returns 1501 when the zone
    ''' has no channels there, and channel numbers of 1501 or more never lower the result.
    ''' Example: zone channels 12, 7 and 30 give 7.
    ''' </summary>
    Public Function GetMinChanNrForZone(objTier As Itier, _
                                        lngZoneId As Integer) As Integer
        Dim X As Integer
        Dim lngTmp1 As Integer
        Dim lngMinimumChan As Integer
        Dim fldChanNr As IdbField
        Dim fldZone As IdbField

        lngMinimumChan = 1501
        With objTier.CurrentProvider.Items(5)
            fldChanNr = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER")
            fldZone = .Fields(cFIELD_ZONE_ID_GROUPS_IN_ZONE)

            'loop through channels.
            For X = 1 To .RecordCount
                'is the current channel in the current zone.
                If (fldZone.ValueLong(X) = lngZoneId) Then
                    lngTmp1 = CInt(fldChanNr.ValueLong(X))
                    If lngTmp1 < lngMinimumChan Then
                        lngMinimumChan = lngTmp1
                    End If
                End If
            Next X
        End With

        Return lngMinimumChan
    End Function

    ''' <summary>
    ''' Lists group numbers from item 1016 whose zone equals lngZoneId exactly. The list is
    ''' cleared first and sorted afterwards.
    ''' </summary>
    Public Sub GetGroupsInAZone(Provider As Iprovider,
                                ByVal lngZoneId As Integer,
                                ByVal xComboItems As List(Of String),
                                Optional blnExcludeInZoneGroups As Boolean = False)


        'This sub routine loops through the GROUPS and displays
        'ONLY the GROUPS in the specified zone.
        'if the zone combo is set to ALL then we pass in 0. this will
        'display all GROUPS in all zones.
        ''''''''''''
        ' LOCAL DECLARATIONS

        'local index.
        Dim X As Integer
        'zone id record looping var.
        Dim Z As Integer

        'group count.
        Dim lngCount As Integer
        Dim GrpItem As IdbItem
        Dim Include As Boolean
        ''''''''''''
        ' CODE

        'search for group
        GrpItem = Provider.Items(1016)

        'start count.
        lngCount = 0

        'set in combos.
        xComboItems.Clear()

        'loop through discs.
        For Z = 1 To GrpItem.RecordCount
            'is the current disc in the current zone.
            If GrpItem.Fields(cFIELD_ZONE_ID_GROUPS_IN_ZONE).ValueLong(Z) = lngZoneId Then

                Include = True
                ' With blnExcludeInZoneGroups set, groups whose ScanType is 2 are left out;
                ' otherwise ScanType is ignored.
                If (blnExcludeInZoneGroups) And (GrpItem.Fields("ScanType").ValueLong(Z) = 2) Then
                    Include = False
                End If
                'we found one! so...
                'add the group num to the zone.
                If Include Then
                    xComboItems.Add(CStr(GrpItem.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(Z)))
                    'start counting the number of groups in this zone.
                    lngCount = lngCount + 1
                End If
            End If
        Next Z

        'sort the array.
        CommonGlobals.SortStringsAsNumbers(xComboItems)

        'tidy up.
        GrpItem = Nothing
    End Sub

    ''' <summary>
    ''' Reads item 5, whereas CheckChannelHasANI reads item 1123. Sequences are checked in the
    ''' order ANI, auto acknowledge, emergency, and the first one that is not empty decides the
    ''' result. A channel that is not found returns False.
    ''' </summary>
    Public Function CheckChannelHasSignallingPreset(objTier As Itier, ByVal lngZone As Integer, ByVal lngChannel As Integer) As Boolean
        'This function checks for the ANI / Emergency / Auto Ack
        'Sequences for a channel. If present TRUE is returned.

        ''''''''''''
        ' LOCAL DECLARATIONS

        'local index.
        Dim X As Integer
        'chan item.
        Dim ChanItm As IdbItem
        'value in item field.
        Dim lngVal As Integer
        Dim strSeq As String

        ''''''''''''
        ' CODE

        CheckChannelHasSignallingPreset = False

        'search for chan
        ChanItm = objTier.CurrentProvider.Items(5)
        'look for channel & zone match.
        X = ChanItm.FindMatchBinary({cFIELD_ZONE_ID_GROUPS_IN_ZONE, "DSDBM_CHANNEL_CHANNEL_NUMBER"}, {lngZone, lngChannel})

        'set chan rec.
        'did we find it?.
        If X > 0 Then
            'we found it! so;

            'get the ANI Sequence.
            strSeq = ChanItm.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(X)

            'check if the sequence is empty.
            'if it is then...
            'return true
            CheckChannelHasSignallingPreset = strSeq <> vbNullString

            ' Each later check runs only while the result is still False, so a non-empty ANI
            ' skips the other two reads.
            If CheckChannelHasSignallingPreset = False Then
                'just in case the ANI sequence is empty.
                'check the auto ack sequece.
                strSeq = ChanItm.Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(X)

                'check if the sequence is empty.
                'if it is then...
                'return true
                CheckChannelHasSignallingPreset = strSeq <> vbNullString
            End If

            If CheckChannelHasSignallingPreset = False Then
                'just in case the ANI and AutoAck sequences are empty.
                'Check the emergency sequece.
                strSeq = ChanItm.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(X)

                'check if the sequence is empty.
                'if it is then...
                'return true
                CheckChannelHasSignallingPreset = strSeq <> vbNullString
            End If
        End If

        'tidy up and set return value.
        ChanItm = Nothing
    End Function

    ''' <summary>
    ''' Checks one channel setting before it is applied. With FCC compliance disabled it returns
    ''' True without any check. Otherwise it shows a message and returns False when the power is
    ''' not allowed on txFreq. It also fails when a restricted frequency is set on a
    ''' conventional channel used as a dedicated high-power emergency channel.
    ''' </summary>
    Public Function CheckFccCompliancy(ByVal tier As Itier, ByVal txFreq As Double, ByVal txPower As cpcmch_powerLevel_t, ByVal chanRecNr As Integer, ByVal isTdma As Boolean) As Boolean

        ''''''''''''
        ' LOCAL DECLARATIONS

        Dim msgText As String = String.Empty
        Dim retVal As Boolean = True
        Dim channelId As Integer

        ''''''''''''
        ' CODE

        If gobjLocalTier.Compliance.IsFccComplianceEnabled(tier.CurrentProvider) Then
            'Is power setting supported for the specified frequency.
            If Not gobjLocalTier.Compliance.IsPowerAllowedOnFrequency(txFreq, txPower) Then
                'Display and error message and return with FALSE.
                msgText = TerminalSupportSoftwareResources.Properties.Resources.ThisFrequencyIsItinerantItinerantChannelPowerMustBeSetToVLowOrOff
                tier.Messenger.MsgBox(msgText, MsgBoxStyle.Exclamation)
                Return False
            End If

            'Is the frequency FCC restricted & does it become dedicated to emergency.
            If retVal And Not isTdma And gobjLocalTier.Compliance.IsChannelFccRestricted(txFreq) Then
                ' chanRecNr is read as a 1-based record in item 1123. TDMA channels never
                ' reach this read because of the isTdma test.
                channelId = tier.CurrentProvider.Items(1123).Fields("ChannelIdTracker").ValueLong(chanRecNr)
                'Is channel being used for dedicated emerg.
                If gobjLocalTier.Networks.IsChanDedicatedEmHiPwr(tier, channelId) Then
                    msgText = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsBeingUsedAsADedicatedEmergencyChannelDisableEmergencyTxOnHighPowerBeforeSettingToItiner
                    tier.Messenger.MsgBox(msgText, MsgBoxStyle.Information)
                    Return False
                End If
            End If
        End If
        Return retVal   'Success
    End Function

    ''' <summary>
    ''' Validates every stored channel at once. Conventional channels (item 1123) are checked
    ''' first, and TDMA channels (item 81) only when all of those pass; the first failure stops
    ''' the scan. With compliance disabled, or with no channels, it returns True and shows
    ''' nothing.
    ''' </summary>
    Public Function IsChannelFccCompliant(ByVal objTier As Itier) As Boolean
        Dim isTdma As Boolean
        Dim freq As Double
        Dim retVal As Boolean = True
        Dim recNr As Integer
        Dim msgText As String = String.Empty
        Dim modeText As String = String.Empty
        Dim power As cpcmch_powerLevel_t
        Dim isTdmaMode As cpcmch_powerLevel_t

        With objTier.CurrentProvider

            If gobjLocalTier.Compliance.IsFccComplianceEnabled(objTier.CurrentProvider) Then
                'Validate all conventional channels
                isTdma = False
                With .Items(1123)
                    For recNr = 1 To .RecordCount
                        ' Frequencies are stored as text and converted with CType, which
                        ' follows the current culture. An empty or non-numeric value throws
                        ' InvalidCastException rather than failing the check.
                        freq = CType(.Fields("ChannelTxFreqUI").ValueString(recNr), Double)
                        power = CType(.Fields("TxPower").ValueLong(recNr), cpcmch_powerLevel_t)
                        retVal = gobjLocalTier.Compliance.IsPowerAllowedOnFrequency(freq, power)

                        'Exit on first error encountered
                        If retVal = False Then Exit For
                    Next recNr
                End With

                'Validate all TDMA channels, if required
                If retVal Then
                    With .Items(81)
                        For recNr = 1 To .RecordCount
                            freq = CType(.Fields("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").ValueString(recNr), Double)
                            isTdmaMode = CType(.Fields("DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL").ValueLong(recNr), cpcmch_powerLevel_t)

                            retVal = gobjLocalTier.Compliance.IsPowerAllowedOnFrequency(freq, isTdmaMode)

                            'Exit on first error encountered
                            If retVal = False Then
                                ' isTdma is set only here, so the message names TDMA only when
                                ' a TDMA channel failed. Any conventional failure is reported
                                ' as Conventional.
                                isTdma = True
                                Exit For
                            End If
                        Next recNr
                    End With
                End If

            End If
        End With

        If retVal = False Then
            'Compliance check failed
            If isTdma Then
                modeText = TerminalSupportSoftwareResources.Properties.Resources.Tdma
            Else
                modeText = TerminalSupportSoftwareResources.Properties.Resources.Conventional
            End If
            msgText = TerminalSupportSoftwareResources.Properties.Resources.OneOrMore_Tk0_ChannelsHasTxPowerSettingsThatViolateFccItinerantChannelRestrictions
            ' Only one message is shown however many channels fail. The mode text is passed as
            ' the message argument.
            objTier.Messenger.MsgBox(msgText, MsgBoxStyle.Exclamation, New String() {modeText})
            Return False
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Refreshes the zone and channel number in record lngRecordNr from the channel its
    ''' strChanIdFld refers to. When the ID is not positive, or the lookup in item 1123 gives a
    ''' negative record number, the first CIB record is used instead and its channel ID replaces
    ''' the stored one. Always returns True.
    ''' </summary>
    Friend Function UpdateZoneIDandChannelNr(ByVal Provider As Iprovider, _
                                             ByVal strChanIdFld As String, ByVal strZoneId As String, ByVal strChannelID As String, _
                                             ByVal lngRecordNr As Integer) As Boolean
        Dim lngChannelID As Integer
        Dim lngChannelRecNr As Integer
        Dim lngZoneId As Integer
        Dim lngChannelNr As Integer
        Dim objChanItm As IdbItem
        Dim objCibItm As IdbItem
        Dim objProvider As Iprovider

        objProvider = Provider

        lngChannelID = CType(objProvider.Field(strChanIdFld).ValueLong(lngRecordNr), Integer)
        If lngChannelID > 0 Then
            'Channel exists in channels tables
            objChanItm = objProvider.Items(1123)
            lngChannelRecNr = CType(objChanItm.Fields("ChannelIDTracker").FindLong(lngChannelID), Integer)
            lngZoneId = CInt(objChanItm.Fields(cFIELD_ZONE_ID_GROUPS_IN_ZONE).ValueLong(lngChannelRecNr))
            lngChannelNr = CType(objChanItm.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngChannelRecNr), Integer)
            objChanItm = Nothing
        End If

        'Get a valid ChanID if the original refperts to a non-existing channels record
        If lngChannelID < 1 Or lngChannelRecNr < 0 Then
            ' This fallback reads CIB record 1, so the CIB must hold at least one record here.
            objCibItm = objProvider.Items(7)
            lngZoneId = CInt(objCibItm.Fields(cFIELD_ZONE_ID_CIB).ValueLong(1))
            lngChannelNr = CType(objCibItm.Fields(cFIELD_CHANNEL_NR_CIB).ValueLong(1), Integer)
            lngChannelID = CType(objCibItm.Fields("CibChannelID").ValueLong(1), Integer)
            objCibItm = Nothing
        End If

        objProvider.Field(strZoneId).ValueLong(lngRecordNr) = lngZoneId
        objProvider.Field(strChannelID).ValueLong(lngRecordNr) = lngChannelNr
        objProvider.Field(strChanIdFld).ValueLong(lngRecordNr) = lngChannelID

        objProvider = Nothing
        Return True      'Success
    End Function

End Class
