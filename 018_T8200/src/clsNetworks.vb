Imports ComVectorLib1
Imports Types
Imports XpaCore

''' <summary>
''' The networks form of the tier (signalling systems, presets on channels, emergency settings).
''' </summary>
Public Class clsNetworks
    Inherits ChannelProfilesBase

    ''' <summary>
    ''' Subtracted from the stored DSDBM_SIBT_FREQUENCY in SIBTFrequencyFromUI to give
    ''' SIBTLowerBound, so the lower edge of the band sits this many stored units below the centre.
    ''' </summary>
    Private Const cSIBT_LOWER_BOUND As Short = 75

    ''' <summary>
    ''' Added to the stored frequency to give SIBTUpperBound; because it equals the lower constant,
    ''' the band is symmetric around the centre, for example a stored 12000 gives 11925 to 12075.
    ''' </summary>
    Private Const cSIBT_UPPER_BOUND As Short = 75
    ''' <summary>
    ''' Declared as Short and widened to Integer before it is written to SIBTMixingFrequency; it is
    ''' the mixing value chosen for the higher UI frequencies.
    ''' </summary>
    Private Const cSIBT_TONE_FREQ_1287 As Short = 12870
    ''' <summary>
    ''' Paired with the constant above; this is the mixing value written for UI frequencies below
    ''' the threshold, and it still fits in a Short, whose maximum is 32767.
    ''' </summary>
    Private Const cSIBT_TONE_FREQ_1713 As Short = 17130
    ''' <summary>
    ''' Compared with the unscaled UI value lngFrequency, even though SIBTFrequencyFromUI has
    ''' already stored the value multiplied by ten when the comparison runs.
    ''' </summary>
    Private Const cSIBT_TONE_FREQ_THRESHOLD As Short = 1500
    ''' <summary>
    ''' The ChannelType value in item 53 that marks a dedicated emergency channel; FindMatchesLong
    ''' searches for it and GetAvailableEmZone, GetAvailableEmChannel and ValidateEmTxPower compare
    ''' against it. ValidateEmCyclingANI and IsChanDedicatedEmHiPwr use the literal 1 instead, so
    ''' both must change together.
    ''' </summary>
    Private Const cEM_DEDICATED_CHANNEL As Short = 1


    #Region "Group of functions used for Em form and validation during enabling continues and on submit"

    ''' <summary>
    ''' Returns False after showing a message when the new callout type would leave the network
    ''' without an emergency sequence it needs, and True otherwise. networkRecord indexes items 21
    ''' and 53 alike. The checks run in order: the emergency channel chosen on this network, then
    ''' every dedicated channel that sits on this network; the first failure ends the call.
    ''' </summary>
    Public Function CanSetEmCalloutType(tier As Itier, newValue As pscvem_calloutCyclingOption_t, networkRecord As Integer) As Boolean
        Dim provider As Iprovider = tier.CurrentProvider
        Dim msg As String = String.Empty

        ' We are back to Disable state, so no problems with setting callout type value.
        If newValue = pscvem_calloutCyclingOption_t.cpcvem_disable Then
            Return True
        End If

        ' Validate "Em" tab settings.
        Dim netItem As IdbItem = provider.Items(21)
        ' The same networkRecord is used to read item 53 as item 21, so emergency records are read
        ' as lining up with network records one to one.
        Dim emItem As IdbItem = provider.Items(53)
        ' Item 1123 is searched below by zone and channel number, and it also supplies the
        ' emergency sequence and label of the channels found.
        Dim channelItem As IdbItem = provider.Items(1123)

        ' Get network ID.
        Dim networkId As Integer = netItem.Fields("NetworkIDTracker").ValueLong(networkRecord)
        ' SignallingType drives both branches below and the final dedicated-channel scan;
        ' NetworkSignallingID is the key matched against items 1081 and 146 and by the DTMF
        ' helper.
        Dim networkSigType As cpcvnw_networkType_t = (CType(netItem.Fields("SignallingType").ValueLong(networkRecord), cpcvnw_networkType_t))
        Dim networkSigID As Integer = netItem.Fields("NetworkSignallingID").ValueLong(networkRecord)

        ' Check DedicatedEmergencyChannel type.
        Dim emChannelType = (CType(emItem.Fields("ChannelType").ValueLong(networkRecord), pscvem_emergencyChannelType_t))
        ' The dedicated branch checks the channel picked on this network's emergency tab; the Else
        ' branch, taken for any other channel type, checks that the network's signalling system
        ' has an emergency preset.
        If emChannelType = pscvem_emergencyChannelType_t.cpcvem_dedicated Then
            ' Make sure we have a pseudo dedicated emergency channel selected.
            Dim zone As Integer = emItem.Fields("DSDBM_53_ZONE_ID").ValueLong(networkRecord)
            ' Zone and channel number together identify the dedicated channel, and the binary
            ' search below keys on both.
            Dim channel As Integer = emItem.Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(networkRecord)

            ' FindMatchBinary returns 0 or less when no channel has this zone and number,
            ' meaning no real dedicated channel is selected yet.
            Dim channelsRecord As Integer = channelItem.FindMatchBinary({"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {zone, channel})

            If channelsRecord <= 0 Then
                msg = TerminalSupportSoftwareResources.Properties.Resources.PleaseSelectADedicatedEmergencyChannelBeforeContinuing
                tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation)
                ' Returning here skips the sequence checks, because there is no channel record to
                ' read a sequence from.
                Return False
            End If

            ' Only selcall, DTMF and MDC1200 networks need a sequence on the dedicated channel;
            ' any other signalling type goes straight on to the final scan.
            Select Case networkSigType
                Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK, cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                    ' GetChannelNetworkRec is given the item 1123 record and returns that
                    ' channel's network record, which is compared with networkRecord to tell
                    ' whether the channel is on the network being edited.
                    Dim channelNetworkRec As Integer = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(tier, channelsRecord, 1123)
                    ' A sequence is required on the dedicated channel only when that
                    ' channel is on the network being edited; a channel on another network
                    ' is checked with that network's own rules.
                    If channelNetworkRec = networkRecord Then
                        ' An empty or Nothing emergency sequence on the dedicated channel blocks
                        ' the callout change.
                        If String.IsNullOrEmpty(channelItem.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(channelsRecord)) Then
                            msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveADedicatedEmergencyChannelSelectedButNoEmergencySequenceIsDefinedForTheChannelYouMustEitherTu
                            Dim channelLabel As String = gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(tier.CurrentProvider, zone, channel)
                            ' Three tokens fill the message: the network id, the channel number
                            ' and the channel label from GetChannelLabelForMessage.
                            tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), channel.ToString(), channelLabel)
                            Return False
                        End If
                    End If
            End Select
        Else
            ' If Em is enabled, make sure an Emergency Sequence is defined.
            Select Case networkSigType
                ' For selcall the emergency presets are in item 1081; at least one record on this
                ' signalling system id must exist, and its sequence text is not inspected.
                Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
                    If provider.Items(1081).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", networkSigID) = 0 Then
                        msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedEmergencyCalloutOnNetwork_Tk0_ButNoEmergencySequenceIsDefinedForThatNetworkYouMustEi
                        tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), networkSigID.ToString())
                        Return False
                    End If
                ' DTMF presets are counted by the DTMF helper, which is told by the channel
                ' emergency field name which kind of sequence to count.
                Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                    If gobjLocalTier.DTMF.CountSequencesBySigSys(tier, "DSDBM_CHANNEL_EMERGENCY_SEQUENCE", networkSigID) = 0 Then
                        msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedEmergencyCalloutOnNetwork_Tk0_ButNoEmergencySequenceIsDefinedForThatNetworkYouMustEi1
                        tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), networkSigID.ToString())
                        Return False
                    End If
                ' For MDC1200 a record on the system is not enough: one of the matching item 146
                ' records must also have a non-empty emergency sequence hex, and the loop stops at
                ' the first such record.
                Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                    Dim hasSequence As Boolean = False
                    Dim mdc1200Item As IdbItem = provider.Items(146)
                    Dim mdc1200Recs As Integer() = Nothing
                    ' The loop runs only when FindMatchesLong reports a match; otherwise
                    ' hasSequence stays False and the check fails.
                    If mdc1200Item.FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", networkSigID, mdc1200Recs) Then
                        For Each recs In mdc1200Recs
                            If Not String.IsNullOrEmpty(mdc1200Item.Fields("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(recs)) Then
                                hasSequence = True
                                Exit For
                            End If
                        Next
                    End If

                    If Not hasSequence Then
                        msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedEmergencyCalloutOnNetwork_Tk0_ButNoEmergencySequenceIsDefinedForThatNetworkYouMustEi2
                        tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), networkSigID.ToString())
                        Return False
                    End If
            End Select
        End If

        ' Conventional networks carry no signalling sequences, so only signalling networks
        ' have their dedicated channels checked.
        If networkSigType <> cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED Then
            ' Filled by AnyDedicatedChannelsThisNetwork with item 1123 record numbers of dedicated
            ' channels on this network; it stays Nothing when that function returns False.
            Dim DedicatedChansRecs As Integer() = Nothing

            ' Checking to see whether any of the dedicated channels are from this network and don't have emergency sequences.
            If AnyDedicatedChannelsThisNetwork(tier, networkRecord, networkId, DedicatedChansRecs) Then
                ' If yes, prompt user that they need to define an emergency sequence on their dedicated channel.
                For Each chanRecs As Integer In DedicatedChansRecs
                    ' Every dedicated channel on this network must carry its own emergency
                    ' sequence; the first one without it stops the check with a message naming
                    ' channel and zone.
                    If String.IsNullOrEmpty(channelItem.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(chanRecs)) Then
                        Dim zoneN As Integer = channelItem.Fields("ZoneId").ValueLong(chanRecs)
                        Dim chanN As Integer = channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(chanRecs)

                        msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedEmergencyCalloutOnNetwork_ButAtLeastOneChannelOnThisNetworkIsInUseAsADedicatedEm
                        Dim chanLabel As String = provider.Items(1123).Fields("ChannelLabel").ValueString(chanRecs)
                        ' Five tokens: network id, channel number, channel label, zone number and
                        ' zone label, in that order.
                        tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), chanN.ToString(), chanLabel, zoneN.ToString(), gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, zoneN))
                        Return False
                    End If
                Next
            End If
        End If
        ' Reached when the new type is not disable and every check above passed, including for a
        ' network with no signalling scheme.
        Return True
    End Function

    ''' <summary>
    ''' Decides whether an emergency preset sequence may be deleted and, if the user agrees, blanks
    ''' it on the channels that use it. lngSigType 1, 2 and 4 select the selcall (1082), DTMF (1128)
    ''' and MDC1200 (146) preset items, and lngRec is the record in that item. It returns False when
    ''' a dedicated emergency channel with callout still needs the sequence or when the user
    ''' declines.
    ''' </summary>
    Public Function CanDeleteEmergencySequence(objTier As Itier, lngSigType As Integer, lngRec As Integer) As Boolean
        ' Set to True just below; it turns False only on a blocking dedicated channel or a No
        ' answer.
        Dim blnDeleteOK As Boolean = False
        Dim arrRecs As Integer() = Nothing
        Dim strMsgboxString As String = String.Empty
        Dim lngNetworkRecCount As Integer = 0
        Dim lngSigId As Integer = 0
        Dim strSequence As String = String.Empty
        Dim arrAllChanRecs As Integer() = Nothing
        Dim arrChann As Integer() = Nothing
        Dim Count As Integer = 0
        Dim iRec As Integer = 0
        Dim ZoneRec As Integer = 0

        ' New String(2 - 1) makes a two-element array with indexes 0 and 1, holding the two keys
        ' FindMatchBinary uses on item 1123.
        Dim arrKeys As String() = New String(2 - 1) {}
        arrKeys(0) = "ZoneID"
        arrKeys(1) = "DSDBM_CHANNEL_CHANNEL_NUMBER"

        blnDeleteOK = True

        ' Get info about the sequence by sigtype
        Dim provider As Iprovider = objTier.CurrentProvider
        ' Each case reads the sequence text and its signalling system id from the record being
        ' deleted; these two values drive every search below.
        Select Case lngSigType
            ' selcall
            Case 1
                Dim selcallItem As IdbItem = provider.Items(1082)
                ' The record count matters further down only in the selcall case, where a single
                ' preset record leads to the update-channels prompt.
                lngNetworkRecCount = selcallItem.RecordCount
                strSequence = selcallItem.Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngRec)
                lngSigId = selcallItem.Fields("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID").ValueLong(lngRec)
            ' dtmf
            Case 2
                Dim dtmfItem As IdbItem = provider.Items(1128)
                lngNetworkRecCount = dtmfItem.RecordCount
                strSequence = dtmfItem.Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(lngRec)
                lngSigId = dtmfItem.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngRec)
            ' mdc
            Case 4
                Dim mdc1200Item As IdbItem = provider.Items(146)
                lngNetworkRecCount = mdc1200Item.RecordCount
                strSequence = mdc1200Item.Fields("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(lngRec)
                lngSigId = mdc1200Item.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(lngRec)
            ' An unknown signalling type leaves the sequence empty, so the method returns True at
            ' the next check without touching any channel.
            Case Else
                lngNetworkRecCount = -1
                strSequence = String.Empty
                lngSigId = -1
        End Select

        ' StrComp in binary mode returns 0 for equal strings, so an empty sequence needs no
        ' clean-up and deletion is allowed at once.
        If Strings.StrComp(strSequence, "", Microsoft.VisualBasic.CompareMethod.Binary) = 0 Then
            Return blnDeleteOK
        End If

        Dim blnChanInUse As Boolean = True

        ' Items 5 and 1123 both carry the channel emergency sequence field, so both are searched
        ' and, if the user agrees, both are cleared.
        Dim x5Item As IdbItem = provider.Items(5)
        Dim x1123Item As IdbItem = provider.Items(1123)

        ' Matches are by sequence text only; a channel on another signalling system that holds the
        ' same text is found here too and dropped later by FilterChannelRecs.
        Dim blnSys5Found As Boolean = x5Item.FindMatchesString("DSDBM_CHANNEL_EMERGENCY_SEQUENCE", strSequence, arrRecs)

        Dim blnExpandedChanFound As Boolean = x1123Item.FindMatchesString("DSDBM_CHANNEL_EMERGENCY_SEQUENCE", strSequence, arrAllChanRecs)

        ' When neither item holds the sequence nothing refers to it, and the filtering step is
        ' skipped.
        If Not blnExpandedChanFound AndAlso Not blnSys5Found Then
            blnChanInUse = False
        End If

        If blnChanInUse Then
            If blnSys5Found Then
                ' FilterChannelRecs keeps a channel only if its signalling system id and type both
                ' equal those of the preset; when none are left it returns the one-element array
                ' {-1}.
                arrRecs = FilterChannelRecs(objTier, arrRecs, 5, lngSigId, lngSigType)
            End If
            If blnExpandedChanFound Then
                arrAllChanRecs = FilterChannelRecs(objTier, arrAllChanRecs, 1123, lngSigId, lngSigType)
            End If
            ' AndAlso stops arrRecs(0) being read when the first search found nothing, so the {-1}
            ' marker is tested only on a filtered array.
            blnSys5Found = blnSys5Found AndAlso arrRecs(0) <> -1
            blnExpandedChanFound = blnExpandedChanFound AndAlso arrAllChanRecs(0) <> -1

            If Not blnSys5Found AndAlso Not blnExpandedChanFound Then
                blnChanInUse = False
            End If
        End If

        ' Deletion is allowed without a prompt when no channel on this signalling system uses the
        ' sequence.
        If Not blnChanInUse Then
            Return blnDeleteOK
        End If

        ' Combine the 2 arrays into 1
        Dim vLongArrayRecs As VLong = New VLong()

        ' The capacity is the sum of both match lists so the combined vector does not grow
        ' while the records are added.
        Count = 0
        If blnSys5Found Then
            Count += arrRecs.Length
        End If
        If blnExpandedChanFound Then
            Count += arrAllChanRecs.Length
        End If

        vLongArrayRecs.Capacity = Count

        If blnSys5Found Then
            For Each rec As Integer In arrRecs
                ' Item 5 record numbers go into the vector first, then item 1123 ones, and Find
                ' below searches them all together.
                vLongArrayRecs.Add(rec)
            Next
        End If

        If blnExpandedChanFound Then
            For Each rec As Integer In arrAllChanRecs
                vLongArrayRecs.Add(rec)
            Next
        End If

        ' Check this list vs dedicated channel list to see whether deleted sequence is used as Emergency for any of those channels.
        If provider.Items(53).FindMatchesLong("ChannelType", cEM_DEDICATED_CHANNEL, arrChann) Then
            ' GetValuesAtRecNums returns a two-dimensional array with one row per record in
            ' arrChann; column 0 is the zone and column 1 the channel number.
            Dim arrEmChans = provider.Items(53).GetValuesAtRecNums(arrChann, { "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER" })
            For iRec = 0 To arrEmChans.GetUpperBound(0)
                ' Each zone and channel pair is turned into its item 1123 record number with a
                ' binary search on arrKeys.
                ZoneRec = provider.Items(1123).FindMatchBinary(arrKeys, New Object() {arrEmChans(iRec, 0), arrEmChans(iRec, 1)})
                ' The sequence is blocked only when a dedicated emergency channel that uses it
                ' sits on a network whose callout type is not disabled.
                If vLongArrayRecs.Find(ZoneRec) <> -1 Then
                    ' The network record of that channel is looked up so its callout setting can
                    ' be read from item 53 at the same record number.
                    Dim netWorkRecNumber As Integer = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, ZoneRec, 1123)

                    ' This sequence is already used by dedicated channel.
                    If provider.Items(53).Fields("CalloutType").ValueLong(netWorkRecNumber) <> 0 Then
                        strMsgboxString = TerminalSupportSoftwareResources.Properties.Resources.ThisEmergencySequenceCannotBeDeletedItIsBeingUsedOnADedicatedEmergencyChannelWhereCalloutHasBeenSetT
                        objTier.Messenger.MsgBox(strMsgboxString, MsgBoxStyle.Exclamation)
                        ' Returning here leaves every channel reference untouched and shows no
                        ' delete prompt.
                        Return False
                    End If
                End If
            Next
        End If

        ' prompt the user
        Dim blnDelete As Boolean = False
        If blnChanInUse Then
            strMsgboxString = TerminalSupportSoftwareResources.Properties.Resources.ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR

            ' Yes marks the references for clearing below; No makes the method return False and
            ' leaves the channel references in place.
            If objTier.Messenger.MsgBox(strMsgboxString, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                blnDelete = True
            Else
                blnDeleteOK = False
            End If
        Else
            ' if this sigtype is a selcall system and update channels is non selected
            ' then prompt the user
            If lngSigType = 1 AndAlso lngNetworkRecCount = 1 Then
                ' selcall
                If provider.Items(1082).Fields("DSDBM_PCA_UPDATE_CHANNELS_FLAG").ValueLong(1) = 1 Then
                    strMsgboxString = TerminalSupportSoftwareResources.Properties.Resources.ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR

                    If objTier.Messenger.MsgBox(strMsgboxString, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                        blnDelete = True
                    Else
                        blnDeleteOK = False
                    End If
                End If
            End If
        End If

        If blnDelete Then
            ' delete sequences from sys5 and expanded
            If blnSys5Found Then
                ' Only the filtered record numbers are cleared, so channels on other signalling
                ' systems that hold the same text keep it.
                For Each i As Integer In arrRecs
                    ' Writing String.Empty removes the channel's reference to the sequence; the
                    ' same blank counts as no sequence in the checks elsewhere in this class.
                    provider.Items(5).Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(i) = String.Empty
                Next
            End If

            If blnExpandedChanFound Then
                For Each i As Integer In arrAllChanRecs
                    provider.Items(1123).Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(i) = String.Empty
                Next
            End If
            blnDeleteOK = True
        End If
        Return blnDeleteOK
    End Function

    ''' <summary>
    ''' Blocks deleting the auto-acknowledge sequence while a selcall network on the same signalling
    ''' system acknowledges by sequence. The check runs only when item 1080 has exactly one record;
    ''' with any other count it returns True at once.
    ''' </summary>
    Public Function CanDeleteAutoAckSequence(objTier As Itier) As Boolean
        Dim AckRecs As Integer() = Nothing

        Dim provider = objTier.CurrentProvider

        ' Make sure it doesn't have any networks using it
        If provider.Items(1080).RecordCount = 1 Then
            ' The signalling system id is taken from the selcall record currently on screen,
            ' not from a parameter.
            Dim Rec As Integer = provider.Items(29).Fields("SignalSystemId").ValueLong(provider.Field("CURRENTSELCALLNUMBER").ValueLong(1))

            ' Every item 21 network with this signalling system id is checked, whatever its
            ' signalling type; the type is tested inside the loop.
            If provider.Items(21).FindMatchesLong("NetworkSignallingID", Rec, AckRecs) Then
                For Each ackRec As Integer In AckRecs
                    ' Both conditions must hold: the network is selcall and its AutoAckType is ack
                    ' by sequence. A DTMF or MDC1200 network sharing the id does not block the
                    ' delete.
                    If provider.Items(21).Fields("SignallingType").ValueLong(ackRec) = CType(cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, Integer) AndAlso provider.Items(21).Fields("AutoAckType").ValueLong(ackRec) = CType(pscvnw_autoAckType_t.cpcvaa_ackBySequence, Integer) Then
                        Dim scMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisAutoAcknowledgementSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasAutoAckno
                        objTier.Messenger.MsgBox(scMsg, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                Next
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Counterpart of CanDeleteEmergencySequence for ANI sequences: types 1, 2 and 4 read the
    ''' selcall item 1078, DTMF item 1127 or MDC1200 item 146. It also blocks the delete when a
    ''' network on the same system has PTT signalling or emergency cycling ANI, which the emergency
    ''' version does not check.
    ''' </summary>
    Public Function CanDeleteANISequence(objTier As Itier, lngSigType As Integer, lngRec As Integer) As Boolean
        Dim recordsArray As Integer() = Nothing
        Dim vLongArrayRecs As VLong

        ' Starts True and is turned False by a blocking network, a dedicated channel with cycling
        ' ANI, or a No answer.
        Dim blnDeleteOk As Boolean = True

        Dim strMsg As String = String.Empty
        Dim lngNetworkRecCount As Integer = 0
        Dim lngSignallingID As Integer = 0
        Dim lngZoneRec As Integer = 0
        Dim lngNetRec As Integer = 0

        Dim strSequence As String = String.Empty
        Dim arrAllChanRecs As Integer() = Nothing
        Dim lngCount As Integer = 0
        Dim blnChanInUse As Boolean = False
        Dim blnDelete As Boolean = False
        Dim arrRecs As Integer() = Nothing

        Dim arrKeys As String() = New String(2 - 1) {}
        arrKeys(0) = "ZoneID"
        arrKeys(1) = "DSDBM_CHANNEL_CHANNEL_NUMBER"

        Dim provider As Iprovider = objTier.CurrentProvider
        ' Items 21 and 53 are read with the same record number in the network loop below.
        Dim networkItem As IdbItem = provider.Items(21)
        Dim emergencyItem As IdbItem = provider.Items(53)

        Select Case lngSigType
            ' selcall
            Case 1
                Dim selcallItem = provider.Items(1078)
                lngNetworkRecCount = selcallItem.RecordCount
                strSequence = selcallItem.Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngRec)
                lngSignallingID = selcallItem.Fields("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID").ValueLong(lngRec)
            ' dtmf
            Case 2
                Dim dtmfItem = provider.Items(1127)
                lngNetworkRecCount = dtmfItem.RecordCount
                strSequence = dtmfItem.Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(lngRec)
                lngSignallingID = dtmfItem.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngRec)
            ' mdc
            Case 4
                Dim mdc1200Item = provider.Items(146)
                lngNetworkRecCount = mdc1200Item.RecordCount
                strSequence = mdc1200Item.Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(lngRec)
                lngSignallingID = mdc1200Item.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(lngRec)
            Case Else
                lngNetworkRecCount = -1
                strSequence = String.Empty
                lngSignallingID = -1
        End Select

        If Strings.StrComp(strSequence, "", Microsoft.VisualBasic.CompareMethod.Binary) = 0 Then
            Return blnDeleteOk
        End If

        ' Note the array names: recordsArray receives the item 1123 matches and arrAllChanRecs the
        ' item 5 matches, the reverse of the names used in CanDeleteEmergencySequence.
        Dim blnExpandedChanFound As Boolean = provider.Items(1123).FindMatchesString("DSDBM_CHANNEL_ANI_SEQUENCE", strSequence, recordsArray)
        Dim blnSys5Found As Boolean = provider.Items(5).FindMatchesString("DSDBM_CHANNEL_ANI_SEQUENCE", strSequence, arrAllChanRecs)

        ' Only expanded channel matches decide whether the sequence is in use here; system 5
        ' matches are still filtered and cleared if the user agrees to delete.
        blnChanInUse = blnExpandedChanFound

        If blnChanInUse Then
            If blnExpandedChanFound Then
                ' Filtering narrows the text matches to channels whose signalling id and type
                ' match the preset; an empty result becomes {-1}.
                recordsArray = FilterChannelRecs(objTier, recordsArray, 1123, lngSignallingID, lngSigType)
            End If
            If blnSys5Found Then
                ' The item 5 list is filtered the same way, but its result does not change
                ' blnChanInUse.
                arrAllChanRecs = FilterChannelRecs(objTier, arrAllChanRecs, 5, lngSignallingID, lngSigType)
            End If
            ' FilterChannelRecs never returns an empty array, so -1 in the first slot is how
            ' "no channel on this signalling system uses the sequence" is detected.
            If recordsArray(0) = -1 Then
                blnChanInUse = False
            End If
        End If

        If blnChanInUse Then
            vLongArrayRecs = New VLong()

            If blnExpandedChanFound Then
                ' Only the item 1123 list is copied into the vector, so the dedicated-channel
                ' check below compares against item 1123 record numbers only.
                lngCount = recordsArray.Length
            End If

            vLongArrayRecs.Capacity = lngCount

            If recordsArray(0) <> -1 Then
                For Each rec As Integer In recordsArray
                    vLongArrayRecs.Add(rec)
                Next
            End If

            ' Make sure the sequence isn't used on a dedicated emergency channel with emergency ANI
            If emergencyItem.FindMatchesLong("ChannelType", cEM_DEDICATED_CHANNEL, arrRecs) Then
                ' Zone and channel of every dedicated emergency record come back as rows of a
                ' two-column array.
                Dim arrEmChans As Object(,) = emergencyItem.GetValuesAtRecNums(arrRecs, { "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER" })
                For iRec As Integer = 0 To arrEmChans.GetUpperBound(0)
                    ' A binary search on zone and channel number gives the item 1123 record, which
                    ' is then looked for in the vector of channels using this sequence.
                    lngZoneRec = provider.Items(1123).FindMatchBinary(arrKeys, New Object() {arrEmChans(iRec, 0), arrEmChans(iRec, 1)})
                    ' Find returns -1 when the record is not in the vector, so dedicated channels
                    ' that do not use the sequence are passed over.
                    If vLongArrayRecs.Find(lngZoneRec) <> -1 Then
                        ' The channel's network record selects which item 53 record's CyclingAni
                        ' setting is read.
                        lngNetRec = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, lngZoneRec, 1123)
                        If emergencyItem.Fields("CyclingAni").ValueLong(lngNetRec) = 1 Then
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources. ThisAniSequenceCannotBeDeletedItIsBeingUsedOnADedicatedEmergencyChannelWhereEmergencyAniHasBeenSelec
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                            ' This return comes before the network checks and the user prompt, so
                            ' nothing is cleared.
                            Return False
                        End If
                    End If
                Next
            End If
        End If

        ' Make sure it doesn't have any networks using it
        If lngNetworkRecCount = 1 Then
            ' FindMatches takes both the signalling id and the signalling type, so lngSigType is
            ' compared directly with the network's stored SignallingType value.
            If networkItem.FindMatches({"NetworkSignallingID", "SignallingType"}, New Object() {lngSignallingID, lngSigType}, arrRecs) Then
                For Each rec As Integer In arrRecs
                    ' Both PTT conditions are always evaluated, since a non-short-circuit | is
                    ' used.
                    If networkItem.Fields("SignallingOnPTTRelease").ValueLong(rec) = 1 Or networkItem.Fields("SignallingOnPTTPress").ValueLong(rec) = 1 Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources. ThisAniSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasSignallingOnPttPressOrSig
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                        blnDeleteOk = False
                        ' Exit For ends the scan at the first blocking network, so only one
                        ' message is shown.
                        Exit For
                    End If
                    ' rec here is a network record; the emergency item is indexed by it, so
                    ' its records line up one to one with networks.
                    If emergencyItem.Fields("CyclingAni").ValueLong(rec) = 1 Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources. ThisAniSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasEmergencyAniEnabledAnAniS
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                        blnDeleteOk = False
                        Exit For
                    End If
                Next
            End If
        End If

        blnDelete = False
        ' And is the non-short-circuit operator; both operands are Booleans already computed, so
        ' the result equals that of AndAlso.
        If blnDeleteOk And blnChanInUse Then
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR

            ' Yes lets the references be cleared below; No keeps them and the method returns
            ' False.
            If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                blnDelete = True
            Else
                blnDeleteOk = False
            End If
        ElseIf lngSigType = 1 AndAlso lngNetworkRecCount = 1 Then
            ' selcall
            If provider.Items(1078).Fields("DSDBM_PCA_UPDATE_CHANNELS_FLAG").ValueLong(1) = 1 Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR

                If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                    blnDelete = True
                Else
                    blnDeleteOk = False
                End If
            End If
        End If

        If blnDelete Then
            ' The item 5 list is cleared only when it matched and does not hold the {-1} marker;
            ' arrAllChanRecs is the item 5 list in this method.
            If blnSys5Found AndAlso arrAllChanRecs(0) <> -1 Then
                For Each rec As Integer In arrAllChanRecs
                    provider.Items(5).Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(rec) = String.Empty
                Next
            End If

            If blnExpandedChanFound Then
                ' Each item 1123 record listed in recordsArray gets an empty ANI sequence.
                For Each rec As Integer In recordsArray
                    provider.Items(1123).Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(rec) = String.Empty
                Next
            End If
            blnDeleteOk = True
        End If
        Return blnDeleteOk
    End Function

    ''' <summary>
    ''' Checks that auto-acknowledge by sequence can be turned on for the network at lngNetRec. Only
    ''' a selcall network is checked, against item 1079; for any other new value or signalling type
    ''' the method returns True.
    ''' </summary>
    Public Function CanSetAutoAckType(objTier As Itier, varValue As Object, lngNetRec As Integer) As Boolean
        Dim blnICanDoIt As Boolean = True
        ' varValue is the new AutoAckType; Convert.ToInt32 turns the boxed value into an integer
        ' for comparison with the enum.
        If Convert.ToInt32(varValue) = CType(pscvnw_autoAckType_t.cpcvaa_ackBySequence, Integer) Then
            ' Likewise when we turn auto ack by sequence on, we must check to see that the
            ' Network's signalling system has an ack sequence.
            Dim msg As String = String.Empty

            Dim provider = objTier.CurrentProvider
            Dim NetworkID As Integer = provider.Items(21).Fields("NetworkIDTracker").ValueLong(lngNetRec)
            Dim SignallingType As Integer = provider.Items(21).Fields("SignallingType").ValueLong(lngNetRec)
            Dim NetworkSigID As Integer = provider.Items(21).Fields("NetworkSignallingID").ValueLong(lngNetRec)

            Select Case SignallingType
                Case CType(cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, Integer)
                    ' At least one item 1079 record must carry this network's signalling system
                    ' id; the sequence text itself is not looked at.
                    If provider.Items(1079).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", NetworkSigID) = 0 Then
                        msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedAutoAcknowledgementBySequenceOnNetwork_Tk0_ButNoAutoAcknowledgeSequenceIsDefinedForT
                        ' Tokens are the network id and the signalling system id.
                        objTier.Messenger.MsgBox(msg,MsgBoxStyle.Exclamation, NetworkID.ToString(), NetworkSigID.ToString())
                        blnICanDoIt = False
                    Else
                        blnICanDoIt = True
                    End If
            End Select
        End If

        Return blnICanDoIt
    End Function

    ''' <summary>
    ''' Checks that PTT signalling can be switched to send callout: the network's signalling system
    ''' must have an ANI preset. Selcall uses item 1077, DTMF the item 66 presets of types 101 to
    ''' 105, MDC1200 a non-empty ANI hex in item 146. A message is shown and False returned when
    ''' none is found.
    ''' </summary>
    Public Function CanSetPTTSignalling(objTier As Itier, varValue As Object, lngNetRec As Integer) As Boolean
        Dim msg As String = String.Empty
        Dim recordsArray As Integer() = Nothing
        Dim blnFound As Boolean = False
        Dim blnICanDoIt As Boolean = True
        ' Any new value other than send callout needs no ANI, so it is accepted straight away.
        If Convert.ToInt32(varValue) <> CType(pscvnw_ptt1Option_t.cpcvpt_sendCallout, Integer) Then
            Return blnICanDoIt
        End If

        ' We turned send callout true
        ' We should check that this network's signalling type has an ANI sequence in it otherwise the callout is pointless and
        ' choosing it should be denied
        Dim objProvider = objTier.CurrentProvider
        Dim lngNetworkId As Integer = objProvider.Items(21).Fields("NetworkIDTracker").ValueLong(lngNetRec)
        Dim lngNetworkSignalType As Integer = objProvider.Items(21).Fields("SignallingType").ValueLong(lngNetRec)
        Dim lngNetworkSignalID As Integer = objProvider.Items(21).Fields("NetworkSignallingID").ValueLong(lngNetRec)
        Dim dtmfPresetSeqTypeField As IdbField

        Select Case lngNetworkSignalType
            Case CType(cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, Integer)
                ' Any item 1077 record on this signalling system counts as an ANI sequence.
                If objProvider.Items(1077).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngNetworkSignalID) = 0 Then
                    msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedPttSignallingOnNetwork_Tk0_ButNoAniSequenceIsDefinedForThatNetworkYouMustSpecifyAnAn
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngNetworkId.ToString(), lngNetworkSignalID.ToString())
                    blnICanDoIt = False
                Else
                    blnICanDoIt = True
                End If
            Case CType(cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK, Integer)
                ' The ANI-type presets are picked by type range first, then the loop looks for one
                ' whose signalling system id is this network's.
                If objProvider.Items(66).GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105, recordsArray) Then
                    dtmfPresetSeqTypeField = objProvider.Items(66).Fields("DTMFNetworkPresetSeqSigSysID")
                    For Each rec As Integer In recordsArray
                        If dtmfPresetSeqTypeField.ValueLong(rec) = lngNetworkSignalID Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                Else
                    blnFound = False
                End If
                If Not blnFound Then
                    msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedPttSignallingOnNetwork_Tk0_ButNoAniSequenceIsDefinedForThatNetworkYouMustSpecifyAnAn1
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngNetworkId.ToString(), lngNetworkSignalID.ToString())
                    blnICanDoIt = False
                Else
                    blnICanDoIt = True
                End If
            Case CType(cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK, Integer)
                blnFound = False
                ' A matching item 146 record counts only if its ANI hex is not empty; the first
                ' such record ends the search.
                If objProvider.Items(146).FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngNetworkSignalID, recordsArray) Then
                    For Each rec As Integer In recordsArray
                        If Not String.IsNullOrEmpty(objProvider.Items(146).Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(rec)) Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                End If
                If Not blnFound Then
                    msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedPttSignallingOnNetwork_Tk0_ButNoAniSequenceIsDefinedForThatNetworkYouMustSpecifyAnAn2
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngNetworkId.ToString(), lngNetworkSignalID.ToString())
                    blnICanDoIt = False
                Else
                    blnICanDoIt = True
                End If

        End Select

        ' Other signalling types leave the Select with blnICanDoIt still True.
        Return blnICanDoIt
    End Function

    ''' <summary>
    ''' Pushes selcall preset sequences marked for update onto the channels of the selcall networks
    ''' that use the signalling system shown on screen. For each of items 1078, 1080 and 1082 whose
    ''' first record has the update flag set, the sequence is written through
    ''' SetChannelPresetSequence and the flag cleared. It always returns True.
    ''' </summary>
    Public Function UpdateChannelsForPresetSequences(objTier As Itier) As Boolean
        Dim strField As String = String.Empty
        Dim prov = objTier.CurrentProvider

        ' Item 29's SignalSystemId at the record given by CURRENTSELCALLNUMBER picks the
        ' signalling system whose networks are updated.
        Dim lngNetSigId As Integer = prov.Items(29).Fields("SignalSystemId").ValueLong(prov.Field("CURRENTSELCALLNUMBER").ValueLong(1))

        ' Steps by 2 over 1078, 1080 and 1082, which map to the ANI, auto-ack and emergency
        ' channel fields below.
        For recCounter As Integer = 1078 To 1082 Step 2
            ' An item with no records is skipped, since record 1 is read below.
            If prov.Items(recCounter).RecordCount >= 1 Then
                ' Only record 1 of each item is consulted, both for the flag and for the sequence.
                Dim updateFlag As Integer = prov.Items(recCounter).Fields("DSDBM_PCA_UPDATE_CHANNELS_FLAG").ValueLong(1)

                If updateFlag = 1 Then
                    Dim seqValue As String = prov.Items(recCounter).Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(1)

                    Select Case recCounter
                        Case 1078
                            strField = "DSDBM_CHANNEL_ANI_SEQUENCE"
                        Case 1080
                            strField = "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"
                        Case 1082
                            strField = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
                        ' The empty Case Else would leave strField with its previous value; with
                        ' Step 2 from 1078, recCounter only ever takes the three listed values.
                        Case Else
                    End Select

                    ' SetChannelPresetSequence writes the same sequence to every channel of every
                    ' selcall network on lngNetSigId, in items 1123 and 5.
                    SetChannelPresetSequence(objTier, strField, seqValue, lngNetSigId)
                    ' The flag is cleared after copying so that the same sequence is not
                    ' pushed to channels again on the next call.
                    prov.Items(recCounter).Fields("DSDBM_PCA_UPDATE_CHANNELS_FLAG").ValueLong(1) = 0
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Copies the new signalling system's preset sequences onto every channel of the network at
    ''' lngRec after its signalling type or id changes. Channels are found in items 5 and 1123 by
    ''' ChannelNetworkIdUI equal to the network's NetworkIDTracker. It returns False only when there
    ''' is no signalling system, and True otherwise, even if nothing was copied.
    ''' </summary>
    Public Function UpdateChannelPresetsForNetworkSigTypeChange(objTier As Itier, newSigId As Integer, newSigType As Integer, lngRec As Integer) As Boolean
        Dim provider = objTier.CurrentProvider

        ' The network's id, not its record number, is what channel records store in
        ' ChannelNetworkIdUI.
        Dim lngNetId As Integer = provider.Items(21).Fields("NetworkIDTracker").ValueLong(lngRec)
        Dim recordsArray As Integer() = Nothing
        Dim chanRecordsArray As Integer() = Nothing

        ' A signalling type of 0 or an id of -1 means there is no signalling system to copy
        ' sequences from.
        If newSigType = 0 OrElse newSigId = -1 Then
            Return False
        End If

        ' These three names are the channel fields the presets are copied into: ANI (query),
        ' auto-ack and emergency.
        Dim cExpndedChanAfterCopyQuery As String = "DSDBM_CHANNEL_ANI_SEQUENCE"
        Dim cExpndedChanAfterCopyAutoAck As String = "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"
        Dim cExpndedChanAfterCopyEmergency As String = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"

        Dim fieldName As String = String.Empty
        Dim seqValue As String = String.Empty
        Dim recordset As Integer() = Nothing
        Dim addr As Integer = 0
        Dim xSiteValue As String = String.Empty
        Dim mdc1200Recs As String = String.Empty
        Dim mdc1200DeviceId As String = String.Empty

        ' recordsArray holds item 5 channel records and chanRecordsArray item 1123 ones; each item
        ' is written only if its own search found something.
        Dim sys5ChannelsExist = provider.Items(5).FindMatchesLong("ChannelNetworkIdUI", lngNetId, recordsArray)
        Dim expandedChannelsExist = provider.Items(1123).FindMatchesLong("ChannelNetworkIdUI", lngNetId, chanRecordsArray)

        ' With no channels on this network there is nothing to update, and the method still
        ' returns True.
        If sys5ChannelsExist OrElse expandedChannelsExist Then

            Select Case newSigType
                ' Steps by 2 over 1077, 1079 and 1081: query (ANI), auto-ack and
                ' emergency. Only the first match per system is copied to the channels.
                Case CType(cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, Integer)
                    For i As Integer = 1077 To 1081
                        If provider.Items(i).FindMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", newSigId, recordset) Then
                            Select Case i
                                Case 1077
                                    fieldName = cExpndedChanAfterCopyQuery
                                Case 1079
                                    fieldName = cExpndedChanAfterCopyAutoAck
                                Case 1081
                                    fieldName = cExpndedChanAfterCopyEmergency
                            End Select

                            seqValue = provider.Items(i).Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(recordset(0))

                            If sys5ChannelsExist Then
                                ' UpdateRecordsString writes the one value into every record
                                ' listed in recordsArray.
                                provider.Items(5).UpdateRecordsString(fieldName, recordsArray, seqValue)
                            End If
                            If expandedChannelsExist Then
                                provider.Items(1123).UpdateRecordsString(fieldName, chanRecordsArray, seqValue)
                            End If
                        End If
                    Next

                ' DTMF has no auto-ack preset: pass 0 copies ANI types 101 to 105, pass 1
                ' copies emergency types 106 to 110.
                Case CType(cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK, Integer)
                    For i As Integer = 0 To 1
                        Dim minLimit As Integer = 0
                        Dim maxLimit As Integer = 0
                        Select Case i

                            Case 0
                                fieldName = cExpndedChanAfterCopyQuery
                                minLimit = 101
                                maxLimit = 105


                            Case 1
                                fieldName = cExpndedChanAfterCopyEmergency
                                minLimit = 106
                                maxLimit = 110

                        End Select

                        ' Presets in this pass's type range are found first; the next call keeps
                        ' those whose signalling system id equals newSigId and returns their
                        ' sequence text in recordsValues.
                        If provider.Items(66).GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", minLimit, maxLimit, recordset) Then
                            Dim recordsValues As Object() = Nothing
                            If provider.Items(66).GetValuesAtRecNumsByFilterLong( "DTMFNetworkPresetSeqSigSysID", newSigId, False, recordset, recordsValues, "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI") Then

                                If sys5ChannelsExist Then
                                    ' recordsValues(0), the first filtered sequence, is written to
                                    ' all channels of the network.
                                    provider.Items(5).UpdateRecordsString(fieldName, recordsArray, Convert.ToString( recordsValues(0)))
                                End If
                                If expandedChannelsExist Then
                                    provider.Items(1123).UpdateRecordsString(fieldName, chanRecordsArray, Convert.ToString( recordsValues(0)))
                                End If
                            End If
                        End If
                    Next

                Case CType(cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK, Integer)
                    For i As Integer = 0 To 1
                        Select Case i
                            Case 0
                                fieldName = cExpndedChanAfterCopyQuery
                                xSiteValue = "DSDBM_MDC1200_ANI_SEQUENCE_HEX"
                            Case 1
                                fieldName = cExpndedChanAfterCopyEmergency
                                xSiteValue = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"
                        End Select

                        ' FindLong gives the position of the record whose MDC1200 signalling
                        ' system id is newSigId; that position is then used to read both the
                        ' sequence hex and the radio id hex.
                        addr = provider.Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(newSigId)

                        mdc1200Recs = provider.Field(xSiteValue).ValueString(addr)
                        mdc1200DeviceId = provider.Field("DSDBM_MDC1200_RADIO_ID_HEX").ValueString(addr)

                        ' The channel sequence is the MDC1200 sequence hex followed by the
                        ' radio id hex of the same record.
                        seqValue = mdc1200Recs + mdc1200DeviceId

                        If sys5ChannelsExist Then
                            provider.Items(5).UpdateRecordsString(fieldName, recordsArray, seqValue)
                        End If
                        If expandedChannelsExist Then
                            provider.Items(1123).UpdateRecordsString(fieldName, chanRecordsArray, seqValue)
                        End If
                    Next
            End Select
        End If

        Return True
    End Function

    ''' <summary>
    ''' Writes strSequence into the channel field strFieldName on every channel, in items 1123 and
    ''' 5, of every selcall network whose NetworkSignallingID is lngSelcallId. It always returns
    ''' True.
    ''' </summary>
    Public Function SetChannelPresetSequence(objTier As Itier, strFieldName As String, strSequence As String, lngSelcallId As Integer) As Boolean
        ' Start as empty arrays; FindMatchesLong replaces their contents, and recordsArray is
        ' reused for both channel items.
        Dim NetRecord As Integer() = { }
        Dim recordsArray As Integer() = { }
        Dim provider = objTier.CurrentProvider

        ' Only selcall networks on this signalling id are updated; a network of another type
        ' that shares the id is left alone.
        If provider.Items(21).FindMatchesLong("NetworkSignallingID", lngSelcallId, NetRecord) Then
            ' Each network record on this signalling id is visited; its NetworkIDTracker then
            ' selects the channels to update.
            For Each TempRecordNr As Integer In NetRecord
                If provider.Items(21).Fields("SignallingType").ValueLong(TempRecordNr) = CType(cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, Integer) Then
                    ' Update expanded channels with the default sequence
                    If provider.Items(1123).FindMatchesLong("ChannelNetworkIdUI", provider.Items(21).Fields("NetworkIDTracker").ValueLong(TempRecordNr), recordsArray) Then
                        provider.Items(1123).UpdateRecordsString(strFieldName, recordsArray, strSequence)
                    End If

                    ' Update system 5 channels
                    If provider.Items(5).FindMatchesLong("ChannelNetworkIdUI", provider.Items(21).Fields("NetworkIDTracker").ValueLong(TempRecordNr), recordsArray) Then
                        provider.Items(5).UpdateRecordsString(strFieldName, recordsArray, strSequence)
                    End If
                End If

            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies preset sequences onto one channel only: vntValue is a network id and lngRec a record
    ''' in item 5. The sequences come from the network's signalling system as in
    ''' UpdateChannelPresetsForNetworkSigTypeChange, but only that single item 5 record is written.
    ''' It always returns True.
    ''' </summary>
    Public Function UpdateSingleChannelPresets(objTier As Itier, vntValue As Object, lngRec As Integer) As Boolean
        Dim cExpndedChanAfterCopyQuery As String = "DSDBM_CHANNEL_ANI_SEQUENCE"
        Dim cExpndedChanAfterCopyAutoAck As String = "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"
        Dim cExpndedChanAfterCopyEmergency As String = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
        ' The new value is a network id, looked up below in NetworkIDTracker.
        Dim netId As Integer = Convert.ToInt32(vntValue)
        Dim signallingType As Integer = 0, sigSignallingId As Integer = 0
        Dim recordsArray As Integer() = Nothing
        Dim addr As Integer = 0
        Dim fieldName As String = String.Empty
        Dim seqValue As String = String.Empty
        Dim recordset As Integer() = Nothing
        Dim minLimit As Integer = 0
        Dim maxLimit As Integer = 0
        Dim xSiteValue As String = String.Empty
        Dim xSiteAddr As Integer = 0
        Dim mdc1200Recs As String = String.Empty
        Dim mdc1200DeviceId As String = String.Empty

        Dim provider = objTier.CurrentProvider

        ' If no network has this id, nothing is written and True is still returned.
        If provider.Items(21).FindMatchesLong("NetworkIDTracker", netId, recordsArray) Then
            ' Only the first network record with this id is read.
            signallingType = provider.Items(21).Fields("SignallingType").ValueLong(recordsArray(0))

            ' A signalling type of 0 leaves sigSignallingId at 0 and matches none of the cases
            ' below.
            If signallingType <> 0 Then
                sigSignallingId = provider.Items(21).Fields("NetworkSignallingID").ValueLong(recordsArray(0))
            End If

            Select Case signallingType
                Case CType(cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, Integer)
                    For x As Integer = 1077 To 1081
                        Select Case x
                            Case 1077
                                fieldName = cExpndedChanAfterCopyQuery
                            Case 1079
                                fieldName = cExpndedChanAfterCopyAutoAck
                            Case 1081
                                fieldName = cExpndedChanAfterCopyEmergency
                        End Select

                        ' The first preset record on the signalling system, recordset(0), supplies
                        ' the value for this field.
                        If provider.Items(x).FindMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", sigSignallingId, recordset) Then
                            seqValue = provider.Items(x).Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString( recordset(0))
                            ' Unlike the network-wide update, this writes only the system 5
                            ' channel record given by lngRec.
                            provider.Items(5).Fields(fieldName).ValueString(lngRec) = seqValue
                        End If
                    Next

                Case CType(cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK, Integer)
                    For i As Integer = 0 To 1
                        Select Case i
                            Case 0
                                fieldName = cExpndedChanAfterCopyQuery
                                minLimit = 101
                                maxLimit = 105

                            Case 1
                                fieldName = cExpndedChanAfterCopyEmergency
                                minLimit = 106
                                maxLimit = 110

                        End Select

                        ' Each pass picks one preset type range, then keeps only presets on this
                        ' network's signalling system.
                        If provider.Items(66).GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", minLimit, maxLimit, recordset) Then
                            Dim recordsValues As Object() = Nothing
                            If provider.Items(66).GetValuesAtRecNumsByFilterLong( "DTMFNetworkPresetSeqSigSysID", sigSignallingId, False, recordset, recordsValues, "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI") Then
                                ' The first filtered sequence text is written to the single
                                ' channel record.
                                provider.Items(5).Fields(fieldName).ValueString(lngRec) = Convert.ToString(recordsValues(0))
                            End If
                        End If
                    Next
                    fieldName = cExpndedChanAfterCopyAutoAck


                Case CType(cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK, Integer)
                    For i As Integer = 0 To 1
                        Select Case i
                            Case 0
                                fieldName = cExpndedChanAfterCopyQuery
                                xSiteValue = "DSDBM_MDC1200_ANI_SEQUENCE_HEX"
                            Case 1
                                fieldName = cExpndedChanAfterCopyEmergency
                                xSiteValue = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"
                        End Select

                        ' The network record is looked up again by id here, so this branch
                        ' does not depend on recordsArray from above.
                        addr = provider.Field("NetworkID").FindLong(netId)
                        ' sigSignallingId is read again here from the record FindLong returned,
                        ' replacing the value read earlier.
                        sigSignallingId = provider.Field("NetworkSignallingID").ValueLong(addr)
                        ' xSiteAddr is the position of the MDC1200 record on this signalling
                        ' system, used for both hex fields below.
                        xSiteAddr = provider.Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(sigSignallingId)

                        mdc1200Recs = provider.Field(xSiteValue).ValueString(xSiteAddr)
                        mdc1200DeviceId = provider.Field("DSDBM_MDC1200_RADIO_ID_HEX").ValueString(xSiteAddr)

                        ' For example, a sequence hex of 12 and a radio id hex of AB give the
                        ' channel value 12AB.
                        seqValue = mdc1200Recs + mdc1200DeviceId

                        provider.Items(5).Fields(fieldName).ValueString(lngRec) = seqValue
                    Next
            End Select
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills xComboItems with the zones that hold at least one channel on a network where emergency
    ''' is enabled, for choosing the dedicated emergency zone. When the emergency record on screen
    ''' is not dedicated, the list holds only the field default. Zones appear once each and are
    ''' sorted numerically.
    ''' </summary>
    Public Sub GetAvailableEmZone(objTier As Itier, Provider As Iprovider, UIID As String, RecordNr As Integer, xComboItems As List(Of String))
        ' Item 1107's CurrentNetworkNr at record 1 gives the record of the network on screen, used
        ' to read its emergency channel type.
        Dim currentEmergencyChannelNr As Integer = Provider.Items(1107).Fields("CurrentNetworkNr").ValueLong(1)
        Dim arrNetworks As Integer() = Nothing
        Dim arrRecordNrs As Integer() = Nothing

        ' The "53.ChannelType" form names the item and the field together in one provider lookup.
        If Provider.Field("53.ChannelType").ValueLong(currentEmergencyChannelNr) <> cEM_DEDICATED_CHANNEL Then
            xComboItems.Clear()
            xComboItems.Add(Provider.Field(UIID).DefaultValueString)
            Return
        End If

        If Not Provider.Items(21).FindMatchesLong("EmergencyEnabled", 1, arrNetworks) Then
            ' This writes to index 0 and does not clear the list, so the caller must pass a
            ' list that already has at least one item.
            xComboItems(0) = Provider.Field(UIID).DefaultValueString
            Return
        End If

        ' GetValuesAtRecNums returns objects, so each NetworkIDTracker value is converted with a
        ' LINQ Select into an Integer array for the channel search.
        Dim networkArray As Integer() = Provider.Items(21).GetValuesAtRecNums(arrNetworks, "NetworkIDTracker").Select(Function(v) Convert.ToInt32(v)).ToArray()
        Dim varValues As Object() = Nothing

        ' GetMatchingValuesListLong finds item 1123 channels whose ChannelNetworkIdUI equals any
        ' id in networkArray.
        If Provider.Items(1123).GetMatchingValuesListLong("ChannelNetworkIdUI", networkArray, arrRecordNrs) Then
            ' With a single field name, GetValuesAtRecNums gives a one-dimensional array of zone
            ' ids, one per channel found.
            varValues = Provider.Items(1123).GetValuesAtRecNums(arrRecordNrs, "ZoneID")
        End If

        Dim zoneArray = New ComVectorLib1.VLong()
        ' Unique keeps each zone once, even when several channels in it use emergency-enabled
        ' networks.
        zoneArray.Unique = True

        ' varValues stays Nothing when no channel matched, so the list is cleared below and ends
        ' up empty.
        If varValues IsNot Nothing Then
            For Each value In varValues
                ' Values that cannot be converted to a zone number are skipped so that one bad
                ' record does not empty the list.
                Try
                    zoneArray.Add(Convert.ToInt32(value))
                Catch
                End Try
            Next
        End If

        ' Now assign items
        xComboItems.Clear()
        For Each value As Integer In zoneArray
            xComboItems.Add(Convert.ToString(value))
        Next

        ' SortStringsAsNumbers orders by numeric value, so zone 10 comes after zone 9 rather than
        ' after zone 1.
        CommonGlobals.SortStringsAsNumbers(xComboItems)
    End Sub

    ' To be used just before submit and as the name suggests when you want to check the Em tab
    Public Function ValidateEmergencyForm(objTier As Itier) As Boolean
        Dim objProvider As Types.Iprovider = objTier.CurrentProvider

        ' lngRecordCount is the record number of the network on screen, read from
        ' CurrentNetworkNr; every field below is read at it.
        Dim lngRecordCount As Integer = objProvider.Field("CurrentNetworkNr").ValueLong(1)

        ' EmergencyEnabled is compared with the DSDBM_ENABLED value, so any other stored value
        ' counts as disabled.
        Dim blnEmEnabled As Boolean = (objProvider.Field("EmergencyEnabled").ValueLong(lngRecordCount) = CType(dsdbm_enable_t.DSDBM_ENABLED, Integer))
        Dim enCalloutCycle As pscvem_calloutCyclingOption_t = CType(objProvider.Field("EmCyclingType").ValueLong(lngRecordCount), pscvem_calloutCyclingOption_t)

        ' Make sure that when emerg is enabled, user set either callout or cycling
        If blnEmEnabled Then
            ' Emergency needs a callout phase, a cycling phase, or both; having both disabled
            ' is rejected.
            If enCalloutCycle = pscvem_calloutCyclingOption_t.cpcvem_disable AndAlso objProvider.Field("EmCalloutType").ValueLong(lngRecordCount) = CType(pscvem_calloutCyclingOption_t.cpcvem_disable, Integer) Then
                Dim strMsg As String = TerminalSupportSoftwareResources.Properties.Resources.ACalloutAndorCyclingPhaseMustBeSpecifiedWhenTheEmergencyEnabledCheckBoxIsSelectedSelectContinuousOrF
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                Return False
            End If


            Dim tempChanItem As IdbItem = objProvider.Items(53)
            If CType(tempChanItem.Fields("ChannelType").ValueLong(lngRecordCount), pscvem_emergencyChannelType_t) = pscvem_emergencyChannelType_t.cpcvem_dedicated Then
                ' If we select dedicated then validation must be re-run
                Dim zoneID As Integer = tempChanItem.Fields("DSDBM_53_ZONE_ID").ValueLong(lngRecordCount)
                Dim channelNum As Integer = tempChanItem.Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(lngRecordCount)
                ' IsDedicatedChannelValid is called with messages on, so a missing emergency
                ' sequence fails without a Yes/No prompt.
                Return IsDedicatedChannelValid(objTier, zoneID, channelNum, True)
            End If

        End If
        ' A disabled emergency, or a current channel with callout or cycling set, passes.
        Return True
    End Function

    ''' <summary>
    ''' Reacts to a change of EmergencyEnabled or EmCyclingType on network record lngRecordNr:
    ''' strUIID names the field being changed and value is its new value, since the stored field
    ''' still holds the old one. It resets cycling fields that no longer apply, runs the cycling ANI
    ''' check, and when emergency is enabled returns the tx power check.
    ''' </summary>
    Public Function ValidateEmergencyEnabled(objTier As Itier, strUIID As String, value As Integer, lngRecordNr As Integer) As Boolean
        Dim blnEmergencyEnabled As dsdbm_enable_t
        ' The new value is used only when EmergencyEnabled is the field being changed; otherwise
        ' the stored value is read.
        If strUIID = "EmergencyEnabled" Then
            blnEmergencyEnabled = CType(value, dsdbm_enable_t)
        Else
            blnEmergencyEnabled = CType(objTier.CurrentProvider.Field("EmergencyEnabled").ValueLong(lngRecordNr), dsdbm_enable_t)
        End If

        Dim strCyclingType As pscvem_calloutCyclingOption_t

        Dim tmpChanItem As IdbItem = objTier.CurrentProvider.Items(53)
        Dim tmpNetItem As IdbItem = objTier.CurrentProvider.Items(21)

        If strUIID = "EmCyclingType" Then
            strCyclingType = CType(value, pscvem_calloutCyclingOption_t)
        Else
            ' The stored cycling type is read from item 53's CyclingType field at the same record
            ' number as the network.
            strCyclingType = CType(tmpChanItem.Fields("CyclingType").ValueLong(lngRecordNr), pscvem_calloutCyclingOption_t)
        End If

        ' Disabling emergency clears cycling ANI and puts the maximum cycling time back to its
        ' default, so stale values do not stay in the network.
        If blnEmergencyEnabled = dsdbm_enable_t.DSDBM_DISABLED Then
            ' If emergency is disabled - reset current cycling ANI entries
            tmpChanItem.Fields("CyclingANI").ValueLong(lngRecordNr) = CType(dsdbm_enable_t.DSDBM_DISABLED, Integer)
            Dim field = tmpNetItem.Fields("DSDBM_NETWORK_MAX_CYCLING_TIME")
            ' DefaultValueLong is the field's declared default, so the maximum cycling time is
            ' restored to it rather than zeroed.
            field.ValueLong(lngRecordNr) = field.DefaultValueLong
        End If

        ' If either emergency is disabled or the cycling mode is disabled, reset the flag
        If tmpChanItem.Fields.Exists("DSDBM_EMERG_CYCLING_CANCEL_ON_PTT") AndAlso (blnEmergencyEnabled = dsdbm_enable_t.DSDBM_DISABLED OrElse strCyclingType = pscvem_calloutCyclingOption_t.cpcvem_disable) Then
            tmpChanItem.Fields("DSDBM_EMERG_CYCLING_CANCEL_ON_PTT").ValueLong(lngRecordNr) = CType(dsdbm_enable_t.DSDBM_DISABLED, Integer)
        End If

        ' Check whether cycling ANI is still allowed
        CyclingAniEnabled(objTier, lngRecordNr, strUIID, value)

        ' Now check the tx power if enabled
        If blnEmergencyEnabled = dsdbm_enable_t.DSDBM_ENABLED Then
            ' CyclingAniEnabled is called just above for its side effect of clearing CyclingANI on
            ' a dedicated channel without ANI when emergency is enabled; its return value is
            ' ignored. The tx power result then becomes this method's result.
            Return ValidateEmTxPower(objTier, lngRecordNr)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Validates every dedicated emergency record in item 53: its channel must exist, and on a
    ''' signalling network with callout enabled it must carry an emergency sequence. A missing
    ''' channel stops the scan; channels without a sequence are each reported and the scan goes on.
    ''' </summary>
    Public Function ValidateEmChannel(objTier As Itier) As Boolean
        Dim recs As Integer() = Nothing
        Dim chanItemNr As Integer = 1123
        Dim valid As Boolean = True

        Dim provider = objTier.CurrentProvider
        Dim emergencyItem = provider.Items(53)
        If emergencyItem.FindMatchesLong("ChannelType", cEM_DEDICATED_CHANNEL, recs) Then
            ' Rows follow the order of recs, so row r belongs to item 53 record recs(r).
            Dim varValues As Object(,) = emergencyItem.GetValuesAtRecNums(recs, {"DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER"})
            For r As Integer = 0 To varValues.GetUpperBound(0)
                ' recs(r) is an item 53 record number used directly as an item 21 record, so the
                ' network id shown is that of the network owning the emergency record.
                Dim networkId As Integer = provider.Items(21).Fields("NetworkIdTracker").ValueLong(recs(r))
                ' FindCibRec returns -1 when no channel has that zone and number, which is
                ' reported below.
                Dim chanRec As Integer = gobjLocalTier.CibTable.FindCibRec(objTier, Convert.ToInt32(varValues(r, 0)), Convert.ToInt32(varValues(r, 1)))
                Dim msg As String
                If chanRec = -1 Then
                    msg = TerminalSupportSoftwareResources.Properties.Resources.CannotValidateTheDedicatedEmergencyChannelForNetwork_Tk0__Tk1_PleaseResetTheEmergencyChannelForNetwo
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), "\r\n")
                    valid = False
                    ' Exit For stops at the first unresolvable channel; valid is False and the
                    ' remaining records are not checked.
                    Exit For
                End If

                ' FindCibRec returns a zero-based index; one is added to turn it into the
                ' one-based record number the channel utilities expect.
                chanRec += 1
                Dim netRecord As Integer = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, chanRec, chanItemNr)

                ' GetSignallingType gives the type of that network record; networks with no
                ' network defined yet or DMR need no emergency sequence and are skipped.
                Dim SignallingType = gobjLocalTier.ChannelProfiles.GetSignallingType( objTier.CurrentProvider, netRecord)

                Select Case SignallingType
                    Case cpcvnw_networkType_t.CPCVNW_NO_NETWORK_DEFINED_YET, cpcvnw_networkType_t.CPCVNW_DMR_NETWORK
                        Continue For
                End Select

                ' The callout type is read from item 53 at the channel's network record, not at
                ' the emergency record being checked.
                Dim calloutType As Integer = emergencyItem.Fields("CalloutType").ValueLong(netRecord)

                If calloutType <> 0 Then
                    Dim fieldTest As String = Convert.ToString(provider.Items(chanItemNr). Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(chanRec))
                    If String.IsNullOrEmpty(fieldTest) Then
                        msg = TerminalSupportSoftwareResources.Properties.Resources.Channel_IsInUseAsADedicatedEmergencyChannelAndIsOnANetworkUsingSignalling_TheChannelMustHave
                        Dim chanLabel As String = objTier.CurrentProvider.Items(chanItemNr).Fields("ChannelLabel").ValueString(chanRec)
                        Dim chanNumber As Integer = objTier.CurrentProvider.Items(chanItemNr). Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(chanRec)

                        objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, chanNumber.ToString(), chanLabel, "\r\n")
                        ' No Exit For here: every such channel is reported, so several messages
                        ' can appear in one call.
                        valid = False
                    End If
                End If
            Next
        End If

        Return valid
    End Function

    ''' <summary>
    ''' Checks that emergency cycling ANI can be turned on for the network at lngRec: its signalling
    ''' system needs an ANI preset, and every dedicated emergency channel on this network needs an
    ''' ANI sequence. Turning it off is accepted without checks.
    ''' </summary>
    Public Function ValidateEmCyclingANI(objTier As Itier, vntValue As Object, lngRec As Integer) As Boolean
        Dim strMsgBoxString As String = String.Empty
        Dim recordset As Integer() = Nothing
        Dim dedicatedRecs As Integer() = Nothing

        Dim arrKeys As String() = New String(2 - 1) {}
        arrKeys(0) = "ZoneID"
        arrKeys(1) = "DSDBM_CHANNEL_CHANNEL_NUMBER"

        Dim lngCyclingANI As Integer = Convert.ToInt32(vntValue)

        ' If CyclingANI is turned off, nothing to check
        If lngCyclingANI = CType(dsdbm_enable_t.DSDBM_DISABLED, Integer) Then
            Return True
        End If

        Dim objProvider = objTier.CurrentProvider
        ' lngRec is a network record number in item 21.
        Dim lngSigType As Integer = objProvider.Items(21).Fields("SignallingType").ValueLong(lngRec)
        Dim lngSigId As Integer = objProvider.Items(21).Fields("NetworkSignallingID").ValueLong(lngRec)

        ' CyclingANI is turned on, ensure an ANI sequence is defined
        Dim blnChkResult As Boolean = True

        Select Case lngSigType
            ' Networks with no network defined yet or DMR have no ANI presets to check, so the
            ' change is accepted.
            Case CType(cpcvnw_networkType_t.CPCVNW_NO_NETWORK_DEFINED_YET, Integer), CType(cpcvnw_networkType_t.CPCVNW_DMR_NETWORK, Integer)
                Return True
            Case CType(cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, Integer)
                ' CountMatchesLong counts item 1077 presets on this system; zero or less means
                ' there is no ANI sequence.
                If objProvider.Items(1077).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigId) <= 0 Then
                    blnChkResult = False
                    strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. TheCurrentNetworkIsUsingSelcallSignalling_Tk0_TheSignallingSystemMustHaveAtLeastOneAniSequence_Tk0_D
                    objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, "\r\n")
                End If
            Case CType(cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK, Integer)
                If objProvider.Items(66).GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105, recordset) Then
                    Dim recordsValues As Object() = Nothing
                    If objProvider.Items(66).GetValuesAtRecNumsByFilterLong("DTMFNetworkPresetSeqSigSysID", lngSigId, False, recordset, recordsValues, "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI") Then
                        blnChkResult = True
                    End If
                    strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. TheCurrentNetworkIsUsingDtmfSignalling_Tk0_TheSignallingSystemMustHaveAtLeastOneAniSequence_Tk0_Defi
                    objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, "\r\n")
                    blnChkResult = False
                Else
                    strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. TheCurrentNetworkIsUsingDtmfSignalling_Tk0_TheSignallingSystemMustHaveAtLeastOneAniSequence_Tk0_Defi
                    objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, "\r\n")
                    blnChkResult = False
                End If
            Case CType(cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK, Integer)
                ' MDC1200 starts as failed and passes only if an item 146 record on this system
                ' has a non-empty ANI hex.
                blnChkResult = False
                If objProvider.Items(146).FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngSigId, recordset) Then
                    For Each rec As Integer In recordset
                        If Not String.IsNullOrEmpty(objProvider.Items(146).Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(rec)) Then
                            blnChkResult = True
                            Exit For
                        End If
                    Next
                End If

                If Not blnChkResult Then
                    strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. TheCurrentNetworkIsUsingMdc1200SignallingTheSignallingSystemMustHaveItsAniSequenceDefinedForEmergenc
                    objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, "\r\n")
                End If
            Case Else
                Return True
        End Select

        ' Any failure in the signalling checks ends the method before the channel scan.
        If Not blnChkResult Then
            Return blnChkResult
        End If

        ' At this point, ANI sequence confirmed for current signalling. However, need
        ' to make sure at least all channels assigned to this network which are
        ' dedicated as an emergency channel, should first have an available ANI sequence:
        If objProvider.Items(53).FindMatchesLong("ChannelType", 1, dedicatedRecs) Then
            Dim varChanNum As Object(,) = objProvider.Items(53).GetValuesAtRecNums(dedicatedRecs, { "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER" })
            For r As Integer = 0 To varChanNum.GetUpperBound(0)
                ' FindMatchBinary turns the dedicated channel's zone and number into its item 1123
                ' record.
                Dim chanRec As Integer = objProvider.Items(1123).FindMatchBinary(arrKeys, New Object() {varChanNum(r, 0), varChanNum(r, 1)})
                Dim netRec As Integer = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, chanRec, 1123)
                ' Dedicated channels on other networks are not checked here.
                If netRec = lngRec Then
                    ' CheckChannelHasANI is given the zone and channel number rather than the
                    ' record found above.
                    If Not gobjLocalTier.ChannelUtils.CheckChannelHasANI(objTier, Convert.ToInt32(varChanNum(r, 0)), Convert.ToInt32(varChanNum(r, 1))) Then
                        strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. Channel_InZone_IsAssignedToThisNetworkAndIsInUseAsADedicatedEmergencyChannelButDoesNotHaveAn
                        Dim lstrLabel As String = gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(objTier.CurrentProvider, Convert.ToInt32(varChanNum(r, 0)), Convert.ToInt32(varChanNum(r, 1)))
                        Dim lngZone As Integer = Convert.ToInt32(varChanNum(r, 0))

                        ' Tokens are the channel number, channel label, zone number and zone
                        ' label.
                        objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, varChanNum(r, 1).ToString(), lstrLabel, lngZone.ToString(), gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngZone))
                        blnChkResult = False
                        ' The scan ends at the first dedicated channel without ANI.
                        Exit For
                    End If
                End If
            Next
        End If
        Return blnChkResult
    End Function

    ''' <summary>
    ''' Warns when a change to the emergency channel type or to the dedicated channel would leave
    ''' cycling ANI without a sequence. strUIID names the field being changed; lngZone,
    ''' lngChannelNumber and lngEmChannelType hold its new values, and lngRec is the network record.
    ''' It returns False when the change should not go ahead.
    ''' </summary>
    Public Function CheckANISetting(objTier As Itier, strUIID As String, lngZone As Integer, lngChannelNumber As Integer, lngEmChannelType As Integer, lngRec As Integer) As Boolean
        Dim strMsgBoxString As String = String.Empty
        Dim objProvider = objTier.CurrentProvider
        Dim recordsArray As Integer() = Nothing
        Dim recordset As Integer() = Nothing

        Dim blnCyclingANI As Boolean
        Dim blnOkToContinue As Boolean = True

        ' Put up a message telling the user auto ANI will change if (cycling type)/(ani type) will interfere
        blnCyclingANI = (objProvider.Items(53).Fields("CyclingANI").ValueLong(lngRec) <> CType(dsdbm_enable_t.DSDBM_DISABLED, Integer))
        Dim lngSigType As Integer = objProvider.Items(21).Fields("SignallingType").ValueLong(lngRec)

        ' Only selcall, DTMF and mdc1200 networks are checked here.
        If lngSigType <> CType(cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, Integer) AndAlso lngSigType <> CType(cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK, Integer) AndAlso lngSigType <> CType(cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK, Integer) Then
            ' Any other signalling type returns True without looking at cycling ANI.
            Return blnOkToContinue
        End If

        ' lngNetID holds the network's signalling system id, the key matched in the preset items.
        Dim lngNetID As Integer = objProvider.Items(21).Fields("NetworkSignallingID").ValueLong(lngRec)

        ' With cycling ANI off no ANI sequence is needed, and True is returned.
        If blnCyclingANI Then
            Select Case strUIID
                Case ("EmChannelType")
                    ' Only a change to the current channel type is checked in this case; other
                    ' channel types pass.
                    If lngEmChannelType = CType(pscvem_emergencyChannelType_t.cpcvem_current, Integer) Then
                        Select Case lngSigType
                            ' selcall

                            Case CType(cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, Integer)
                                If objProvider.Items(1077).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngNetID) <= 0 Then
                                    strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. TheCurrentNetworkDoesNotHaveAnyAniSequencesDefined_Tk0_SettingEmergencyChannelTypeToCurrentWillAlsoR
                                    ' Saying Yes switches off cycling ANI so that a channel
                                    ' type of current can still be chosen.
                                    If objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "\r\n") = MsgBoxResult.Yes Then
                                        objProvider.Items(53).Fields("CyclingANI").ValueLong(lngRec) = 0
                                        blnOkToContinue = True
                                    Else
                                        ' No keeps cycling ANI and rejects the channel type
                                        ' change.
                                        blnOkToContinue = False
                                    End If
                                Else
                                    blnOkToContinue = True
                                End If

                            ' dtmf

                            Case CType(cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK, Integer)
                                ' The DTMF check shows no message; it returns False silently when
                                ' no ANI-type preset exists on this system.
                                blnOkToContinue = False
                                If objProvider.Items(66).GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105, recordset) Then
                                    Dim recordsValues As Object() = Nothing
                                    If objProvider.Items(66).GetValuesAtRecNumsByFilterLong("DTMFNetworkPresetSeqSigSysID", lngNetID, False, recordset, recordsValues, "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI") Then
                                        blnOkToContinue = True
                                    End If
                                End If

                            Case CType(cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK, Integer)
                                blnOkToContinue = False
                                If objProvider.Items(146).FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngNetID, recordsArray) Then
                                    For Each rec As Integer In recordsArray
                                        If Not String.IsNullOrEmpty(objProvider.Items(146).Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(rec)) Then
                                            blnOkToContinue = True
                                            Exit For
                                        End If
                                    Next
                                End If

                                If Not blnOkToContinue Then

                                    strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. TheCurrentNetworkIsUsingMdc1200SignallingTheSignallingSystemMustHaveItsAniSequenceDefinedForEmergenc
                                    objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, "\r\n")
                                End If
                        End Select
                    End If

                Case ("DSDBM_53_CHANNEL_NUMBER"), ("DSDBM_53_ZONE_ID")
                    ' For a dedicated channel change, the new zone and channel number are checked
                    ' for an ANI sequence of their own.
                    If Not gobjLocalTier.ChannelUtils.CheckChannelHasANI(objTier, lngZone, lngChannelNumber) Then
                        strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. Channel_DoesNotHaveAnAniSequenceDefined_ChoosingThisChannelAsTheDedicatedEmergencyChannel
                        Dim lstrLabel As String = gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(objTier.CurrentProvider, lngZone, lngChannelNumber)
                        ' Yes switches off cycling ANI and accepts the channel; No rejects the
                        ' selection.
                        If objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngChannelNumber.ToString(), lstrLabel,"\r\n") = MsgBoxResult.Yes Then
                            objProvider.Items(53).Fields("CyclingANI").ValueLong(lngRec) = 0
                        End If
                        blnOkToContinue = False
                    End If
            End Select
        End If
        Return blnOkToContinue
    End Function


    ''' <summary>
    ''' Derives the single PTT-press UI choice in strDerivedFieldID from two network fields: 1 for
    ''' leading ANI, otherwise 0 or 2 from the repeater access tone. SetSignallingOnPttPress writes
    ''' it back.
    ''' </summary>
    Public Sub GetSignallingOnPttPress(objTier As Itier, strDerivedFieldID As String, lngRec As Integer)
        Dim provider = objTier.CurrentProvider

        Dim lngLeadingANI As Integer = provider.Field("21.LeadingANI").ValueLong(lngRec)
        ' Leading ANI takes priority: the derived UI choice is 1 whenever it is set, whatever
        ' the repeater tone setting is.
        If lngLeadingANI = 1 Then
            provider.Field(strDerivedFieldID).ValueLong(lngRec) = 1
            ' leading ANI
        Else
            Dim lngPTTPressToneChoice As Integer = provider.Field("21.PTTPressRepeaterAccessTone").ValueLong(lngRec)
            ' Tone values other than 0 and 1 leave the derived field unchanged.
            Select Case lngPTTPressToneChoice
                Case 0
                    provider.Field(strDerivedFieldID).ValueLong(lngRec) = 0
                    ' none
                Case 1
                    provider.Field(strDerivedFieldID).ValueLong(lngRec) = 2
                    ' repeater access
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Inverse of GetSignallingOnPttPress: the UI choice 0, 1 or 2 is split into LeadingANI and
    ''' PTTPressRepeaterAccessTone, and any other value leaves both fields unchanged.
    ''' </summary>
    Public Sub SetSignallingOnPttPress(objTier As Itier, strDerivedFieldID As String, lngRec As Integer)
        Dim provider = objTier.CurrentProvider

        Dim lngChoice As Integer = provider.Field(strDerivedFieldID).ValueLong(lngRec)
        ' This writes the single UI choice back as two flags that never both hold 1.
        Select Case lngChoice
            ' none
            Case 0
                provider.Field("21.LeadingANI").ValueLong(lngRec) = 0
                provider.Field("21.PTTPressRepeaterAccessTone").ValueLong(lngRec) = 0
            ' leading ANI
            Case 1
                provider.Field("21.LeadingANI").ValueLong(lngRec) = 1
                provider.Field("21.PTTPressRepeaterAccessTone").ValueLong(lngRec) = 0
            ' repeater access
            Case 2
                provider.Field("21.LeadingANI").ValueLong(lngRec) = 0
                provider.Field("21.PTTPressRepeaterAccessTone").ValueLong(lngRec) = 1
        End Select
    End Sub

    ''' <summary>
    ''' Tells whether a channel sequence field strUIID on item 5 channel lngChanRec should be
    ''' enabled, by whether the channel's signalling system has presets of that kind. Selcall and
    ''' DTMF are checked; MDC1200 and other types return False.
    ''' </summary>
    Public Function GetChannelPointerEnabled(objTier As Itier, strUIID As String, lngChanRec As Integer) As Boolean
        ' Get the signalling system's sequence
        Dim signallingType = CType(gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngChanRec, 5), cpcvnw_networkType_t)
        ' The channel's signalling system id is the key matched in the preset item.
        Dim netId As Integer = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngChanRec, 5)
        Dim type As Integer = 0
        Dim sigsysIdField As String

        Select Case signallingType

            Case (cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK)
                ' GetChannelSeqItemId maps the field name to the selcall preset item holding that
                ' kind of sequence; -1 means there is none, and the method then falls through to
                ' False.
                type = gobjLocalTier.SelcallUtils.GetChannelSeqItemId(strUIID)
                sigsysIdField = "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID"

                If type <> -1 Then
                    ' Enabled only when at least one preset on this system exists in that item.
                    Return objTier.CurrentProvider.Items(type).CountMatchesLong(sigsysIdField, netId) > 0
                End If


            ' DTMF sequence pointers are turned off for APCO phase 2 tiers.
            Case (cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK)
                If CommonGlobals.IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName) Then
                    Return False
                End If

                ' CountSequencesBySigSys counts DTMF presets of the kind named by strUIID on this
                ' system.
                Return gobjLocalTier.DTMF.CountSequencesBySigSys(objTier, strUIID, netId) <> 0

            ' MDC1200 is not checked and drops through to the final False.
            Case (cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK)

            Case Else
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Builds the choice list for a channel sequence field by handing off to the selcall, DTMF or
    ''' MDC1200 helper according to the item 5 channel's signalling type. Other types get a list
    ''' with one empty string.
    ''' </summary>
    Public Sub GetSequencesComboItems(objTier As Itier, objProvider As Iprovider, strUIID As String, lngRec As Integer, xComboItems As List(Of String))
        ' Get the signalling system's sequence
        Dim signallingType = CType(gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngRec, 5), cpcvnw_networkType_t)
        Select Case signallingType
            Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
                gobjLocalTier.SelcallNetworkPresets.GetSequencesComboItems(objTier, objProvider, strUIID, lngRec, xComboItems)

            Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                gobjLocalTier.DTMF.GetSequencesComboItems(objTier, strUIID, lngRec, xComboItems)

            ' Fields related to network pointer fields
            Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                ' MDC1200 offers no auto-ack list; for that field xComboItems is left exactly as
                ' the caller passed it.
                If strUIID <> "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE" Then
                    gobjLocalTier.MDC1200.GetSequencesComboItems(objTier, strUIID, lngRec, xComboItems)
                End If

            ' Fields
            Case Else
                ' The single empty entry leaves the combo with one blank choice.
                xComboItems.Clear()
                xComboItems.Add(String.Empty)
        End Select
    End Sub

    ''' <summary>
    ''' Splits SIBTRawEnabled into the UI pair: SIBTEnabled is 0 when the raw value is 0 and 1
    ''' otherwise, and a non-zero raw value is also copied to SIBTTonePosition. For example, raw 3
    ''' gives enabled 1 and position 3.
    ''' </summary>
    Public Sub SIBTEnabledToUI(objTier As Itier, lngRec As Integer)
        Dim lngRetVal As Integer = 0
        Dim lngSIBTTonePosition As Integer = 0

        Dim tmpItem As IdbItem = objTier.CurrentProvider.Items(75)
        Dim sibtRaw As Integer = tmpItem.Fields("SIBTRawEnabled").ValueLong(lngRec)

        ' When the raw value is 0 the tone position keeps its last value, and SIBTEnabledFromUI
        ' reads it back if the UI flag is later set.
        If sibtRaw = 0 Then
            lngRetVal = 0
        Else
            lngRetVal = 1
            lngSIBTTonePosition = sibtRaw
            tmpItem.Fields("SIBTTonePosition").ValueLong(lngRec) = lngSIBTTonePosition
        End If
        tmpItem.Fields("SIBTEnabled").ValueLong(lngRec) = lngRetVal
    End Sub

    ''' <summary>
    ''' Inverse of SIBTEnabledToUI: a disabled UI flag stores 0 raw, and an enabled one stores the
    ''' tone position, so position 3 becomes raw 3.
    ''' </summary>
    Public Sub SIBTEnabledFromUI(objTier As Itier, lngRec As Integer)
        Dim tmpItem As IdbItem = objTier.CurrentProvider.Items(75)
        Dim sibtEnabled As Integer = tmpItem.Fields("SIBTEnabled").ValueLong(lngRec)

        If sibtEnabled = 0 Then
            tmpItem.Fields("SIBTRawEnabled").ValueLong(lngRec) = 0
        Else
            Dim lngSIBT As Integer = tmpItem.Fields("SIBTTonePosition").ValueLong(lngRec)
            tmpItem.Fields("SIBTRawEnabled").ValueLong(lngRec) = lngSIBT
        End If
    End Sub

    ''' <summary>
    ''' Fills the SIBT UI fields from stored values and copies the network id from item 21 into
    ''' SIBTNetworkID; items 21 and 75 are read with the one record number lngRec.
    ''' </summary>
    Public Sub SIBTFrequencyToUI(objTier As Itier, lngRec As Integer)
        Dim provider = objTier.CurrentProvider

        Dim lngRetVal As Integer = provider.Items(21).Fields("NetworkIDTracker").ValueLong(lngRec)

        Dim tmpItem As IdbItem = provider.Items(75)
        ' DSDBM_SIBT_FREQUENCY holds ten times the UI value, as SIBTFrequencyFromUI writes it.
        Dim lngFrequency As Integer = tmpItem.Fields("DSDBM_SIBT_FREQUENCY").ValueLong(lngRec)

        ' Inverse of SIBTFrequencyFromUI: the stored value is divided by ten with integer
        ' division, so any remainder below ten is dropped.
        tmpItem.Fields("SIBTFrequency").ValueLong(lngRec) = (lngFrequency/10)
        ' Written at the same record number as item 21 was read, so SIBTNetworkID shows the
        ' network whose record number matches.
        tmpItem.Fields("SIBTNetworkID").ValueLong(lngRec) = lngRetVal
    End Sub

    ''' <summary>
    ''' Stores the UI frequency and derives the band edges, bandwidth and mixing frequency from it,
    ''' all on item 75 record lngRec.
    ''' </summary>
    Public Sub SIBTFrequencyFromUI(objTier As Itier, lngRec As Integer)
        Dim tmpItem As IdbItem = objTier.CurrentProvider.Items(75)

        Dim lngFrequency As Integer = tmpItem.Fields("SIBTFrequency").ValueLong(lngRec)

        ' Stored frequency is ten times the UI value, so a UI entry of 1500 is stored as 15000
        ' and the tone band becomes 14925 to 15075 with the 75 margins.
        tmpItem.Fields("DSDBM_SIBT_FREQUENCY").ValueLong(lngRec) = (lngFrequency * 10)
        ' For a UI value of 1300 the stored centre is 13000 and the lower bound 12925.
        tmpItem.Fields("SIBTLowerBound").ValueLong(lngRec) = ((lngFrequency * 10) - cSIBT_LOWER_BOUND)
        tmpItem.Fields("SIBTUpperBound").ValueLong(lngRec) = ((lngFrequency * 10) + cSIBT_UPPER_BOUND)
        ' The bandwidth is reset to 0 on every frequency change.
        tmpItem.Fields("SIBTToneBandwidth").ValueLong(lngRec) = 0

        ' The threshold compares against the UI value, not the stored one. A UI frequency
        ' below 1500 selects 17130 as the mixing frequency; 1500 or more selects 12870.
        Dim lngPSOMixingFreq As Short = If(lngFrequency < cSIBT_TONE_FREQ_THRESHOLD, cSIBT_TONE_FREQ_1713, cSIBT_TONE_FREQ_1287)

        ' The Short choice is widened to Integer for storage; for example a UI entry of 1200
        ' stores 12000, bounds 11925 and 12075, and cSIBT_TONE_FREQ_1713 as the mixing frequency.
        tmpItem.Fields("SIBTMixingFrequency").ValueLong(lngRec) = CType(lngPSOMixingFreq, Integer)

    End Sub

    ''' <summary>
    ''' Checks a change of the network's signalling id or type (strUIID names which, vntValue is the
    ''' new value) against its emergency settings at lngRec: with callout on the new system needs an
    ''' emergency preset, and with cycling ANI on it needs an ANI preset. A message is shown and
    ''' False returned when a needed preset is missing.
    ''' </summary>
    Public Function ValidateChangeSigSys(objTier As Itier, strUIID As String, vntValue As Object, lngRec As Integer) As Boolean
        Dim objProvider = objTier.CurrentProvider
        Dim lngSigTypeNow As cpcvnw_networkType_t = cpcvnw_networkType_t.CPCVNW_NO_NETWORK_DEFINED_YET
        Dim lngSigTypeChangeTo As cpcvnw_networkType_t = cpcvnw_networkType_t.CPCVNW_NO_NETWORK_DEFINED_YET
        Dim lngSigSelection As Integer = 0
        Dim strMsg As String = String.Empty
        Dim blnAreSpec As Boolean = False
        Dim dtmfRecords As Integer() = Nothing
        Dim presetRecords As Integer() = Nothing

        Dim blnICanDoIt As Boolean = True

        ' If this network is not the one the dedicated emergency channel is on, there is nothing to check
        If objProvider.Items(53).Fields("ChannelType").ValueLong(lngRec) = CType(pscvem_emergencyChannelType_t.cpcvem_dedicated, Integer) Then
            ' ChannelIDTracker identifies the dedicated channel; it is looked for first in item 5
            ' and then in item 1123.
            Dim channelIdTracker As Integer = objProvider.Items(53).Fields("ChannelIDTracker").ValueLong(lngRec)

            Dim cItemNr As Integer = 5
            Dim p As Integer = objProvider.Items(cItemNr).FindRecNumOfId("ChannelIDTracker", channelIdTracker, CVOptBase.optBaseOne)
            ' -1 from FindRecNumOfId means the id is not in item 5.
            If p = -1 Then
                cItemNr = 1123
                p = objProvider.Items(cItemNr).FindRecNumOfId("ChannelIDTracker", channelIdTracker, CVOptBase.optBaseOne)
            End If
            ' If the id is in neither item, the checks below run as if the channel were on this
            ' network.
            If p <> -1 Then
                ' FindRecNumOfId appears to be zero-based here; the increment turns it into
                ' the one-based record number used by GetChannelNetworkRec.
                p = p + 1
                ' When the dedicated channel belongs to another network, changing this
                ' network's signalling cannot break it, so the change is allowed without
                ' further checks.
                If gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, p, cItemNr) <> lngRec Then
                    Return blnICanDoIt
                End If
            End If
        End If

        If Strings.StrComp(strUIID, "NetworkSignallingID", Microsoft.VisualBasic.CompareMethod.Binary) = 0 Then
            ' A change of signalling id keeps the type, so the checks look at the new id under the
            ' current type.
            lngSigSelection = Convert.ToInt32(vntValue)
            lngSigTypeNow = CType(objProvider.Items(21).Fields("SignallingType").ValueLong(lngRec), cpcvnw_networkType_t)
            lngSigTypeChangeTo = lngSigTypeNow
        Else
            ' When the signalling type itself changes, the checks below run against signalling
            ' system 1 rather than the network's current id.
            lngSigSelection = 1
            lngSigTypeNow = CType(objProvider.Items(21).Fields("SignallingType").ValueLong(lngRec), cpcvnw_networkType_t)
            ' vntValue is the new signalling type and becomes lngSigTypeChangeTo.
            lngSigTypeChangeTo = CType(vntValue, cpcvnw_networkType_t)
        End If

        ' This is our case
        If (lngSigTypeNow = cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK OrElse lngSigTypeNow = cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK OrElse lngSigTypeNow = cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK OrElse lngSigTypeNow = cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED) AndAlso (lngSigTypeChangeTo = cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK OrElse lngSigTypeChangeTo = cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK OrElse lngSigTypeChangeTo = cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK) Then
            ' Em checks
            If objProvider.Items(53).Fields("CalloutType").ValueLong(lngRec) <> CType(pscvem_calloutCyclingOption_t.cpcvem_disable, Integer) Then
                ' The same message is used for all three signalling types.
                strMsg = TerminalSupportSoftwareResources.Properties.Resources. EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnTheEmergen

                Select Case lngSigTypeChangeTo
                    Case (cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK)
                        ' Item 1081 holds the selcall emergency presets; none on the chosen system
                        ' blocks the change.
                        If objProvider.Items(1081).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigSelection) = 0 Then
                            blnICanDoIt = False
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                            Return blnICanDoIt
                        End If

                    Case (cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK)
                        ' The DTMF helper counts emergency presets on the chosen system.
                        If gobjLocalTier.DTMF.CountSequencesBySigSys(objTier, "DSDBM_CHANNEL_EMERGENCY_SEQUENCE",lngSigSelection) = 0 Then
                            blnICanDoIt = False
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                            Return blnICanDoIt
                        End If
                    ' The mdc check starts from false and succeeds only if some record for
                    ' this signalling system has an emergency sequence.
                    Case (cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK)
                        blnICanDoIt = False
                        If objProvider.Items(146).FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngSigSelection, presetRecords) Then
                            For Each rec As Integer In presetRecords
                                If Not String.IsNullOrEmpty(objProvider.Items(146).Fields("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(rec)) Then
                                    blnICanDoIt = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Not blnICanDoIt Then
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                            Return blnICanDoIt
                        End If

                End Select
            End If

            ' Em ANI Cycling checks:
            If objProvider.Items(53).Fields("CyclingANI").ValueLong(lngRec) = CType(dsdbm_enable_t.DSDBM_ENABLED, Integer) Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources. Tk0_SignallingSystem_Tk1_DoesNotHaveAnAniSequenceDefinedThisNetworkCurrentlyHasEmergencyAniCyclingEn
                ' GetEnumString gives the display text for the new signalling type, used as the
                ' first message token.
                Dim strSignallingType As String = objProvider.Items(21).Fields("SignallingType").GetEnumString(CType(lngSigTypeChangeTo, Integer))

                Select Case lngSigTypeChangeTo
                    Case (cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK)
                        If objProvider.Items(1077).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigSelection) <= 0 Then
                            blnICanDoIt = False
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strSignallingType, Convert.ToString(lngSigSelection))
                        End If
                    Case (cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK)
                        ' A DTMF ANI preset must both be in the type range 101 to 105 and be on
                        ' the chosen system.
                        If objProvider.Items(66).GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105, dtmfRecords) Then
                            Dim recordsValues As Object() = Nothing
                            If objProvider.Items(66).GetValuesAtRecNumsByFilterLong("DTMFNetworkPresetSeqSigSysID", lngSigSelection, False, dtmfRecords, recordsValues, "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI") Then
                                blnAreSpec = True
                            Else
                                blnAreSpec = False
                            End If
                        Else
                            blnAreSpec = False
                        End If

                        If Not blnAreSpec Then
                            blnICanDoIt = False
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strSignallingType, Convert.ToString(lngSigSelection))
                        End If
                    Case (cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK)
                        blnICanDoIt = False
                        If objProvider.Items(146).FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngSigSelection, presetRecords) Then
                            For Each rec As Integer In presetRecords
                                If Not String.IsNullOrEmpty(objProvider.Items(146).Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(rec)) Then
                                    blnICanDoIt = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Not blnICanDoIt Then
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strSignallingType, Convert.ToString(lngSigSelection))
                        End If


                End Select
            End If
        End If

        ' Unlike the callout checks, the cycling ANI failures do not return at once; they fall
        ' through to here with blnICanDoIt False.
        Return blnICanDoIt
    End Function

    ''' <summary>
    ''' Checks whether changing the emergency channel type or the dedicated channel would leave
    ''' callout without an emergency sequence. For a dedicated channel the channel itself must have
    ''' one; for the current channel type the network's signalling system must have an emergency
    ''' preset. Returns False after a message when one is missing.
    ''' </summary>
    Public Function CheckEmCalloutSetting(tier As Itier, strUIID As String, zone As Integer, channelNumber As Integer, emChannelType As Integer, record As Integer) As Boolean
        Dim provider = tier.CurrentProvider
        Dim strMsgBoxString As String = String.Empty
        Dim presetRecordsArray As Integer() = Nothing

        Dim lngSigID As Integer

        Select Case strUIID
            Case ("EmChannelType")
                ' Only a change to the current channel type goes on to the signalling checks after
                ' the Select; other types are accepted.
                If emChannelType <> CType(pscvem_emergencyChannelType_t.cpcvem_current, Integer) Then
                    Return True
                End If

            Case ("DSDBM_53_CHANNEL_NUMBER"), ("DSDBM_53_ZONE_ID")
                ' Zone and channel number locate the new dedicated channel in item 1123.
                Dim channelsRecord As Integer = provider.Items(1123).FindMatchBinary({"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {zone, channelNumber})
                Dim netRecord As Integer = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(tier, channelsRecord, 1123)
                Dim sigType = gobjLocalTier.ChannelProfiles.GetSignallingType(tier.CurrentProvider, netRecord)
                ' A network without signalling needs no emergency sequence.
                If sigType = cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED Then
                    Return True
                End If

                ' The dedicated channel must have an emergency sequence when its network has callout enabled
                If provider.Items(53).Fields("CalloutType").ValueLong(netRecord) <> CType(pscvem_calloutCyclingOption_t.cpcvem_disable, Integer) AndAlso String.IsNullOrEmpty(provider.Items(1123). Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(channelsRecord)) Then
                    strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. EmergencyCalloutIsCurrentlyEnabledOnTheNetworkThatTheDedicatedChannelIsOnButTheChannelDoesNotHaveAnE
                    tier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation)
                    Return False
                End If
                Return True

            Case Else
                ' Changes to any other field need no check.
                Return True
        End Select

        ' Reached only for EmChannelType set to current; with callout disabled no emergency preset
        ' is needed.
        If provider.Items(53).Fields("CalloutType").ValueLong(record) = CType(pscvem_calloutCyclingOption_t.cpcvem_disable, Integer) Then
            Return True
        End If

        lngSigID = provider.Items(21).Fields("NetworkSignallingID").ValueLong(record)

        ' GetSignallingType reads the type of this network record; types other than the three
        ' below end at the final return True.
        Select Case gobjLocalTier.ChannelProfiles.GetSignallingType(tier.CurrentProvider, record)
            ' Check for selcall seq
            Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
                ' A count of zero falls through to the message and False.
                If provider.Items(1081).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigID) <> 0 Then
                    Return True
                End If
                strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg
                tier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation)
                Return False

            ' Check for dtmf seq
            Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                ' DTMF emergency presets are types 106 to 110; none of them at all means failure
                ' before the signalling system id is checked.
                If Not provider.Items(66).GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 106, 110, presetRecordsArray) Then
                    strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg
                    tier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation)
                    Return False
                End If
                Dim recordsValues As Object() = Nothing
                ' Among those presets, one on this network's signalling system is enough.
                If provider.Items(66).GetValuesAtRecNumsByFilterLong( "DTMFNetworkPresetSeqSigSysID", lngSigID, False, presetRecordsArray, recordsValues, "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI") Then
                    Return True
                End If
                strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg
                tier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation)
                Return False

            Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                Dim blnFound As Boolean = False
                If provider.Items(146).FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngSigID, presetRecordsArray) Then
                    For Each rec As Integer In presetRecordsArray
                        If Not String.IsNullOrEmpty(provider.Items(146).Fields("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(rec)) Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                End If

                If blnFound Then
                    Return True
                End If

                strMsgBoxString = TerminalSupportSoftwareResources.Properties.Resources. EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg
                tier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation)
                Return False
        End Select

        Return True
    End Function

    ' get records from system5 and expanded sys which have the said sequence
    Private Function FilterChannelRecs(objTier As Itier, lngRecs As Integer(), lngItemNr As Integer, lngSigSysId As Integer, lngSigType As Integer, Optional lngZoneId As Integer = -1) As Integer()
        Dim arrChanRecs As Integer() = Nothing
        ' lngCount is the index of the last kept record, so -1 means none kept yet.
        Dim lngCount As Integer = -1

        ' Sized for the worst case where every input record matches; only the first lngCount+1
        ' slots are copied out below.
        Dim tempArrChanRec As Integer() = New Integer(lngRecs.Length - 1) {}

        For Each lngrec As Integer In lngRecs
            Dim signallingType As Integer = 0
            ' GetChannelSigSysId returns the channel's signalling system id and, through
            ' signallingType, its type, for the channel in item lngItemNr.
            Dim networkSigId As Integer = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngrec, lngItemNr, signallingType)
            ' The zone is read from the same item as the record, so the filter works for item 5
            ' and item 1123 alike.
            Dim zoneId As Integer = objTier.CurrentProvider.Items(lngItemNr).Fields("ZoneID").ValueLong(lngrec)

            ' The default zone of -1 means no zone is excluded; a channel must match both the
            ' signalling system id and the signalling type to be kept.
            If networkSigId = lngSigSysId AndAlso signallingType = lngSigType AndAlso zoneId <> lngZoneId Then
                lngCount = lngCount + 1
                tempArrChanRec(lngCount) = lngrec
            End If
        Next

        If lngCount <> -1 Then
            ' New Integer(lngCount) has lngCount + 1 elements; for example three matches give
            ' lngCount 2 and a three-element result.
            arrChanRecs = New Integer(lngCount + 1 - 1) {}
            For i As Integer = 0 To lngCount
                arrChanRecs(i) = tempArrChanRec(i)
            Next
        Else
            ' When nothing matches, the result is a one-element array holding -1 rather than
            ' an empty array, so callers test element zero for -1 instead of checking the
            ' length.
            arrChanRecs = New Integer(1 - 1) {}
            arrChanRecs(0) = -1
        End If


        Return arrChanRecs
    End Function

    ''' <summary>
    ''' Blocks deleting a network that channels outside the current zone still use, then asks for
    ''' confirmation if ANI decode sequences exist in item 1143. Returns True when the delete may go
    ''' ahead.
    ''' </summary>
    Public Function CanDeleteNetwork(objTier As Itier, lngRec As Integer) As Boolean
        ' Make sure that this network isn't currently being used by any channels
        Dim blnDelete = True
        Dim provider = objTier.CurrentProvider
        ' CurrentZoneNr is read from record 1 and compared with each channel's ZoneID.
        Dim zone = provider.Field("CurrentZoneNr").ValueLong(1)
        Dim netId As Integer = provider.Items(21).Fields("NetworkIDTracker").ValueLong(lngRec)

        Dim chanItem As Integer = 1123

        ' Channel records are numbered from 1, so the loop runs to RecordCount inclusive.
        For r As Integer = 1 To provider.Items(chanItem).RecordCount
            If provider.Items(chanItem).Fields("ChannelNetworkIdUI").ValueLong(r) = netId Then
                ' Channels of this network in the current zone do not block the delete.
                If provider.Items(chanItem).Fields("ZoneID").ValueLong(r) <> zone Then
                    Dim msg = TerminalSupportSoftwareResources.Properties.Resources.ThisNetworkIsBeingUsedByOneOrMoreChannelsAndCanNotBeDeleted
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation)
                    blnDelete = False
                    Exit For
                End If
            End If
        Next

        ' Next make sure that we're not trying to remove information being used by the ANI decode
        If blnDelete Then
            ' Items.Exists guards against providers without item 1143; without it no ANI decode
            ' prompt appears.
            If provider.Items.Exists(1143) Then
                ' Any record in item 1143 triggers the prompt, not only ones belonging to this
                ' network.
                If provider.Items(1143).RecordCount <> 0 Then
                    Dim msg = TerminalSupportSoftwareResources.Properties.Resources.DeletingThisNetworkWillAlsoDeleteTheAniDecodeSequencesDefinedForThisNetworkDoYouWishToContinue

                    ' Yes keeps the delete allowed; No makes the method return False.
                    blnDelete = (objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes)
                End If
            End If
        End If

        Return blnDelete
    End Function


    ''' <summary>
    ''' Recalculates DSDBM_NETWORK_MAX_CYCLING_TIME from the stored rx time, tx time and number of
    ''' cycles when the cycling type is custom. ValidateEmCyclingType, ValidateRxTime,
    ''' ValidateTxTime and ValidateNrOfCycles repeat this formula, each taking one operand from the
    ''' new value.
    ''' </summary>
    Public Sub SetEmergencyMaximumCyclingTime(objTier As Itier, lngRecordNr As Integer)
        ' Calculate the maximum cycling time, multiply Number of cycles * (rx on time + tx on time)
        Dim objProvider As Iprovider = objTier.CurrentProvider
        If objProvider.Field("EmCyclingType").ValueLong(lngRecordNr) = CType(pscvem_calloutCyclingOption_t.cpcvem_custom, Integer) Then
            ' Maximum cycling time = (rx time + tx time) × number of cycles; for example, (10
            ' + 5) × 4 = 60. Any cycling type other than custom stores 0.
            objProvider.Field("DSDBM_NETWORK_MAX_CYCLING_TIME").ValueLong(lngRecordNr) = (objProvider.Field("EmCyclingRxTime").ValueLong(lngRecordNr) + objProvider.Field("EmCyclingTxTime").ValueLong(lngRecordNr)) * objProvider.Field("EmCyclingNumber").ValueLong(lngRecordNr)
        Else
            objProvider.Field("DSDBM_NETWORK_MAX_CYCLING_TIME").ValueLong(lngRecordNr) = 0
        End If
    End Sub

    ''' <summary>
    ''' Applies a new cycling type: custom recomputes the maximum cycling time, any other type
    ''' stores 0, and ValidateEmergencyEnabled then resets cycling fields. It always returns True.
    ''' </summary>
    Public Function ValidateEmCyclingType(objTier As Itier, strUIID As String, cyclingValue As Integer, lngRecordNr As Integer) As Boolean
        Dim objProvider As Iprovider = objTier.CurrentProvider
        If cyclingValue = CType(pscvem_calloutCyclingOption_t.cpcvem_custom, Integer) Then
            ' cyclingValue is the new type; the three operands of the formula are read from
            ' storage.
            objProvider.Field("DSDBM_NETWORK_MAX_CYCLING_TIME").ValueLong(lngRecordNr) = (objProvider.Field("EmCyclingRxTime").ValueLong(lngRecordNr) + objProvider.Field("EmCyclingTxTime").ValueLong(lngRecordNr)) * objProvider.Field("EmCyclingNumber").ValueLong(lngRecordNr)
        Else
            objProvider.Field("DSDBM_NETWORK_MAX_CYCLING_TIME").ValueLong(lngRecordNr) = 0
        End If

        ' Check the ANI selection - we might have to change it
        ValidateEmergencyEnabled(objTier, strUIID, cyclingValue, lngRecordNr)
        ' The result of ValidateEmergencyEnabled is ignored, so a failing tx power check does not
        ' stop the change.
        Return True
    End Function

    ''' <summary>
    ''' Recomputes the maximum cycling time for a new rx time; it always returns True, so it never
    ''' rejects a value.
    ''' </summary>
    Public Function ValidateRxTime(objTier As Itier, lngValue As Integer, lngRecordNr As Integer) As Boolean
        Dim objProvider As Iprovider = objTier.CurrentProvider
        If objProvider.Field("EmCyclingType").ValueLong(lngRecordNr) = CType(pscvem_calloutCyclingOption_t.cpcvem_custom, Integer) Then
            ' The incoming rx value is used because the stored field still holds the old
            ' value; the other two operands are read from storage.
            objProvider.Field("DSDBM_NETWORK_MAX_CYCLING_TIME").ValueLong(lngRecordNr) = (lngValue + objProvider.Field("EmCyclingTxTime").ValueLong(lngRecordNr)) * objProvider.Field("EmCyclingNumber").ValueLong(lngRecordNr)
        Else
            objProvider.Field("DSDBM_NETWORK_MAX_CYCLING_TIME").ValueLong(lngRecordNr) = 0
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same as ValidateRxTime with the new tx time in place of the stored one; for example rx 10,
    ''' new tx 6 and 3 cycles give (10 + 6) × 3 = 48.
    ''' </summary>
    Public Function ValidateTxTime(objTier As Itier, lngValue As Integer, lngRecordNr As Integer) As Boolean
        Dim objProvider As Iprovider = objTier.CurrentProvider
        If objProvider.Field("EmCyclingType").ValueLong(lngRecordNr) = CType(pscvem_calloutCyclingOption_t.cpcvem_custom, Integer) Then
            objProvider.Field("DSDBM_NETWORK_MAX_CYCLING_TIME").ValueLong(lngRecordNr) = (objProvider.Field("EmCyclingRxTime").ValueLong(lngRecordNr) + lngValue) * objProvider.Field("EmCyclingNumber").ValueLong(lngRecordNr)
        Else
            objProvider.Field("DSDBM_NETWORK_MAX_CYCLING_TIME").ValueLong(lngRecordNr) = 0
        End If

        Return True
    End Function

    ''' <summary>
    ''' Here the new number of cycles multiplies the stored times; rx 10, tx 5 and 2 cycles give (10
    ''' + 5) × 2 = 30.
    ''' </summary>
    Public Function ValidateNrOfCycles(objTier As Itier, lngValue As Integer, lngRecordNr As Integer) As Boolean
        Dim objProvider As Iprovider = objTier.CurrentProvider
        If objProvider.Field("EmCyclingType").ValueLong(lngRecordNr) = CType(pscvem_calloutCyclingOption_t.cpcvem_custom, Integer) Then
            objProvider.Field("DSDBM_NETWORK_MAX_CYCLING_TIME").ValueLong(lngRecordNr) = (objProvider.Field("EmCyclingRxTime").ValueLong(lngRecordNr) + objProvider.Field("EmCyclingTxTime").ValueLong(lngRecordNr)) * lngValue
        Else
            objProvider.Field("DSDBM_NETWORK_MAX_CYCLING_TIME").ValueLong(lngRecordNr) = 0
        End If
        Return True
    End Function

    ''' <summary>
    ''' Determines whether cycling ANI is allowed for the network.
    ''' </summary>
    Public Function CyclingAniEnabled(objTier As Itier, lngRec As Integer, Optional strOverrideUiid As String = "", Optional overrideVal As Integer = 0) As Boolean
        Dim recordsArray As Integer() = Nothing
        Dim lngEmergencyEnabled As Integer
        Dim lngEmergencyChannelType As Integer
        Dim lngEmergencyPointer As Integer
        Dim lngChannelRec As Integer
        Dim blnCyclingANIAllowed As Boolean = False
        Dim objProvider As Types.Iprovider = objTier.CurrentProvider


        ' An override replaces the stored value of the field being edited, because the new UI
        ' value is not stored yet when this runs.
        If Strings.StrComp(strOverrideUiid, "EmergencyEnabled", Microsoft.VisualBasic.CompareMethod.Binary) = 0 Then
            lngEmergencyEnabled = overrideVal
        Else
            lngEmergencyEnabled = objProvider.Items(21).Fields("EmergencyEnabled").ValueLong(lngRec)
        End If

        If Strings.StrComp(strOverrideUiid, "EmChannelType", Microsoft.VisualBasic.CompareMethod.Binary) = 0 Then
            lngEmergencyChannelType = overrideVal
        Else
            lngEmergencyChannelType = objProvider.Items(53).Fields("ChannelType").ValueLong(lngRec)
        End If

        If Strings.StrComp(strOverrideUiid, "DSDBM_53_CHANNEL_NUMBER", Microsoft.VisualBasic.CompareMethod.Binary) = 0 Then
            ' When the channel number is being changed, the new channel's ChannelIdTracker is
            ' found in item 1123 from the stored emergency zone and the new number.
            lngEmergencyPointer = objProvider.Items(1123).Fields("ChannelIdTracker").ValueLong(objProvider.Items(1123).FindMatchBinary({"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {objProvider.Items(53).Fields("DSDBM_53_ZONE_ID").ValueLong(lngRec), overrideVal}))
        Else
            lngEmergencyPointer = objProvider.Items(53).Fields("ChannelIdTracker").ValueLong(lngRec)
        End If

        ' With emergency disabled nothing is checked and False is returned.
        If lngEmergencyEnabled = CType(dsdbm_enable_t.DSDBM_ENABLED, Integer) Then
            ' The current channel type relies on the network's signalling system presets; any
            ' other type is handled as dedicated and uses the chosen channel.
            If lngEmergencyChannelType = CType(pscvem_emergencyChannelType_t.cpcvem_current, Integer) Then
                Dim lngNetId As Integer = objProvider.Items(21).Fields("NetworkSignallingID").ValueLong(lngRec)

                Dim lngSigType As Integer = objProvider.Items(21).Fields("SignallingType").ValueLong( lngRec)
                ' Note the SignallingType is the network's selection NOT the system's type

                Select Case lngSigType
                    Case CType(cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK, Integer)
                        ' Any item 1077 preset on the system allows cycling ANI.
                        blnCyclingANIAllowed = (objProvider.Items(1077).CountMatchesLong( "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngNetId) <> 0)
                    Case CType(cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK, Integer)
                        ' DTMF presets are found by signalling system first, then their type is
                        ' checked in the loop.
                        If objProvider.Items(66).FindMatchesLong("DTMFNetworkPresetSeqSigSysID", lngNetId, recordsArray) Then
                            For Each val As Integer In recordsArray
                                Dim presetSequenceType As Integer = objProvider.Items(66).Fields("DTMFNetworkPresetSeqType").ValueLong(val)

                                ' Preset types 101 to 105 are the DTMF ANI sequences; 106 to
                                ' 110 are the emergency ones, as the ranges used elsewhere in
                                ' this class show.
                                If presetSequenceType >= 101 AndAlso presetSequenceType <= 105 Then
                                    blnCyclingANIAllowed = True
                                    Exit For
                                End If
                            Next
                        End If

                    Case CType(cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK, Integer)
                        blnCyclingANIAllowed = False
                        If objProvider.Items(146).FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngNetId, recordsArray) Then
                            For Each rec As Integer In recordsArray
                                If Not String.IsNullOrEmpty(objProvider.Items(146).Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(rec)) Then
                                    blnCyclingANIAllowed = True
                                    Exit For
                                End If
                            Next
                        End If
                End Select
            Else
                ' dedicated
                lngChannelRec = objProvider.Items(1123).Fields("ChannelIdTracker").FindLong(lngEmergencyPointer)

                ' Cycling ANI on a dedicated channel needs that channel to have its own ANI
                ' sequence; if it doesn't, the flag is cleared in the data, not only reported.
                blnCyclingANIAllowed = Strings.StrComp(objProvider.Items(1123).Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngChannelRec), "", Microsoft.VisualBasic.CompareMethod.Binary) <> 0

                If Not blnCyclingANIAllowed Then
                    objProvider.Items(53).Fields("CyclingANI").ValueLong(lngRec) = CType(dsdbm_enable_t.DSDBM_DISABLED, Integer)
                End If
            End If
        End If

        ' Unlike the dedicated case, a failed signalling check for the current channel only
        ' returns False; CyclingANI is not changed.
        Return blnCyclingANIAllowed
    End Function

    ' Based on selection in zone and channel, determine which new channel list will be used and set UI with new
    Public Sub GetAvailableEmChannel(objTier As Itier, Provider As Iprovider, UIID As String, RecordNr As Integer, xComboItems As List(Of String), Optional lngZoneId As Integer = -1)
        ' Item 1107's CurrentNetworkNr at record 1 gives the network record on screen, used to
        ' read the emergency type and zone.
        Dim lngScreenRecordNr As Integer = Provider.Items(1107).Fields("CurrentNetworkNr").ValueLong(1)
        Dim arrNetworks As Integer() = Nothing
        Dim arrRecordNrs As Integer() = Nothing

        ' -1 means use the zone currently stored for the emergency record on screen.
        If lngZoneId = -1 Then
            lngZoneId = Provider.Field("DSDBM_53_ZONE_ID").ValueLong(lngScreenRecordNr)
        End If

        ' Only a dedicated emergency channel gets a real channel list; other types get the field
        ' default alone.
        If Provider.Field("53.ChannelType").ValueLong(lngScreenRecordNr) <> cEM_DEDICATED_CHANNEL Then
            xComboItems.Clear()
            xComboItems.Add(Provider.Field(UIID).DefaultValueString)
            Return
        End If

        If Not Provider.Items(21).FindMatchesLong("EmergencyEnabled", 1, arrNetworks) Then
            ' Here too index 0 is overwritten without clearing the list.
            xComboItems(0) = Provider.Field(UIID).DefaultValueString
            Return
        End If

        ' Now we have the networks in which emergency is enabled, let's find the channels using these networks.
        Dim networkArray As Integer() = Provider.Items(21).GetValuesAtRecNums(arrNetworks, "NetworkIDTracker").Select(Function(v) Convert.ToInt32(v)).ToArray()

        ' Two fields are requested below, so the values come back as a two-dimensional array.
        Dim varValues As Object(,) = Nothing

        If Provider.Items(1123).GetMatchingValuesListLong("ChannelNetworkIdUI", networkArray, arrRecordNrs) Then
            ' Column 0 is the zone and column 1 the channel number, one row per channel record in
            ' arrRecordNrs.
            varValues = Provider.Items(1123).GetValuesAtRecNums(arrRecordNrs, { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" })
            ' The list is cleared only once matching channels are known; if none of them is in the
            ' selected zone it ends empty.
            xComboItems.Clear()
            For i As Integer = 0 To arrRecordNrs.Length - 1
                ' Only channels in the selected zone are listed, as channel numbers.
                If lngZoneId = Convert.ToInt32(varValues(i, 0)) Then
                    xComboItems.Add(Convert.ToString(varValues(i, 1)))
                End If
            Next
            CommonGlobals.SortStringsAsNumbers(xComboItems)
        Else
            xComboItems(0) = Provider.Field(UIID).DefaultValueString
        End If

    End Sub

    ''' <summary>
    ''' Checks a change of the emergency channel type for the network at lngRec. Choosing dedicated
    ''' picks the first channel on any emergency-enabled network, validates and stores it, and runs
    ''' the FCC check with a prompt to switch off high power. Choosing another type only shows an
    ''' FCC notice.
    ''' </summary>
    Public Function ValidateEmChannelType(objTier As Itier, vntValue As Object, lngRec As Integer) As Boolean
        Dim strMsg As String = String.Empty
        Dim arrNetworks As Integer() = Nothing
        Dim arrChannels As Integer() = Nothing
        Dim objProvider As Iprovider = objTier.CurrentProvider
        Dim zoneId As Integer = 0
        Dim channelNumber As Integer = 0
        Dim returnValue As Boolean = True

        If Not objProvider.Items(21).FindMatchesLong("EmergencyEnabled", 1, arrNetworks) Then
            ' With no emergency-enabled network the change is accepted without checks.
            Return returnValue
        End If
        ' no sites are setup as emergency enabled so dedicated is not avaliable

        Dim networkArray As Integer() = objProvider.Items(21).GetValuesAtRecNums(arrNetworks, "NetworkIdTracker").Select(Function(v) Convert.ToInt32(v)).ToArray()
        If Convert.ToInt32(vntValue) = CType(pscvem_emergencyChannelType_t.cpcvem_dedicated, Integer) Then
            If objProvider.Items(1123).GetMatchingValuesListLong("ChannelNetworkIdUI", networkArray, arrChannels) Then
                ' Get the first zone/chan number in list list and ensure the next validation requiremnets are met.
                Dim varValues As Object(,) = objProvider.Items(1123).GetValuesAtRecNums(arrChannels, { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelIDTracker" })
                ' Dedicated mode picks the first channel on any emergency-enabled network as
                ' its default; a later selection can change it.
                zoneId = Convert.ToInt32(varValues(0, 0))
                channelNumber = Convert.ToInt32(varValues(0, 1))

                ' Passing False turns off IsDedicatedChannelValid's hard failure; the user is
                ' asked instead.
                returnValue = IsDedicatedChannelValid(objTier, zoneId, channelNumber, False)

                ' Set the emergency dedicated channel to the first available channel
                If returnValue Then
                    Dim chanTmpItem As IdbItem = objTier.CurrentProvider.Items(53)
                    ' Zone, channel number and ChannelIDTracker are stored together so the three
                    ' stay in step.
                    chanTmpItem.Fields("DSDBM_53_ZONE_ID").ValueLong(lngRec) = zoneId
                    chanTmpItem.Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(lngRec) = channelNumber
                    chanTmpItem.Fields("ChannelIDTracker").ValueLong(lngRec) = Convert.ToInt32(varValues(0, 2))
                End If
            Else
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotSetChannelTypeToDedicatedBecauseThereIsNoAnyChannelsOnAnyNetworksWithEmergencyEnabled
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                returnValue = False
            End If

            If returnValue Then
                ' avoid overriding existing result
                ' Run the check to verify the fcc compliancy is correct - do it without a message and change the txonhighpower to 0 for new dedicated
                returnValue = CheckEmFccCompliancyDedicated(objTier, zoneId, channelNumber, False)
                ' False here means high power is not allowed on the chosen channel's frequency;
                ' Yes turns TxOnHighPower off and accepts the change.
                If Not returnValue Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheChannelSelectedIsAnItinerantChannelIfYouContinueTxOnHighPowerWillBeDisabledDoYouWantToContinue
                    If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                        objTier.CurrentProvider.Items(53).Fields("TxOnHighPower").ValueLong(lngRec) = CType(dsdbm_enable_t.DSDBM_DISABLED, Integer)
                        returnValue = True
                    Else
                        returnValue = False
                    End If
                End If
            End If

            ' ensure the last em channel is itenerant and adjust emhiptx accordingly
        ElseIf Not CheckEmFccCompliancyCurrent(objTier, lngRec) Then
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.ANetworkContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelIsAnItinera
            ' The notice is informational; returnValue stays True.
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information)
        End If
        Return returnValue
    End Function

    ''' <summary>
    ''' Checks the emergency tx power of the network at lngRec against FCC frequency rules when FCC
    ''' compliance is enabled. A dedicated channel is checked on its own and can fail, resetting
    ''' high power when messages are on; a current channel checks every channel and only shows a
    ''' notice. lngTxPower -1 means read TxOnHighPower.
    ''' </summary>
    Public Function ValidateEmTxPower(objTier As Itier, lngRec As Integer, Optional blnDisplayMessage As Boolean = True, Optional blnFinalValidate As Boolean = False, Optional lngTxPower As Integer = -1) As Boolean
        Dim strMsg As String = String.Empty
        Dim blnReturn As Boolean = True

        ' FCC compliance not enabled, nothing to do
        If Not gobjLocalTier.Compliance.IsFccComplianceEnabled(objTier.CurrentProvider) Then
            Return blnReturn
        End If

        Dim provider As Iprovider = objTier.CurrentProvider
        Dim chanItem As IdbItem = provider.Items(53)

        ' get parent zone and chanID
        Dim networkId As Integer = chanItem.Fields("NetworkId").ValueLong(lngRec)
        Dim chanType As Integer = chanItem.Fields("ChannelType").ValueLong(lngRec)
        Dim zone As Integer = chanItem.Fields("DSDBM_53_ZONE_ID").ValueLong(lngRec)
        Dim chanNum As Integer = chanItem.Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(lngRec)

        If lngTxPower = -1 Then
            ' With no power given, the stored high-power checkbox is used.
            lngTxPower = chanItem.Fields("TxOnHighPower").ValueLong(lngRec)
        End If

        ' The checkbox value is mapped to a power level for the compliance check: enabled
        ' becomes 4 (high), anything else becomes 1 (low). CheckEmFccCompliancyCurrent and
        ' CheckEmFccCompliancyDedicated use the same mapping when passed -1.
        If lngTxPower = 1 Then
            lngTxPower = 4
        Else
            lngTxPower = 1
        End If

        If chanType = cEM_DEDICATED_CHANNEL Then
            ' validate channel, if zone or channel is changing we must pass these back instead of assuming ScreenZone/Chan is still liying around
            blnReturn = CheckEmFccCompliancyDedicated(objTier, zone, chanNum, lngTxPower, False)
            ' Without a message the stored high power is left unchanged and only False is
            ' returned.
            If Not blnReturn AndAlso blnDisplayMessage Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TxOnHighPowerCannotBeEnabledBecauseTheDedicatedChannelIsAnItinerantChannel
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                ' Reset the tx power
                chanItem.Fields("TxOnHighPower").ValueLong(lngRec) = 0
            End If
        Else
            ' validate entire network
            If Not CheckEmFccCompliancyCurrent(objTier, networkId, lngTxPower) Then
                If blnFinalValidate Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.ANetworkContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelIsAnItinera
                Else
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisNetworkContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelIsAnItin
                End If
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information)
            End If
        End If
        ' Only the dedicated branch can return False; the current-channel branch returns True
        ' after its notice.
        Return blnReturn
    End Function

    ''' <summary>
    ''' Runs ValidateEmTxPower with messages off for each emergency-enabled network and stops at the
    ''' first failure with a message. Returns True when FCC compliance is off or no network has
    ''' emergency enabled.
    ''' </summary>
    Public Function FinalValidateEmTxPower(objTier As Itier) As Boolean
        Dim networkRecord As Integer
        Dim emergencyRecords As Integer() = Nothing
        Dim emergencyNetworkId As Integer() = Nothing
        Dim blnReturn As Boolean = True
        Dim provider As Iprovider = objTier.CurrentProvider

        If Not gobjLocalTier.Compliance.IsFccComplianceEnabled(objTier.CurrentProvider) Then
            Return blnReturn
        End If

        Dim emCycle As IdbItem = provider.Items(21)
        If emCycle.FindMatchesLong("EmergencyEnabled", CType(dsdbm_enable_t.DSDBM_ENABLED, Integer), emergencyRecords) Then
            ' One slot per emergency-enabled network record.
            emergencyNetworkId = New Integer(emergencyRecords.Length - 1) {}
            For i As Integer = 0 To emergencyRecords.Length - 1
                ' NetworkPointer of each record is collected and later matched against item 53's
                ' NetworkId.
                emergencyNetworkId(i) = emCycle.Fields("NetworkPointer").ValueLong(emergencyRecords(i))
            Next
        Else
            Return blnReturn
        End If

        Dim chanItem As IdbItem = provider.Items(53)
        For Each network As Integer In emergencyNetworkId
            ' Emergency records are matched by the network pointer value; if there is no
            ' match, FindMatch's result is passed on to ValidateEmTxPower as the record
            ' number.
            networkRecord = chanItem.FindMatch({"NetworkId"}, New Object() {network}, Types.MatchType.mtFirst)
            ' blnDisplayMessage False keeps the dedicated check silent, and blnFinalValidate True
            ' picks the final-validation notice for the current case.
            blnReturn = ValidateEmTxPower(objTier, networkRecord, False, True)
            If Not blnReturn Then
                Dim strMsg As String = TerminalSupportSoftwareResources.Properties.Resources.AnItinerantChannelIsBeingUsedAsAnEmergencyChannelTxOnHighPowerShouldBeDisabledBecauseItinerantChanne
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                Return blnReturn
            End If

        Next
        Return blnReturn
    End Function

    ''' <summary>
    ''' Checks that a zone and channel can serve as a dedicated emergency channel: on a signalling
    ''' network with callout on, the channel needs an emergency sequence, and with cycling ANI on it
    ''' needs an ANI sequence. blnMsgDisplay True makes a missing emergency sequence fail outright;
    ''' False asks the user instead.
    ''' </summary>
    Public Function IsDedicatedChannelValid(objTier As Itier, lngZoneId As Integer, lngChanNr As Integer, Optional blnMsgDisplay As Boolean = True) As Boolean

        Dim strMsg As String = String.Empty
        Dim arrFields As String() = New String(2 - 1) {}
        Dim varValues As Object() = New Object(2 - 1) {}

        ' Labels are fetched up front because each message below names the channel and the zone.
        Dim lstrZoneLabel As String = gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngZoneId)
        Dim lstrChanLabel As String = gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(objTier.CurrentProvider, lngZoneId, lngChanNr)
        Dim returnVal As Boolean = True

        Dim chanTmpItem As IdbItem = objTier.CurrentProvider.Items(53)

        arrFields(0) = "ZoneID"
        arrFields(1) = "DSDBM_CHANNEL_CHANNEL_NUMBER"

        varValues(0) = lngZoneId
        varValues(1) = lngChanNr

        ' FindMatch returns the first item 1123 record with this zone and channel number.
        Dim lngRecordNr As Integer = objTier.CurrentProvider.Items(1123).FindMatch(arrFields, varValues, Types.MatchType.mtFirst)

        ' The channel's network id picks the network whose callout and cycling settings apply.
        Dim lngChanNetworkId As Integer = objTier.CurrentProvider.Items(1123).Fields("ChannelNetworkIdUI").ValueLong( lngRecordNr)

        Dim lstEmChanSeqVal As String = objTier.CurrentProvider.Items(1123).Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngRecordNr)

        ' From here lngRecordNr refers to the emergency record of the channel's network, not
        ' to the channel record found above.
        lngRecordNr = chanTmpItem.FindRecNumOfId("NetworkId", lngChanNetworkId, CType(1, CVOptBase))

        ' GetProfileRecordNrByID turns the network id into the record used for the signalling
        ' type.
        Dim rec As Integer = gobjLocalTier.ChannelProfiles.GetProfileRecordNrByID(objTier.CurrentProvider, lngChanNetworkId)

        Select Case gobjLocalTier.ChannelProfiles.GetSignallingType(objTier.CurrentProvider, rec)
            ' The first three cases are empty: these network types need no emergency sequence on
            ' the channel.
            Case cpcvnw_networkType_t.CPCVNW_NO_NETWORK_DEFINED_YET

            Case cpcvnw_networkType_t.CPCVNW_DMR_NETWORK

            Case cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED

            ' Only signalling networks need a channel emergency sequence, and only when
            ' callout is not disabled. With messages on, the check fails outright; with
            ' messages off, the user is asked instead and can still accept the channel.
            Case Else
                If chanTmpItem.Fields("CalloutType").ValueLong(lngRecordNr) <> 0 AndAlso String.IsNullOrEmpty(lstEmChanSeqVal) Then
                    If blnMsgDisplay Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_DoesNotHaveAnEmergencySequenceDefinedAChannelMustHaveAnEmergencySequenceDefin
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, lngChanNr.ToString(), lstrChanLabel, lngZoneId.ToString(), lstrZoneLabel)
                        Return False
                    End If

                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_DoesNotHaveAnEmergencySequenceDefinedAndCannotBeUsedAsADedicatedEmergencyChan
                    If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngChanNr.ToString(), lstrChanLabel, lngZoneId.ToString(), lstrZoneLabel) = MsgBoxResult.No Then
                        Return False
                    End If
                End If
        End Select


        ' lngRecordNr is the emergency record of the channel's network here, so that network's
        ' cycling ANI is what counts.
        If chanTmpItem.Fields("CyclingANI").ValueLong(lngRecordNr) = CType(dsdbm_enable_t.DSDBM_ENABLED, Integer) Then
            If Not gobjLocalTier.ChannelUtils.CheckChannelHasANI(objTier, lngZoneId, lngChanNr) Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_DoesNotHaveAnAniSequenceDefinedToSelectThisChannelForTheDedicatedEmergencyCha
                ' Yes accepts the channel and clears cycling ANI on that network's emergency
                ' record; No rejects it.
                If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngChanNr.ToString(), lstrChanLabel, lngZoneId.ToString(), lstrZoneLabel) = MsgBoxResult.Yes Then
                    returnVal = True
                    ' Set cycling ANI in em channel to false to overcome deadlock
                    chanTmpItem.Fields("CyclingANI").ValueLong(lngRecordNr) = CType(dsdbm_enable_t.DSDBM_DISABLED, Integer)
                Else
                    returnVal = False
                End If
            End If
        End If
        Return returnVal
    End Function

    ' Return false if more restrictive power is enforced by current network
    Public Function CheckEmFccCompliancyCurrent(objTier As Itier, recordNumber As Integer) As Boolean
        ' txValue is passed ByRef and then discarded, so callers of this overload never see the
        ' resolved power level.
        Dim txValue As Integer = -1
        Return CheckEmFccCompliancyCurrent(objTier, recordNumber, txValue)
    End Function

    ''' <summary>
    ''' Returns False as soon as any item 1123 channel's transmit frequency does not allow the power
    ''' level; lngTxPower -1 means derive it from TxOnHighPower at recordNumber, and the derived
    ''' value is written back through ByRef.
    ''' </summary>
    Public Function CheckEmFccCompliancyCurrent(objTier As Itier, recordNumber As Integer, ByRef lngTxPower As Integer) As Boolean
        Dim returnValue As Boolean = True
        Dim blnTmpMsg As Boolean = False
        Dim objProvider As Iprovider = objTier.CurrentProvider
        ' With FCC compliance off every power level is accepted.
        If Not gobjLocalTier.Compliance.IsFccComplianceEnabled(objTier.CurrentProvider) Then
            Return returnValue
        End If

        Dim chanTmpItem As IdbItem = objProvider.Items(1123)
        Dim networkTmpItem As IdbItem = objProvider.Items(53)

        ' Compare the tx frequency of each channel with the power and fail if the power is not allowed.
        If lngTxPower = -1 Then
            If networkTmpItem.Fields("TxOnHighPower").ValueLong(recordNumber) = 1 Then
                lngTxPower = 4
            Else
                lngTxPower = 1
            End If
        End If
        ' Every expanded channel is checked, not only the ones on this network, so a single
        ' channel whose transmit frequency does not allow the power level fails the whole
        ' check.
        For i As Integer = 1 To chanTmpItem.RecordCount
            Dim opFreqMhz As Double = System.Convert.ToDouble(chanTmpItem.Fields("ChannelTxFreqUI").ValueString(i))
            ' The power level is cast to the channel power enum that IsPowerAllowedOnFrequency
            ' takes.
            blnTmpMsg = gobjLocalTier.Compliance.IsPowerAllowedOnFrequency(opFreqMhz, CType(lngTxPower, cpcmch_powerLevel_t))
            If Not blnTmpMsg Then
                Return False
            End If
        Next
        Return returnValue
    End Function

    ' needs the same tx power value as CheckEmFccCompliancyDedicated Called from validateEmTxPower, at which point when needs to tell us if it changed the tx power value i.e Low to High

    Public Function CheckEmFccCompliancyDedicated(objTier As Itier, lngZoneId As Integer, lngChanNr As Integer, Optional blnMsgDisplay As Boolean = True) As Boolean
        ' As in the other overload, the resolved power level in txValue is discarded.
        Dim txValue As Integer = -1
        Return CheckEmFccCompliancyDedicated(objTier, lngZoneId, lngChanNr, txValue, blnMsgDisplay)
    End Function

    ''' <summary>
    ''' Checks only the one channel at this zone and channel number against the power level of the
    ''' network it sits on. lngTxPower -1 means read that network's TxOnHighPower, and the resolved
    ''' level is returned ByRef.
    ''' </summary>
    Public Function CheckEmFccCompliancyDedicated(objTier As Itier, lngZoneId As Integer, lngChanNr As Integer, ByRef lngTxPower As Integer, blnMsgDisplay As Boolean) As Boolean
        Dim objProvider As Iprovider = objTier.CurrentProvider
        If Not gobjLocalTier.Compliance.IsFccComplianceEnabled(objTier.CurrentProvider) Then
            Return True
        End If

        Dim returnValue As Boolean = True
        Dim tmpMsg As String = String.Empty

        Dim chanTmpItem As IdbItem = objProvider.Items(1123)
        Dim networkTmpItem As IdbItem = objProvider.Items(53)

        ' find channel
        Dim chanRecNum As Integer = chanTmpItem.FindMatch({ "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" }, New Object() {lngZoneId, lngChanNr}, Types.MatchType.mtFirst)
        ' The channel's network id locates the emergency record in item 53 through its NetworkId
        ' field.
        Dim chanNetworkId As Integer = chanTmpItem.Fields("ChannelNetworkIdUI").ValueLong(chanRecNum)

        ' networkSearch is the item 53 record whose TxOnHighPower is read and, after a Yes,
        ' cleared.
        Dim networkSearch As Integer = networkTmpItem.FindMatch({"NetworkId"}, New Object() {chanNetworkId}, Types.MatchType.mtFirst)

        If lngTxPower = -1 Then
            If networkTmpItem.Fields("TxOnHighPower").ValueLong(networkSearch) = 1 Then
                lngTxPower = 4
            Else
                lngTxPower = 1
            End If
        End If

        ' When the user agrees, high power is switched off but true is still returned. With no
        ' message shown, a disallowed power level simply returns false.
        If Not gobjLocalTier.Compliance.IsPowerAllowedOnFrequency(Convert.ToDouble(chanTmpItem.Fields("ChannelTxFreqUI").ValueString(chanRecNum)), CType(lngTxPower, cpcmch_powerLevel_t)) Then
            If blnMsgDisplay Then
                tmpMsg = TerminalSupportSoftwareResources.Properties.Resources.TheSelectedChannelIsAnFccItinerantChannelTransmitOnHighPowerWillBeDisabledDoYouWishToContinue
                If objTier.Messenger.MsgBox(tmpMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                    networkTmpItem.Fields("TxOnHighPower").ValueLong(networkSearch) = 0
                Else
                    ' No keeps high power and returns False.
                    Return False
                End If
            Else
                Return False
            End If
        End If
        Return returnValue
    End Function

    ' Required for the selection of the emergency channel. Updates everything off of selecting channel, or zone channel depending on what is selected, zone or channel

    Public Function UpdateEmChannel(objTier As Itier, vntValue As Object, lngRec As Integer) As Boolean
        ' The list is local working space for GetAvailableEmChannel; only its first entry is read
        ' afterwards.
        Dim xComboItems As List(Of String) = New List(Of String)()

        ' A placeholder is added first because GetAvailableEmChannel can write to index 0
        ' without clearing the list.
        xComboItems.Add(String.Empty)
        ' needs something for the out variable
        GetAvailableEmChannel(objTier, objTier.CurrentProvider, "DSDBM_53_CHANNEL_NUMBER", lngRec, xComboItems, Convert.ToInt32(vntValue))
        ' The first channel listed for the new zone becomes the selected channel. If the list
        ' is empty or holds an empty default, converting it fails.
        objTier.CurrentProvider.Field("DSDBM_53_CHANNEL_NUMBER").ValueLong(lngRec) = Convert.ToInt32(xComboItems(0))

        ' EmChannel receives the channel id of the new zone's first listed channel, looked up by
        ' zone and channel number.
        objTier.CurrentProvider.Field("EmChannel").ValueLong(lngRec) = gobjLocalTier.ZoneUtilities.GetChannelID(objTier, Convert.ToInt32(vntValue), Convert.ToInt32(xComboItems(0)))

        Return True
    End Function

    ' Checks to see if channel is dedicated, checks to see if net id is the same for selected channel and current network, checks FCC compliance if done
    Public Function OnChangeEmChannel(objTier As Itier, lngZoneId As Integer, lngChanNr As Integer, lngRec As Integer) As Boolean
        Dim blnReturn As Boolean = True

        Dim objProvider As Iprovider = objTier.CurrentProvider
        Dim chanTmpItem As IdbItem = objProvider.Items(1123)
        Dim networkTmpItem As IdbItem = objProvider.Items(21)

        ' The first item 1123 record with this zone and channel number is the channel being
        ' chosen.
        Dim lngSearchCRecNr As Integer = chanTmpItem.FindMatch({ "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" }, New Object() {lngZoneId, lngChanNr}, Types.MatchType.mtFirst)

        ' FindMatch returns 0 when no channel has this zone and number; in that case nothing
        ' is checked and true is returned.
        If lngSearchCRecNr <> 0 Then
            ' A channel whose TxPower is off mode can still be chosen after the user confirms.
            If chanTmpItem.Fields("TxPower").ValueLong(lngSearchCRecNr) = CType(pscmch_txPower_t.cpcmch_offMode, Integer) Then
                Dim strMsg As String = TerminalSupportSoftwareResources.Properties.Resources.TheChannelYouAreTryingToUseHasATxPowerSettingOfOffDoYouStillWantToUseTheChannel
                If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                    Return False
                End If
            End If
            ' Test to see that emergency channel selected is valid
            If Not IsDedicatedChannelValid(objTier, lngZoneId, lngChanNr) Then
                ' IsDedicatedChannelValid is called with messages on, so a missing emergency
                ' sequence fails at once.
                Return False
            End If

            ' A channel on another network is allowed only after the user confirms, because
            ' its emergency options come from that network.
            If chanTmpItem.Fields("ChannelNetworkIdUI").ValueLong(lngSearchCRecNr) <> networkTmpItem.Fields("NetworkIDTracker").ValueLong(lngRec) Then
                Dim strMsg As String = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsOnADifferentNetworkTheEmergencySequenceCalloutAndCyclingOptionsForTheDedicatedChannelsN
                If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                    Return False
                End If
            End If

            If blnReturn Then
                ' avoid overriding existing result
                blnReturn = CheckEmFccCompliancyDedicated(objTier, lngZoneId, lngChanNr)
            End If
        End If

        Return blnReturn
    End Function

    ' This is mainly used for temporarily storing it in case it gets changed and needs to go back. Running this function stores it in the UI fields

    Public Sub GetEmChannelInfo(objTier As Itier, lngNetRec As Integer, ByRef lngEmZone As Integer, ByRef lngEmChanNum As Integer, ByRef lngEmChanId As Integer)
        Dim chanItem As IdbItem = objTier.CurrentProvider.Items(53)
        ' All three values come from item 53 at lngNetRec; SetEmChannelInfo writes the same three
        ' fields back.
        lngEmZone = chanItem.Fields("DSDBM_53_ZONE_ID").ValueLong(lngNetRec)
        lngEmChanNum = chanItem.Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(lngNetRec)

        lngEmChanId = chanItem.Fields("ChannelIDTracker").ValueLong(lngNetRec)
    End Sub

    ' As above, used to set the UIs
    Public Sub SetEmChannelInfo(objTier As Itier, lngNetRec As Integer, lngEmZone As Integer, lngEmChanNum As Integer, lngEmChanId As Integer)
        Dim chanItem As IdbItem = objTier.CurrentProvider.Items(53)
        ' Zone, channel number and channel id are written together so a saved selection is
        ' restored as one.
        chanItem.Fields("DSDBM_53_ZONE_ID").ValueLong(lngNetRec) = lngEmZone
        chanItem.Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(lngNetRec) = lngEmChanNum

        chanItem.Fields("ChannelIDTracker").ValueLong(lngNetRec) = lngEmChanId
    End Sub

    ''' <summary>
    ''' This is required because all channels have a selcall-sequence in each channel which is returned by a network added by the SNP
    ''' If we add a network and assign it to a channel there will already be a value in all these sequences because these are purely abstract derived or system fields
    ''' and have not in fact been ovrridden although they should be for conventional or provider based sites which generally do not rely on the SNP to provide a group/default
    ''' sequence value.
    ''' </summary>
    Public Function InitialiseChannelPresets(objTier As Itier, value As Integer, RecordNr As Integer) As Boolean
        Dim recs As Integer() = Nothing

        Dim provider As Iprovider = objTier.CurrentProvider

        ' Get the network ID
        Dim networkId As Integer = provider.Field("NetworkID").ValueLong(RecordNr)

        ' Item 5 and item 1123 channels of this network are handled the same way below.
        Dim system5Chan As IdbItem = provider.Items(5)
        If system5Chan.FindMatchesLong("ChannelNetworkIdUI", networkId, recs) Then
            For Each rec As Integer In recs
                If networkId = system5Chan.Fields("ChannelNetworkIdUI").ValueLong(rec) Then
                    ' Sequences are cleared so that stale values do not stay on channels that
                    ' now belong to a network without them; the three fields are cleared
                    ' together.
                    If Not String.IsNullOrEmpty(system5Chan.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(rec)) OrElse Not String.IsNullOrEmpty(system5Chan.Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(rec)) OrElse Not String.IsNullOrEmpty(system5Chan.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(rec)) Then
                        system5Chan.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(rec) = String.Empty
                        system5Chan.Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(rec) = String.Empty
                        system5Chan.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(rec) = String.Empty
                    End If
                End If
            Next
        End If

        Dim expChan As IdbItem = provider.Items(1123)
        ' recs is reused; FindMatchesLong gives it the item 1123 matches.
        If expChan.FindMatchesLong("ChannelNetworkIdUI", networkId, recs) Then
            For Each rec As Integer In recs
                If networkId = expChan.Fields("ChannelNetworkIdUI").ValueLong(rec) Then
                    If Not String.IsNullOrEmpty(expChan.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(rec)) OrElse Not String.IsNullOrEmpty(expChan.Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(rec)) OrElse Not String.IsNullOrEmpty(expChan.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(rec)) Then
                        expChan.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(rec) = String.Empty
                        expChan.Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(rec) = String.Empty
                        expChan.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(rec) = String.Empty
                    End If
                End If
            Next
        End If
        ' Update the features that initialise ANI cycling.
        If provider.Field("EmergencyEnabled").ValueLong(RecordNr) = CType(dsdbm_enable_t.DSDBM_ENABLED, Integer) And provider.Field("EmCyclingANI").ValueLong(RecordNr) = CType(dsdbm_enable_t.DSDBM_ENABLED, Integer) Then
            ' Find out the signalling system. If there is no cycle ANI sequence
            ' check for signaling types that use dtmf String: If the Dtmf_ANI is empty
            ' For all other systems I don't know any setting to check...

            Dim intSignalSystem As cpcvnw_networkType_t = CType(provider.Field("SignallingType").ValueLong(RecordNr), cpcvnw_networkType_t)
            ' strMsg stays empty when the sequence exists or the signalling type is not checked,
            ' and then nothing is asked.
            Dim strMsg As String = String.Empty

            Select Case intSignalSystem
                Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                    ' value, the method's second argument, is used as the record number into the
                    ' signalling system's sequence field.
                    If String.IsNullOrEmpty(provider.Field("DTMFANISequence").ValueString(value)) Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButThisDtmfSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYouCon
                    End If
                Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
                    If String.IsNullOrEmpty(provider.Field("FreeFormSequence5").ValueString(value)) Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButThisSelcallSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYou
                    End If
                Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                    If String.IsNullOrEmpty(provider.Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(value)) Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButThisMdc1200SystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYou
                    End If
                Case Else
            End Select

            If Not String.IsNullOrEmpty(strMsg) Then
                ' No returns False at once, before the signalling fields below are reset.
                If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                    Return False
                End If
                ' Yes disables emergency cycling ANI on this network and carries on.
                provider.Field("EmCyclingANI").ValueLong(RecordNr) = CType(dsdbm_enable_t.DSDBM_DISABLED, Integer)
            End If
        End If
        ' Reset signalling related values
        Dim controlArray As String() = New String() {"AutoAckType", "AutoAckDelay", "ExpectAck", "SelcallRMRAcknowledge", "SelcallRMRAlert", "SelcallRMRCallClear", "ToneBlankingTimer", "DeferredCalling_t9k", "NetworkPreemphasiseSignalling_t9k", "NoAckRetryNumber","WaitForAckTime","ToneBlankingDeactivationTimer", "NetworkToneBlanking"}
        ' Each listed network field goes back to its own default at RecordNr.
        For Each ctr As String In controlArray
            Dim fld As IdbField = provider.Field(ctr)
            fld.ValueLong(RecordNr) = fld.DefaultValueLong
        Next
        Return True
    End Function


    ''' <summary>
    ''' Finds the dedicated emergency channels whose item 1123 record sits on the network with id
    ''' lngNetId and returns their record numbers through arrChanRec. Returns False, leaving
    ''' arrChanRec unchanged, when there are none.
    ''' </summary>
    Private Function AnyDedicatedChannelsThisNetwork(objTier As Itier, lngNetworkRec As Integer, lngNetId As Integer, ByRef arrChanRec As Integer()) As Boolean
        Dim blnReturn As Boolean = False
        Dim tempArrayItr As Integer() = Nothing

        ' Get all the dedicated channels
        Dim cols As IcolDbItems = objTier.CurrentProvider.Items
        Dim chanItem As IdbItem = cols(53)
        ' Emergency
        Dim tmpChanItem As IdbItem = cols(1123)
        ' Expanded Channels

        If chanItem.FindMatchesLong("ChannelType", cEM_DEDICATED_CHANNEL, tempArrayItr) Then
            ' Zone and channel number of every dedicated emergency record come back one row per
            ' record.
            Dim objVarValues As Object(,) = chanItem.GetValuesAtRecNums(tempArrayItr, { "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER" })

            ' A row that does not belong to this network is marked -1, and the second pass
            ' packs only real records into arrChanRec.
            Dim tempArray As Integer() = New Integer(objVarValues.GetLength(0) - 1) {}
            ' Count tracks how many rows matched, so the result can be sized exactly.
            Dim Count As Integer = 0
            For row As Integer = 0 To objVarValues.GetUpperBound(0)
                Dim foundMatch As Boolean = False

                ' FindMatch with mtFirst gives the first channel record with this zone and number.
                Dim chanRecordNr As Integer = tmpChanItem.FindMatch({ "ZoneId", "DSDBM_CHANNEL_CHANNEL_NUMBER" }, New Object() { objVarValues(row, 0), objVarValues(row, 1) }, (Types.MatchType.mtFirst))

                ' FindMatch returns 0 when no channel has this zone and number.
                If (chanRecordNr <> 0) Then
                    ' The channel must belong to the network being asked about, compared by
                    ' network id.
                    If tmpChanItem.Fields("ChannelNetworkIdUI").ValueLong(chanRecordNr) = lngNetId Then
                        foundMatch = True
                    End If
                End If
                If foundMatch Then
                    Count = Count + 1
                    tempArray(row) = chanRecordNr
                Else
                    tempArray(row) = -1
                End If
            Next

            If Count <> 0 Then
                ' Sized to the number of matches; for example rows giving 7, -1 and 12 produce {7,
                ' 12}.
                arrChanRec = New Integer(Count - 1) {}
                ' Count is reused as the write index for the packing pass.
                Count = 0
                For Each iTemp As Integer In tempArray
                    If iTemp <> -1 Then
                        arrChanRec(Count) = iTemp
                        Count = Count + 1
                    End If
                Next
                blnReturn = True
            End If
        End If
        Return blnReturn
    End Function

    ''' <summary>
    ''' Clears the repeater access and lead-in tone sequences on every channel of the network at
    ''' recordNr, in item 5 and item 1123. It always returns True.
    ''' </summary>
    Public Function InitialiseChannelToneSettings(objTier As Itier, recordNr As Integer) As Boolean
        Dim recordsArray As Integer() = Nothing

        Dim provider = objTier.CurrentProvider

        ' Channels store the network id, so the record's NetworkID is the search key.
        Dim networkId As Integer = provider.Field("NetworkID").ValueLong(recordNr)
        Dim system5Chan As IdbItem = provider.Items(5)
        ' Only channels whose stored network id equals this network's id are touched; a channel
        ' with neither tone sequence set is left as is.
        If system5Chan.FindMatchesLong("ChannelNetworkIdUI", networkId, recordsArray) Then
            For Each num4 As Integer In recordsArray
                If networkId = system5Chan.Fields("ChannelNetworkIdUI").ValueLong(num4) Then
                    ' Tone sequences are cleared only when at least one of them is set.
                    If Not String.IsNullOrEmpty(system5Chan.Fields("RepeaterAccessToneSeq").ValueString(num4)) OrElse Not String.IsNullOrEmpty(system5Chan.Fields("Lead-In-ToneSeq").ValueString(num4)) Then
                        system5Chan.Fields("RepeaterAccessToneSeq").ValueString(num4) = String.Empty
                        system5Chan.Fields("Lead-In-ToneSeq").ValueString(num4) = String.Empty
                    End If
                End If
            Next
        End If
        Dim expChan As IdbItem = provider.Items(1123)
        ' recordsArray is reused for the item 1123 matches.
        If expChan.FindMatchesLong("ChannelNetworkIdUI", networkId, recordsArray) Then
            For Each num4 As Integer In recordsArray
                If networkId = expChan.Fields("ChannelNetworkIdUI").ValueLong(num4) Then
                    If Not String.IsNullOrEmpty(expChan.Fields("RepeaterAccessToneSeq").ValueString(num4)) OrElse Not String.IsNullOrEmpty(expChan.Fields("Lead-In-ToneSeq").ValueString(num4)) Then
                        expChan.Fields("RepeaterAccessToneSeq").ValueString(num4) = String.Empty
                        expChan.Fields("Lead-In-ToneSeq").ValueString(num4) = String.Empty
                    End If
                End If
            Next
        End If


        Return True
    End Function

    ''' <summary>
    ''' Resets a network's PTT signalling fields when its new signalling system has no ANI preset.
    ''' Selcall, DTMF and MDC1200 are checked; for other types nothing changes.
    ''' </summary>
    Public Sub ResetPTTSignalling(objTier As Itier, newSigId As Integer, newSigType As Integer, lngNetRec As Integer)
        Dim recordsArray As Integer() = Nothing
        Dim provider = objTier.CurrentProvider
        Dim sigSysIdField As IdbField
        Dim blnAniFound As Boolean = False

        Select Case newSigType
            Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
                ' No item 1077 preset on the new system resets the PTT fields.
                If provider.Items(1077).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", newSigId) = 0 Then
                    ResetPTTFields(objTier, lngNetRec)
                End If
            ' The DTMF reset runs only when no ANI preset (types 101 to 105) exists for
            ' the new system.
            Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                If provider.Items(66).GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105, recordsArray) Then
                    sigSysIdField = provider.Items(66).Fields("DTMFNetworkPresetSeqSigSysID")
                    For Each rec As Integer In recordsArray
                        If sigSysIdField.ValueLong(rec) = newSigId Then
                            blnAniFound = True
                            Exit For
                        End If
                    Next
                End If
                If Not blnAniFound Then
                    ResetPTTFields(objTier, lngNetRec)
                End If
            Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                If provider.Items(146).FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", newSigId, recordsArray) Then
                    For Each rec As Integer In recordsArray
                        If Not String.IsNullOrEmpty(provider.Items(146).Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(rec)) Then
                            blnAniFound = True
                            Exit For
                        End If
                    Next
                End If
                If Not blnAniFound Then
                    ResetPTTFields(objTier, lngNetRec)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Turns off PTT signalling on the network record: three flags are cleared and four settings go
    ''' back to their defaults.
    ''' </summary>
    Private Sub ResetPTTFields(objTier As Itier, lngNetRec As Integer)
        Dim provider = objTier.CurrentProvider
        provider.Field("SIGNALLINGONPTTRELEASE_T9K").ValueLong(lngNetRec) = 0
        provider.Field("SIGNALLINGONPTTPRESS_T9K").ValueLong(lngNetRec) = 0
        provider.Field("SuppressPTTPressWhenBusy_t9k").ValueLong(lngNetRec) = 0
        ' Unlike the three flags above, which are set to 0, these fields return to their own
        ' defaults.
        provider.Field("IncludePTTSignallingWithPTT_t9k").ResetToDefault(lngNetRec)
        provider.Field("IncludePTTSignallingWithEPTT1_t9k").ResetToDefault(lngNetRec)
        provider.Field("IncludePTTSignallingWithEPTT2_t9k").ResetToDefault(lngNetRec)
        provider.Field("ANISuppressionTime_t9k").ResetToDefault(lngNetRec)
    End Sub

    ''' <summary>
    ''' Tells whether channel id lngChanId is a dedicated emergency channel with high power on, by
    ''' looking for an item 53 record that matches all three fields.
    ''' </summary>
    Public Function IsChanDedicatedEmHiPwr(objTier As Itier, lngChanId As Integer) As Boolean
        Dim arrFields As String() = New String() { "ChannelIDTracker", "ChannelType", "TxOnHighPower" }
        ' A channel counts only when it is dedicated (type 1) and transmits on high power;
        ' FindMatch returns 0 when nothing matches.
        Dim varValues As Object() = New Object() { lngChanId, 1, CType(dsdbm_enable_t.DSDBM_ENABLED, Integer) }
        Dim emergencyItem As IdbItem = objTier.CurrentProvider.Items(53)

        If emergencyItem.FindMatch(arrFields, varValues, Types.MatchType.mtFirst) <> 0 Then
            Return True
        End If

        Return False
    End Function

    #End Region


End Class
