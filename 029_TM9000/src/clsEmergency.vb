Imports Types
Imports XpaCore
Imports XpaCore.CommonGlobals
Imports TerminalSupportSoftwareResources.Properties.Resources
Imports XpaCore.CommonTier
Imports XpaCore.CommonTier.ForeignKeyRelationships

''' <summary>
''' Emergency rules for channel profiles. Validators show their own message box and return False to
''' refuse a change, and several of them also write dependent fields as a side effect, so callers
''' should not repeat the messages.
''' </summary>
Public Class clsEmergency
    Inherits XpaCore.CommonTier.Emergency
    Private Const cZONE_CHANNELS_ITEM_NUMBER As Integer = 5
    Private Const cALL_CHANNELS_ITEM_NUMBER As Integer = 1123
    Private Const cCHANNEL_ID_FIELD_NAME As String = "ChannelIDTracker"

#Region "ENABLE EMERGENCY"

    ''' <summary>
    ''' Checks whether Emergency Enabled can be switched for the profile at lngRecordNr. Switching
    ''' it off is refused while another emergency-enabled profile with EmChannelType 1 uses a
    ''' channel of this profile as its emergency channel.
    ''' </summary>
    Public Function ValidateEmergencyEnabled(ByVal objTier As ITier, ByVal strUIID As String, _
    ByVal newValue As dsdbm_enable_t, ByVal lngRecordNr As Integer) As Boolean
        Dim lngEmergencyFoundRecNr As Integer   ' Position of channel used as emergency
        Dim lngEmergencyChan As Integer         ' Emergency Channel Nr
        Dim lngEmergencyChannelID As Integer    ' Emergency Channel ID value
        Dim lngNetworkID As Integer             ' Emergency Network ID
        Dim lngNetworksRdNr As Integer          ' Network Record Number
        Dim strMessage As String = String.Empty
        Dim blnEmFound As Boolean
        Dim lngSkipProfileRecord As Integer     ' Record number of the profile about to be deleted
        Dim lngZoneID As Integer
        Dim blnValidationOk As Boolean

        ' The profile being switched off is skipped. Only other profiles can hold a dedicated
        ' emergency channel that lies inside this profile.
        lngSkipProfileRecord = lngRecordNr
        ' User has selected or de-selected the Emergency button
        blnValidationOk = True
        With objTier.CurrentProvider
            If newValue = dsdbm_enable_t.DSDBM_ENABLED Then

                lngNetworkID = .Items(21).Fields("NetworkIDTracker").ValueLong(lngRecordNr)
                ' FCC type has been selected (any emergency enabled option), now check that the
                ' Tx on high power field is not enabled. It is used to allow itinerant channels - 
                ' making the enable an FCC field which we don't wish to happen.
                lngNetworksRdNr = .Items(53).Fields.Item("NetworkID").FindLong(lngNetworkID)
                If .Items(53).Fields.Item("TxOnHighPower").ValueLong(lngNetworksRdNr) = 1 Then
                    ' Transmit on high power is enabled. Check that the channel profile does not contain an itinerant channel.
                    ' Itinerant channels are defined as channels that a low band or 800 MHz & a UHF frequency is programmed in the TX Frequency fields.
                    DoesProfileContainItinerantChan(objTier, lngRecordNr, True)
                End If
            Else
                ' User has switched off the Emergency checkbox, do all the profiles reference
                ' channels they have in them, which are being used as an Emergency Channel
                'Loop through each Profile record only, other network and emergency tables shouldn't contain a Emergency Chan
                For lngEmergencyFoundRecNr = 1 To .Items(21).RecordCount
                    ' Is the profile record we're looking at not the profile record about to be deleted.
                    ' Don't look at these records, it is a bit like a current record in a SQL / Access database.
                    If (lngEmergencyFoundRecNr <> lngSkipProfileRecord) Then
                        ' Is Emergency Enabled checkbox enabled ?
                        If (.Field("EmergencyEnabled").ValueLong(lngEmergencyFoundRecNr) = 1) And (.Field("EmChannelType").ValueLong(lngEmergencyFoundRecNr) = 1) Then
                            ' Items 21 and 53 are both read at lngEmergencyFoundRecNr. This
                            ' profile's emergency data is expected at the same record number as
                            ' the profile.
                            lngNetworkID = .Field("NetworkID").ValueLong(lngEmergencyFoundRecNr)
                            ' Retrieve the Emergency Channel's Zone / Channel
                            lngZoneID = .Items(53).Fields("DSDBM_53_ZONE_ID").ValueLong(lngEmergencyFoundRecNr)
                            lngEmergencyChan = .Items(53).Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(lngEmergencyFoundRecNr)
                            ' Retrieve the emergency channel ID from the emergency channel
                            ' Look in the datbase for an emergency channel which matches the currently selected Emergeny Channel
                            lngEmergencyChannelID = gobjLocalTier.CibTable.FindCibRec(objTier, lngZoneID, lngEmergencyChan, CType(1, ComVectorLib1.CVOptBase))
                            blnEmFound = False
                            ' Is the channel which the user wants to delete part of this profile ?
                            ' First try background table containing only channels which are in profiles
                            lngNetworksRdNr = .Items(cZONE_CHANNELS_ITEM_NUMBER).FindRecNumOfId(cCHANNEL_ID_FIELD_NAME, lngEmergencyChannelID, CType(1, ComVectorLib1.CVOptBase))
                            If lngNetworksRdNr <> -1 Then
                                ' The change is refused only when the other profile's emergency
                                ' channel belongs to the profile being switched off.
                                If gobjLocalTier.ChannelProfile.GetProfileRecordNrByID(objTier.CurrentProvider, .Field("ChannelNetworkID_t9k").ValueLong(lngNetworksRdNr)) = lngRecordNr Then
                                    blnEmFound = True
                                End If
                            Else
                                ' Try the channel which are DEDICATED and are in a trunk profile
                                lngNetworksRdNr = .Items(cALL_CHANNELS_ITEM_NUMBER).FindRecNumOfId(cCHANNEL_ID_FIELD_NAME, lngEmergencyChannelID, CType(1, ComVectorLib1.CVOptBase))
                                If lngNetworksRdNr <> -1 Then
                                    If gobjLocalTier.ChannelProfile.GetProfileRecordNrByID(objTier.CurrentProvider, .Field("1123.ChannelNetworkIdUI").ValueLong(lngNetworksRdNr)) = lngRecordNr Then
                                        blnEmFound = True
                                    End If
                                End If
                            End If
                            If blnEmFound Then
                                ' Inform user
                                strMessage = YouCanNotTurnOffEmergencyForThisChannelProfileBecauseItContainsChannel_WhichIsBeingUsedAsAnEmerg
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
                                                        lngEmergencyChan.ToString, gobjLocalTier.Channels.GetChannelLabelForMessage(objTier.CurrentProvider, lngZoneID, lngEmergencyChan), lngNetworkID.ToString)
                                blnValidationOk = False
                                ' The search stops at the first conflict, so only one message is
                                ' shown even if several profiles are affected.
                                Exit For
                            End If
                        End If

                    End If
                Next
            End If
        End With

        ' Dependent fields are enabled or reset only when the change is accepted. A refused toggle
        ' leaves them as they were.
        If blnValidationOk Then
            ' Set enabled / disabled on all emergency enabled controls
            EnableEmergencyFields(objTier, strUIID, newValue, lngRecordNr)
            EnableEmergencyDedicatedChannelFields(objTier, strUIID, newValue, lngRecordNr)
            EnableEmergencyCalloutFields(objTier, strUIID, newValue, lngRecordNr)
            EnableEmergencyCyclingFields(objTier, strUIID, newValue, lngRecordNr)
        End If ' ValidateOk
        Return blnValidationOk
    End Function

    ''' <summary>
    ''' The zones offered for an emergency channel are the parents of the filtered channel
    ''' relationship. A zone with no qualifying channel does not appear.
    ''' </summary>
    Public Function GetEmergencyZoneRelationship() As ForeignKeyRelationship
        Return GetEmergencyZoneChannelRelationship.GetParentRelationship
    End Function

    Public Function GetEmergencyChannelRelationship(ByVal provider As Iprovider, ByVal recordNumber As Integer) As ForeignKeyRelationship
        Return GetEmergencyZoneChannelRelationship.GetChildRelationship(provider, 53, _
                "DSDBM_53_ZONE_ID", recordNumber)
    End Function

    Private Function GetEmergencyZoneChannelRelationship() As ZoneChannelForeignKeyRelationship
        ' A channel in item 1123 can be selected as an emergency channel only if its own profile
        ' has emergency enabled. A profile record number below 1 means the profile was not found,
        ' and the channel is excluded.
        Return New ZoneChannelForeignKeyRelationship(Function(providerParam As Iprovider, recordNumber As Integer) As Boolean
                                                         Dim itemAllChannels As IdbItem = providerParam.Items(cALL_CHANNELS_ITEM_NUMBER)
                                                         Dim channelNetworkID As Integer = itemAllChannels.Fields("ChannelNetworkIdUI").ValueLong(recordNumber)
                                                         Dim profileRecordNumber As Integer = gobjLocalTier.ChannelProfile.GetProfileRecordNrByID(providerParam, channelNetworkID)
                                                         If profileRecordNumber < 1 Then
                                                             Return False
                                                         End If
                                                         Return IsEmergencyEnabled(providerParam, profileRecordNumber)
                                                     End Function)
    End Function

    Public Sub ModifyEmergencyComboItems(provider As Iprovider, uiid As String, recordNumber As Integer, comboItems As ComboItems)
        Dim itemNetworkInfo As IdbItem
        Dim intTempInt As Integer
        Dim strTempString As String

        itemNetworkInfo = provider.Items(53)
        ' When ChannelType is 0, the combo keeps a single entry: the stored value of the field,
        ' labelled with the text of ChannelType option 0.
        If itemNetworkInfo.Fields("ChannelType").ValueLong(recordNumber) = 0 Then

            comboItems.Clear()
            intTempInt = CInt(itemNetworkInfo.Fields(uiid).ValueLong(recordNumber))
            strTempString = itemNetworkInfo.Fields("ChannelType").GetEnumString(0)
            comboItems.Add(intTempInt, strTempString)
        End If

    End Sub

    Public Function ValidateEmergencyChannelType(ByVal objTier As ITier, ByVal strUIID As String, _
                             ByVal varValue As Object, ByVal lngRecordNr As Integer) As Boolean
        Dim intNetworkId As Integer
        Dim lngNetworkID As Integer             ' Emergency Network ID

        With objTier.CurrentProvider
            intNetworkId = .Items(21).Fields("NetworkIDTracker").ValueLong(lngRecordNr)
            lngNetworkID = .Items(53).Fields.Item("NetworkID").FindLong(intNetworkId)

            ' RetAssign only warns about itinerant channels and is never refused. Dedicated needs
            ' at least one selectable zone.
            Select Case CType(varValue, pscvem_emergencyChannelType_t)
                Case pscvem_emergencyChannelType_t.pscvem_emChannelTypeRetAssign
                    ' FCC type has been selected (any emergency enabled option), now check that the
                    ' Tx on high power field is not enabled. It is used to allow itinerant channels - 
                    ' making the enable an FCC field which we don't wish to happen.
                    If .Items(53).Fields.Item("TxOnHighPower").ValueLong(lngNetworkID) = 1 Then
                        ' Transmit on high power is enabled. Check that the channel profile does not contain an itinerant channel.
                        ' Itinerant channels are defined as channels that a low band or 800 MHz & a UHF frequency is programmed in the TX Frequency fields.
                        DoesProfileContainItinerantChan(objTier, lngRecordNr, True)
                    End If
                Case pscvem_emergencyChannelType_t.pscvem_emChannelTypeDedicated
                    Dim parentChildRelationship As ForeignKeyRelationship
                    Dim firstZone As Integer
                    Dim channelNr As Integer
                    Dim strMsg As String

                    parentChildRelationship = Me.GetEmergencyZoneRelationship

                    ' It shouldn't be possible to select dedicated if there are no channels available to select
                    If parentChildRelationship.GetItems(objTier.CurrentProvider).Any Then
                        ' Validates the first zone and its first channel, which is the same pair
                        ' that ResetEmergencyZoneAndChannelFields will write once dedicated is
                        ' accepted.
                        firstZone = parentChildRelationship.GetItems(objTier.CurrentProvider).First.Key
                        ' Assumes that the first zone listed has at least one channel.
                        channelNr = Me.GetEmergencyZoneChannelRelationship.GetChildRelationship(firstZone).GetItems(objTier.CurrentProvider).First.Key
                        If (Not gobjLocalTier.ChannelProfile.IsDedicatedChannelValid(objTier, firstZone, channelNr, lngRecordNr, True)) Then
                            ' Message displayed by validate function
                            Return False
                        End If
                    Else
                        strMsg = YouCanNotSetChannelTypeToDedicatedBecauseThereIsNotAnyChannelsOnAnyNetworksWithEmergencyEnabled
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                        Return False
                    End If
                    If Not gobjLocalTier.ChannelProfile.CheckEmCalloutSetting(objTier, strUIID, 0, 0, lngRecordNr, lngRecordNr) Then
                        Return False
                    End If
                    If Not gobjLocalTier.ChannelProfile.CheckANISetting(objTier, strUIID, 0, 0, lngRecordNr, lngRecordNr) Then
                        Return False
                    End If
            End Select
        End With
        ' Validating EmChannelType field.  Enable or disable dedicated channel fields.
        EnableEmergencyDedicatedChannelFields(objTier, strUIID, varValue, lngRecordNr)
        Return True
    End Function

    Public Function ValidateEmergencyChannel(tier As ITier, strUIID As String, value As Integer, recordNumber As Integer) As Boolean
        'Initialise indentifying variables
        Dim itemNetworkInfo As IdbItem = tier.CurrentProvider.Items(53)
        ' The current zone, channel and tracker are saved so that any failed step below can
        ' restore all three together.
        Dim backupDBM_53_ZONE_ID As Integer = itemNetworkInfo.Fields("DSDBM_53_ZONE_ID").ValueLong(recordNumber)
        Dim backupDBM_53_CHANNEL_NUMBER As Integer = itemNetworkInfo.Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(recordNumber)
        Dim backupChannelIDTracker As Integer = itemNetworkInfo.Fields(cCHANNEL_ID_FIELD_NAME).ValueLong(recordNumber)

        Dim emergencyRetAssignZoneNum As Integer
        Dim emergencyNewChannelNum As Integer
        Dim validationOk As Boolean

        ' Any other UIID leaves validationOk False, so the values are restored and False is
        ' returned.
        Select Case strUIID
            Case "DSDBM_53_ZONE_ID"
                emergencyRetAssignZoneNum = value
                ' Changing the zone moves the emergency channel to the first selectable channel of
                ' the new zone. That zone is assumed to have at least one.
                emergencyNewChannelNum = Me.GetEmergencyZoneChannelRelationship.GetChildRelationship(emergencyRetAssignZoneNum).GetItems(tier.CurrentProvider).First.Key
                validationOk = gobjLocalTier.ChannelProfile.UpdateEmChannel(tier, emergencyRetAssignZoneNum, emergencyNewChannelNum, recordNumber)
            Case "DSDBM_53_CHANNEL_NUMBER"
                emergencyNewChannelNum = value
                emergencyRetAssignZoneNum = itemNetworkInfo.Fields("DSDBM_53_ZONE_ID").ValueLong(recordNumber)
                validationOk = gobjLocalTier.Zones.UpdateChannelID(tier, strUIID, emergencyNewChannelNum, recordNumber)
        End Select

        ' Each later step runs only if every earlier one succeeded. The first failure skips the
        ' rest and leads to the restore below.
        If validationOk Then
            validationOk = gobjLocalTier.ChannelProfile.OnChangeEmChannel(tier, emergencyRetAssignZoneNum, emergencyNewChannelNum, recordNumber)
        End If

        'Validate the ani seq is OK for the new callout EmergCallType 2
        If validationOk Then
            validationOk = gobjLocalTier.ChannelProfile.CheckEmCalloutSetting(tier, strUIID, emergencyRetAssignZoneNum, emergencyNewChannelNum, 0, recordNumber)
        End If


        ' The channel ID tracker is updated only after all checks have passed, so it never refers
        ' to a rejected zone and channel pair.
        If validationOk Then
            ' Determine Channel ID of channel
            SetChannelIDTracker(tier, recordNumber, emergencyNewChannelNum, emergencyRetAssignZoneNum)
        Else
            itemNetworkInfo.Fields("DSDBM_53_ZONE_ID").ValueLong(recordNumber) = backupDBM_53_ZONE_ID
            itemNetworkInfo.Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(recordNumber) = backupDBM_53_CHANNEL_NUMBER
            itemNetworkInfo.Fields(cCHANNEL_ID_FIELD_NAME).ValueLong(recordNumber) = backupChannelIDTracker
        End If
        Return validationOk
    End Function

    Public Overridable Function ValidateEmergencyCalloutType(ByVal objTier As ITier, ByVal strUIID As String, _
                             ByVal varValue As Object, ByVal lngRecordNr As Integer) As Boolean
        Dim strMessage As String = String.Empty
        Dim lngCurrentCyclingType As Integer
        Dim blnSuccess As Boolean = True

        ' lngCurrentCyclingType holds DSDBM_NETWORK_MODULATION_TYPE. It is compared below against
        ' the Telephone and Uni_PstnReroute call-in address values.
        lngCurrentCyclingType = objTier.CurrentProvider.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr)

        Select Case CType(varValue, pscvem_calloutCyclingOption_t)
            Case pscvem_calloutCyclingOption_t.pscvem_calloutcyclingOptionNone ' 0
                'Disabling callouts
            Case pscvem_calloutCyclingOption_t.pscvem_calloutcyclingOptionOnce, _
                 pscvem_calloutCyclingOption_t.pscvem_calloutcyclingOptionRepeated '1, 2
                Select Case CType(objTier.CurrentProvider.Field("SignallingType").ValueLong(lngRecordNr), cpcvnw_networkType_t)
                    Case cpcvnw_networkType_pstn
                        ' FFSK with PSTN - call to PSTN
                    Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                        ' If there is no emergency squence, do not enable emergency ani
                        If gobjLocalTier.DTMF.GetEmergencySequence(objTier, lngRecordNr) = "" And _
                            (lngCurrentCyclingType <> pscvem_callInAddress_t.pscvem_callInAddress_Telephone) And (lngCurrentCyclingType <> pscvem_callInAddress_t.pscvem_callInAddress_Uni_PstnReroute) Then
                            strMessage = YouCanNotEnableEmergencyAniForThisChannelProfileBecauseAnEmergencySequenceHasNotBeenDefined
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                            blnSuccess = False
                        End If
                    Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                        ' If there is no emergency squence, do not enable emergency ani
                        If gobjLocalTier.MDC.GetEmergencySequence(objTier, lngRecordNr) = "" And _
                            (lngCurrentCyclingType <> pscvem_callInAddress_t.pscvem_callInAddress_Telephone) And (lngCurrentCyclingType <> pscvem_callInAddress_t.pscvem_callInAddress_Uni_PstnReroute) Then
                            strMessage = YouCanNotEnableEmergencyAniForThisChannelProfileBecauseAnEmergencySequenceHasNotBeenDefined
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                            blnSuccess = False
                        End If
                End Select

                ' This write happens whenever Repeated is chosen and EmCalloutNumber is 1, even if
                ' the sequence check above has already failed.
                If CType(varValue, pscvem_calloutCyclingOption_t) = pscvem_calloutCyclingOption_t.pscvem_calloutcyclingOptionRepeated Then
                    If objTier.CurrentProvider.Field("EmCalloutNumber").ValueLong(lngRecordNr) = 1 Then
                        objTier.CurrentProvider.Field("EmCalloutRepeatInterval").ValueLong(lngRecordNr) = 200
                    End If
                End If

        End Select

        ' Enable or dissable all fields if Emergency Call Out is enabled or dissabled
        If blnSuccess Then
            ' Callout field enabling runs only on success. A refused callout type leaves the
            ' dependent fields unchanged.
            EnableEmergencyCalloutFields(objTier, strUIID, varValue, lngRecordNr)
        End If
        Return blnSuccess
    End Function

    Public Function ValidateEmergencyCyclingType(ByVal objTier As ITier, ByVal strUIID As String, _
                                         ByVal varValue As Object, ByVal lngRecordNr As Integer) As Boolean

        Dim blnValidateOK As Boolean = True

        ' Enable or dissable all fields if Emergency Call Out is enabled or dissabled
        If blnValidateOK Then
            EnableEmergencyCyclingFields(objTier, strUIID, varValue, lngRecordNr)
        End If

        ' Always returns True. The function exists to refresh the cycling fields.
        ValidateEmergencyCyclingType = blnValidateOK
    End Function

    Public Function ValidateEmCyclingANI(ByVal objTier As ITier, ByVal strUIID As String, _
                                             ByVal varValue As Object, ByVal lngRecordNr As Integer) As Boolean

        Dim strMessage As String = String.Empty
        Dim blnValidateOK As Boolean = True


        With objTier.CurrentProvider
            ' ANI sequences are checked only when the value turns on (1). Turning it off is always
            ' accepted.
            If CType(varValue, Integer) = 1 Then
                ' Checking for emergency ani sequences
                ' Does the current records signalling system have an ani sequence ?
                Select Case CType(.Field("SignallingType").ValueLong(lngRecordNr), cpcvnw_networkType_t)
                    Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                        If (String.IsNullOrEmpty(.Field("DTMFAniSequence8200").ValueString(lngRecordNr))) Then
                            strMessage = TheDtmfSignallingSystemForThisChannelProfileDoesNotHaveAnAniSequencePleaseEnterAnAniSequenceBeforeAc

                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                            blnValidateOK = False
                        End If
                    Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                        ' A missing MDC ANI sequence refuses the change without showing any
                        ' message, unlike the DTMF case.
                        If (String.IsNullOrEmpty(.Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(lngRecordNr))) Then
                            blnValidateOK = False
                        End If
                    ' Visual Basic Select Case cases do not fall through. Selcall and PSTN both
                    ' end without a check, so both are accepted.
                    Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
                    Case cpcvnw_networkType_pstn
                        Exit Select
                End Select
            End If
        End With

        ValidateEmCyclingANI = blnValidateOK
    End Function

    ''' <summary>
    ''' Applies the side effects of toggling Emergency Enabled. The order matters: callout is
    ''' recomputed first, then manual response is cleared, then force-clear-comms is disabled.
    ''' </summary>
    Public Sub EnableEmergencyFields(ByVal tier As ITier, ByVal uiid As String, ByVal value As dsdbm_enable_t, ByVal recordNumber As Integer)
        Dim blnEmergencyEnabled As Boolean
        Dim blnNetworkP25ConvOrRepeaterOrDualWithDigitalTx As Boolean
        Dim provider As Iprovider

        provider = tier.CurrentProvider

        ' User has selected / de-selected the emergency enabled button
        ' Disable or enable all fields
        blnEmergencyEnabled = (value = dsdbm_enable_t.DSDBM_ENABLED)
        blnNetworkP25ConvOrRepeaterOrDualWithDigitalTx = gobjLocalTier.Emergency.IsNetworkP25ConvOrRepeaterOrDualWithDigitalTx(tier, recordNumber)
        ' Called for its side effect only. It resets EmCalloutType to None when a callout is not
        ' possible, and its return value is discarded.
        IsCalloutEnabled(tier, uiid, value, recordNumber)

        ' Manual response survives only when emergency is enabled and the network passes
        ' IsNetworkP25ConvOrRepeaterOrDualWithDigitalTx. False is stored as 0.
        If Not (blnEmergencyEnabled And blnNetworkP25ConvOrRepeaterOrDualWithDigitalTx) Then
            provider.Field("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").ValueLong(recordNumber) = False
        End If
        If Not blnEmergencyEnabled Then
            ' 0 is the default value of the channel radio buttons so enabling/disabling them is not required.

            DisableForceEmergencyCallsToClearCommsIfRequired(tier.CurrentProvider, recordNumber, True)
        End If

    End Sub

#End Region

#Region "Emergency callout type"

    ''' <summary>
    ''' Decides whether a callout is possible and resets EmCalloutType to None when it is not.
    ''' Callers rely on this write even when they ignore the return value.
    ''' </summary>
    Public Overridable Function IsCalloutEnabled(ByVal objTier As ITier, ByVal strUIID As String, _
                                                  ByVal varValue As Object, Optional ByVal lngRecordNr As Integer = 0) As Boolean
        Dim calloutEnabled As Boolean
        Dim blnEnabled As Boolean
        Dim intApcoTalkbackType As dsdbm_apcoTalkback_t
        Dim intModulationType As cpapcv_networkModulationType_t
        Dim intSigType As cpcvnw_networkType_t
        Dim itemNetwork As IdbItem
        Dim itemSelcall As IdbItem
        Dim lngCurSigSystemRecId As Integer


        itemNetwork = objTier.CurrentProvider.Items(21)
        itemSelcall = objTier.CurrentProvider.Items(1081)
        lngCurSigSystemRecId = itemNetwork.Fields("NetworkSignallingID").ValueLong(lngRecordNr)


        With objTier.CurrentProvider
            blnEnabled = .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1
            intSigType = CType(.Field("SignallingType").ValueLong(lngRecordNr), cpcvnw_networkType_t)
            intModulationType = CType(.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr), cpapcv_networkModulationType_t)
            intApcoTalkbackType = CType(.Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(lngRecordNr), dsdbm_apcoTalkback_t)
        End With

        ' The value being validated is not stored yet, so varValue replaces the stored value for
        ' the one field named by strUIID. The other three come from the record.
        Select Case UCase(strUIID)
            Case UCase("EmergencyEnabled")
                blnEnabled = (CType(varValue, Integer) = 1)
            Case UCase("SignallingType")
                intSigType = CType(varValue, cpcvnw_networkType_t)
            Case UCase("DSDBM_NETWORK_MODULATION_TYPE")
                intModulationType = CType(varValue, cpapcv_networkModulationType_t)
            Case UCase("DSDBM_APCO_DUAL_TX_MODE")
                intApcoTalkbackType = CType(varValue, dsdbm_apcoTalkback_t)
        End Select

        ' A modulation type not listed below, or an analog signalling type not listed, leaves
        ' calloutEnabled False, so the callout type is reset.
        Select Case intModulationType
            Case cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK
                If blnEnabled Then
                    Select Case intSigType
                        Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                            calloutEnabled = (gobjLocalTier.DTMF.GetEmergencySequence(objTier, lngRecordNr) <> String.Empty)
                        Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                            calloutEnabled = (gobjLocalTier.MDC.GetEmergencySequence(objTier, lngRecordNr) <> String.Empty)
                        Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
                            ' Selcall allows a callout only when at least one free-form selcall
                            ' record points at this profile's signalling system ID.
                            calloutEnabled = (itemSelcall.CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngCurSigSystemRecId) > 0)
                        Case cpcvnw_networkType_pstn
                            calloutEnabled = False
                    End Select
                End If
            Case cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK
                calloutEnabled = blnEnabled
            Case cpapcv_networkModulationType_t.DSDBM_DUALMODE_NETWORK
                Select Case intApcoTalkbackType
                    Case dsdbm_apcoTalkback_t.DSDBM_ANALOG_TALKBACK
                        If blnEnabled Then
                            Select Case intSigType
                                Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                                    calloutEnabled = (gobjLocalTier.DTMF.GetEmergencySequence(objTier, lngRecordNr) <> String.Empty)
                                Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                                    calloutEnabled = (gobjLocalTier.MDC.GetEmergencySequence(objTier, lngRecordNr) <> String.Empty)
                                Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
                                    calloutEnabled = (itemSelcall.CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngCurSigSystemRecId) > 0)
                                Case cpcvnw_networkType_pstn
                                    calloutEnabled = False
                            End Select
                        End If
                    Case dsdbm_apcoTalkback_t.DSDBM_APCO_P25_TALKBACK
                        calloutEnabled = blnEnabled
                End Select
            Case cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
                calloutEnabled = blnEnabled
            Case cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK
                calloutEnabled = blnEnabled
        End Select

        If Not calloutEnabled Then
            objTier.CurrentProvider.Field("EmCalloutType").ValueLong(lngRecordNr) = pscvem_calloutCyclingOption_t.pscvem_calloutcyclingOptionNone
        End If

        Return calloutEnabled
    End Function

    Public Sub EnableEmergencyDedicatedChannelFields(ByVal objTier As ITier, ByVal strUIID As String, _
                                         ByVal varValue As Object, ByVal lngRecordNr As Integer)

        Dim blnEmergencyEnabled As Boolean
        Dim EmChannleType As pscvem_emergencyChannelType_t
        Dim blnEnableEmDedicatedChanFields As Boolean

        ' Enable or dissable all fields if Emergency Call Out is enabled or dissabled
        With objTier.CurrentProvider
            ' As in IsCalloutEnabled, a pending value for EmergencyEnabled or EmChannelType
            ' replaces the stored one.
            blnEmergencyEnabled = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1)
            EmChannleType = CType(.Field("EmChannelType").ValueLong(lngRecordNr), pscvem_emergencyChannelType_t)


            Select Case UCase(strUIID)
                Case UCase("EmergencyEnabled")
                    blnEmergencyEnabled = (CType(varValue, Integer) = 1)
                Case UCase("EmChannelType")
                    EmChannleType = CType(varValue, pscvem_emergencyChannelType_t)
            End Select
        End With

        With objTier.Messenger
            If Not blnEmergencyEnabled Then
                ' ensure the EmChannelType is reset if the EmergencyEnabled flag is turned off, otherwise problem with fixed data in the extension/trunking channel profile that is creating a ui
                objTier.CurrentProvider.Field("EmChannelType").ValueLong(lngRecordNr) = 0
            End If

            ' Determine if we are to show Emergency dedicated channel fields. Then show or hide them.
            blnEnableEmDedicatedChanFields = (blnEmergencyEnabled And (EmChannleType = pscvem_emergencyChannelType_t.pscvem_emChannelTypeDedicated))
            ' Every run with emergency enabled and the type set to dedicated overwrites the
            ' current zone and channel with the first selectable pair.
            If blnEnableEmDedicatedChanFields Then
                ResetEmergencyZoneAndChannelFields(objTier, lngRecordNr)
            End If ' blnEmergencyEnabled
        End With
    End Sub

    ''' <summary>
    ''' Puts the emergency zone and channel back to the first selectable pair, or to the first zone
    ''' record of item 1119 and its lowest channel when no pair qualifies.
    ''' </summary>
    Public Sub ResetEmergencyZoneAndChannelFields(tier As ITier, recordNumber As Integer)
        'In a perfect world we wouldn't need to do this at all, but because the network info tables
        'emergency and voice priority tables aren't independant of each other an event out of channel changed would occur.
        'This method is not called in all scenarios where the dedicated channel field would actually change to avoid things like infinite loop.
        Dim zoneID As Integer
        Dim channelNumber As Integer
        Dim parentChildRelationship As ForeignKeyRelationship
        Dim firstZone As Integer
        Dim itemEmergencyGroup As IdbItem
        'Get the data that would populate the channel grid
        itemEmergencyGroup = tier.CurrentProvider.Items(1119)
        ' With no records in item 1119 there is nothing to fall back to, so the fields are left as
        ' they are.
        If itemEmergencyGroup.RecordCount = 0 Then
            Exit Sub
        End If

        parentChildRelationship = Me.GetEmergencyZoneRelationship
        If parentChildRelationship.GetItems(tier.CurrentProvider).Any Then
            firstZone = parentChildRelationship.GetItems(tier.CurrentProvider).First.Key
            zoneID = firstZone
            channelNumber = Me.GetEmergencyZoneChannelRelationship.GetChildRelationship(firstZone).GetItems(tier.CurrentProvider).First.Key
        Else
            ' Fallback when no channel is selectable: record 1 of item 1119 and the lowest channel
            ' number in that zone.
            zoneID = itemEmergencyGroup.Fields("ZoneId").ValueLong(1)
            channelNumber = gobjLocalTier.Channels.GetMinChannelNumberForZone(tier, zoneID)
        End If
        tier.CurrentProvider.Field("DSDBM_53_ZONE_ID").ValueLong(recordNumber) = zoneID
        tier.CurrentProvider.Field("DSDBM_53_CHANNEL_NUMBER").ValueLong(recordNumber) = channelNumber
        SetChannelIDTracker(tier, recordNumber, channelNumber, zoneID)

    End Sub

    Public Sub OnZonePostDeleteProcessing(tier As ITier)
        ' Deleting a zone removes its zone and channel pairs, so the same orphan check used for
        ' channel deletion covers it.
        OnChannelPostDeleteProcessing(tier)
    End Sub
    Public Sub OnChannelPostDeleteProcessing(tier As ITier)
        'Emergency zone is joinable to the channel table,
        'If the emergency channel is deleted put the emergency channel back to the first channel of the zone
        Dim itemEmergency As IdbItem
        Dim itemChannel As IdbItem
        Dim channelNetworkInfoGroup As IEnumerable(Of Tuple(Of Integer, Integer))
        Dim recordNumber As Integer
        Dim cibZoneID As Integer
        Dim cibChannelNumber As Integer
        itemEmergency = tier.CurrentProvider.Items(53)
        itemChannel = tier.CurrentProvider.Items(7)
        ' Select is evaluated lazily. Each Contains below re-reads the channel table, and Tuple
        ' equality compares the zone and channel values.
        channelNetworkInfoGroup = itemChannel.RecordNumbers.Select(Function(channelRecord) New Tuple(Of Integer, Integer)( _
                itemChannel.Fields.Item("DSDBM_CIB_ZONE_ID").ValueLong(channelRecord), _
                itemChannel.Fields.Item("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(channelRecord) _
             ))

        For Each recordNumber In itemEmergency.RecordNumbers
            cibZoneID = tier.CurrentProvider.Field("DSDBM_53_ZONE_ID").ValueLong(recordNumber)
            cibChannelNumber = tier.CurrentProvider.Field("DSDBM_53_CHANNEL_NUMBER").ValueLong(recordNumber)

            ' Every record in item 53 whose zone and channel pair no longer exists is reset,
            ' whatever its channel type.
            If Not channelNetworkInfoGroup.Contains(New Tuple(Of Integer, Integer)(cibZoneID, cibChannelNumber)) Then
                ResetEmergencyZoneAndChannelFields(tier, recordNumber)
            End If
        Next

    End Sub

    Private Sub SetChannelIDTracker(objTier As ITier, lngEmergencyRecordNr As Integer, lngChannelNr As Integer, lngZoneId As Integer)
        Dim arrChannelValues() As Object
        Dim lngChannelTableRecordNumber As Integer
        Dim lngChannelID As Integer

        Dim strChannelFields() As String = {"DSDBM_CHANNEL_CHANNEL_NUMBER", "ZoneID"}

        With objTier.CurrentProvider
            ' What is the channel ID of the channel which matches the current channel number ?
            ReDim arrChannelValues(UBound(strChannelFields))
            arrChannelValues(0) = lngChannelNr
            arrChannelValues(1) = lngZoneId

            ' Find channel ID of selected channel
            lngChannelTableRecordNumber = .Items(cALL_CHANNELS_ITEM_NUMBER).FindMatch(strChannelFields, _
                                      arrChannelValues, MatchType.mtFirst)
            ' The ID is taken from the first channel in item 1123 that matches both the channel
            ' number and the zone.
            lngChannelID = .Items(cALL_CHANNELS_ITEM_NUMBER).Fields("ChannelIdTracker").ValueLong(lngChannelTableRecordNumber)
            ' Write value to the emergency channel field
            .Items(53).Fields("ChannelIdTracker").ValueLong(lngEmergencyRecordNr) = lngChannelID

        End With
    End Sub

    ''' <summary>
    ''' Only recomputes whether a callout is possible, which may reset EmCalloutType.
    ''' </summary>
    Public Sub EnableEmergencyCalloutFields(ByVal objTier As ITier, ByVal strUIID As String, _
                                                ByVal varValue As Object, ByVal lngRecordNr As Integer)
        IsCalloutEnabled(objTier, strUIID, varValue, lngRecordNr)
    End Sub

    Public Sub EnableEmergencyCyclingFields(ByVal objTier As ITier, ByVal strUIID As String, _
                                                ByVal varValue As Object, ByVal lngRecordNr As Integer)

        Dim blnEmergencyEnabled As Boolean

        With objTier.CurrentProvider
            blnEmergencyEnabled = .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1

            ' Only the EmergencyEnabled UIID changes anything here. Switching emergency off clears
            ' cycling ANI and cancel-on-PTT; other UIIDs leave the fields untouched.
            Select Case UCase(strUIID)
                Case UCase("EmergencyEnabled")
                    ' Determine if we are to show Emergency Cycling fields. Then show or hide them.
                    blnEmergencyEnabled = (CType(varValue, Integer) = 1)
                    If Not blnEmergencyEnabled Then
                        .Field("EmCyclingANI").ValueLong(lngRecordNr) = 0
                        .Field("DSDBM_EMERG_CYCLING_CANCEL_ON_PTT").ValueLong(lngRecordNr) = 0
                    End If
            End Select
        End With

    End Sub

    'new code as a fix for the emergency validation first action; comment makes sense for legacy code but all the emergency fields exist in DSDBM_NETWORK_EMERGENCY for a long time now
    'also moved all UI stuff to UI domain
    ' Description: Validates that Emergency Enabled is not selected for Dedicating Radio Button
    '              if no channel is selected.
    '              Since MMDT screens no longer has the concept of a current record, presence
    '              on the form is used in it stead

#End Region

    ''' <summary>
    ''' A recordNumber of 0 means the profile held in CurrentNetworkNr, record 1. Returns False
    ''' after showing a message for the first rule that fails.
    ''' </summary>
    Public Function ValidateEmergencyForm(tier As ITier, Optional recordNumber As Integer = 0) As Boolean
        Dim itemNetworkInfo As IdbItem
        Dim itemEmergency As IdbItem
        Dim itemZone As IdbItem
        Dim profileRecordNumber As Integer

        profileRecordNumber = If(recordNumber = 0, tier.CurrentProvider.Field("CurrentNetworkNr").ValueLong(1), recordNumber)
        itemZone = tier.CurrentProvider.Items(21)
        itemEmergency = tier.CurrentProvider.Items(230)
        itemNetworkInfo = tier.CurrentProvider.Items(53)

        If (itemZone.Fields("EmergencyEnabled").ValueLong(profileRecordNumber) = 1) Then
            If ((itemNetworkInfo.Fields("CyclingType").ValueLong(profileRecordNumber) = pscvem_calloutCyclingOption_t.pscvem_calloutcyclingOptionNone) OrElse _
              (itemNetworkInfo.Fields.Exists("DSDBM_EMERGENCY_CYCLING_ENABLED") AndAlso itemNetworkInfo.Fields("DSDBM_EMERGENCY_CYCLING_ENABLED").ValueLong(profileRecordNumber) = enum_Misc_EmergencyCycling.enum_Misc_EmergencyCycling_disable)) Then
                ' With no callout and a non-zero post-emergency action, a dial string is needed.
                ' It is accepted only for a trunked profile whose dial string starts with "*".
                If ((itemNetworkInfo.Fields("CalloutType").ValueLong(profileRecordNumber) = pscvem_calloutCyclingOption_t.pscvem_calloutcyclingOptionNone) AndAlso _
                    (itemNetworkInfo.Fields("DSDBM_EMERG_POST_EMERG_ACTION").ValueLong(profileRecordNumber) <> 0)) Then
                    ' if trunked then always there will be dialstring
                    If (Not itemEmergency.Fields.Exists("DSDBM_EMERGENCY_DIAL_STRING")) OrElse _
                        (Not gobjLocalTier.TrunkedNetwork.IsProfileTrunked(tier.CurrentProvider, profileRecordNumber)) Then
                        tier.Messenger.MsgBox(ACalloutAndorCyclingPhaseMustBeSpecifiedWhenTheEmergencyEnabledCheckBoxIsSelectedSelectContinuousOrF, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                        Return False
                    ElseIf itemEmergency.Fields("DSDBM_EMERGENCY_DIAL_STRING").ValueString(profileRecordNumber).StartsWith("*") Then
                        'mmdt- 1402	MM3_EMER_SIGNALING_DTMF_TONE_INDEX should not be set for *Unit Dial String for TRUNKED
                        ' Accepted here; the dedicated channel check below still applies.
                    Else
                        tier.Messenger.MsgBox(ACalloutAndorCyclingPhaseOrUnitDialStringOrPstnDialStringMustBeSpecifiedToBeValid, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                        Return False
                    End If
                End If
            End If
        End If

        ' ChannelType 1 with channel number -1 means no channel was picked. This is checked before
        ' the callout type is validated.
        If (itemNetworkInfo.Fields("ChannelType").ValueLong(profileRecordNumber) = 1 AndAlso _
             itemNetworkInfo.Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(profileRecordNumber) = -1) Then
            tier.Messenger.MsgBox(YouMustSpecifyAChannelWhenTheChannelTypeIsSetToDedicated, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            Return False
        ElseIf itemNetworkInfo.Fields("CalloutType").ValueLong(profileRecordNumber) <> pscvem_calloutCyclingOption_t.pscvem_calloutcyclingOptionNone Then
            ' The callout check runs only when the dedicated channel check has passed, and its
            ' result becomes the form result.
            Return ValidateEmergencyCalloutType(tier, "EmCalloutType", itemNetworkInfo.Fields("CalloutType").ValueLong(profileRecordNumber), profileRecordNumber)
        Else
            Return True
        End If

    End Function
    Public Function FinalValidateEmergency(tier As ITier) As Boolean
        ' Stops at the first failing profile, so at most one message is shown per final
        ' validation.
        For record As Integer = 1 To tier.CurrentProvider.Items(21).RecordCount
            If Not ValidateEmergencyForm(tier, record) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Answering No keeps manual response on and refuses the change. Answering Yes turns it off and
    ''' puts EmCyclingType back to its default.
    ''' </summary>
    Public Function DisableManualResponse(tier As ITier, recordNumber As Integer) As Boolean
        If (tier.CurrentProvider.Field("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").ValueLong(recordNumber) = 1) Then
            If tier.Messenger.MsgBox(EmergencyManualResponseIsSelectedAndIsOnlySupportedOnP25ConvOrDualWithDigitalTxsPressYesToDisable, _
                    MsgBoxStyle.Information Or MsgBoxStyle.YesNo, String.Empty) = MsgBoxResult.No Then
                Return False
            Else
                tier.CurrentProvider.Field("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").ValueLong(recordNumber) = False
                tier.CurrentProvider.Field("EmCyclingType").ValueLong(recordNumber) = tier.CurrentProvider.Field("EmCyclingType").DefaultValueLong
            End If
        End If

        Return True
    End Function


    Public Sub On110WBoosterEnabled(objTier As ITier)
        Dim itemChannel As IdbItem
        Dim recordNumber As Integer

        With objTier.CurrentProvider
            itemChannel = .Items(53)

            ' Tx on high power is cleared on every record of item 53 while the 110W booster is in
            ' use.
            For recordNumber = 1 To itemChannel.RecordCount
                ' When 110W Booster is being used, the Tx On High Power field is set off all the channels.
                itemChannel.Fields("TxOnHighPower").ValueLong(recordNumber) = enum_Common_Boolean_CntrlState_t.enum_Common_Boolean_CntrlState_false
            Next
        End With
        itemChannel = Nothing
    End Sub

    ' ----------------------------------------------------------------------------
    ' Function         : ValidateTxOnHighPower 
    '
    ' Purpose          : Validate that Tx on high power can be turned on for the channel profile.
    '
    ' Arguments        : objTier - The provider
    '                      lngValue - The new value that we are setting the filed to.
    '                      lngRecordNr - The record number that we are acting on.
    '
    ' Returns          : True if the value is valid
    ' ----------------------------------------------------------------------------
    Public Function ValidateTxOnHighPower(objTier As ITier, lngValue As Integer, lngRecordNr As Integer) As Boolean
        Dim intChannelID As Integer
        Dim lngChannelIDFoundRecNr As Integer
        Dim strMessage As String = String.Empty

        ValidateTxOnHighPower = True

        'Don't check for valid channels if emergency is not enabled.
        If objTier.CurrentProvider.Items(21).Fields("EmergencyEnabled").ValueLong(lngRecordNr) = 0 Then
            Exit Function
        End If

        With objTier.CurrentProvider
            Dim itemAllChannels As IdbItem
            itemAllChannels = .Items(cALL_CHANNELS_ITEM_NUMBER)

            ' If Tx On High Power it set to be checked
            If lngValue = enum_Common_Boolean_CntrlState_t.enum_Common_Boolean_CntrlState_true Then
                ' A dedicated channel is checked alone and can refuse the change. For any other
                ' channel type the whole profile is checked, but only as a warning, and True is
                ' still returned.
                If .Items(53).Fields.Item("ChannelType").ValueLong(lngRecordNr) = enum_Neworking_channelType_t.enum_networking_channelType_dedicated Then
                    intChannelID = .Items(53).Fields.Item(cCHANNEL_ID_FIELD_NAME).ValueLong(lngRecordNr)
                    lngChannelIDFoundRecNr = itemAllChannels.Fields(cCHANNEL_ID_FIELD_NAME).FindLong(intChannelID)
                    If gobjLocalTier.Compliance.IsFccComplianceEnabledAndFrequencyRestricted(objTier.CurrentProvider, CDblLocal(itemAllChannels.Fields("ChannelTxFreqUI").ValueString(lngChannelIDFoundRecNr))) Then
                        strMessage = TxOnHighPowerCannotBeEnabledBecauseTheDedicatedChannelIsAnItinerantChannel
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly)
                        ValidateTxOnHighPower = False
                        Exit Function
                    End If
                Else
                    If DoesProfileContainItinerantChan(objTier, lngRecordNr, True) Then
                        ' Transmit on high power is enabled. Check that the channel profile does not contain an itinerant channel.
                        ' Itinerant channels are defined as channels that a low band or 800 MHz & a UHF frequency is programmed in the TX Frequency fields.
                    End If

                End If
            End If
        End With


    End Function


    ' ----------------------------------------------------------------------------
    ' Function         : DoesProfileContainItinerantChan 
    '
    ' Purpose          : Checks to see if the profile contains an itinerant channel
    '
    ' Arguments        : objTier - The provider
    '                    lngChanProfileRdNr - Record number of the channel profile currently selected.
    '                    blnWarnUser - Display warning message to the user.
    ' Returns          : True is found or False
    ' ----------------------------------------------------------------------------
    Public Function DoesProfileContainItinerantChan(objTier As ITier, ByVal lngChanProfileRdNr As Integer, ByVal blnWarnUser As Boolean) As Boolean
        Dim strMessage As String = String.Empty
        Dim lngNetworkID As Integer
        Dim itemAllChannels As IdbItem
        Dim lngFoundRecords() As Integer
        Dim lngLoopChannelRecNr As Integer

        DoesProfileContainItinerantChan = False

        'Get the network ID for the channel profile.
        With objTier.CurrentProvider
            'Initialises variable
            itemAllChannels = .Items(cALL_CHANNELS_ITEM_NUMBER)

            ' The network ID is read from item 53 at the profile's record number.
            lngNetworkID = .Items(53).Fields("NetworkID").ValueLong(lngChanProfileRdNr)

            'Find all of the channels that have a matching channel profile ID
            If .Items(cALL_CHANNELS_ITEM_NUMBER).Fields("ChannelNetworkIdUI").FindMatchesLong(lngNetworkID, lngFoundRecords) Then

                'Loop through all of the found channels.
                For Each lngLoopChannelRecNr In lngFoundRecords
                    If gobjLocalTier.Compliance.IsFccComplianceEnabledAndFrequencyRestricted(objTier.CurrentProvider, CDblLocal(itemAllChannels.Fields("ChannelTxFreqUI").ValueString(lngLoopChannelRecNr))) Then

                        If blnWarnUser Then
                            strMessage = ThisChannelProfileContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelI
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly)
                        End If

                        DoesProfileContainItinerantChan = True
                        ' Stops at the first itinerant channel, so at most one warning is shown.
                        Exit For
                    End If
                Next
            End If
        End With

    End Function


    Public Function FinalValidatePriorityCall(objTier As ITier) As Boolean
        Const cEMERGENCY_PRIORITY_IMPOLITE_DISABLED As Integer = 0
        Dim itemVpTable As IdbItem
        Dim intVpRecNr As Integer
        Dim dsdbm_networkModulationType_t As Integer

        ' The function always returns True. Its only effect is to clear DSDBM_APCO_EMERG_IMPOLITE
        ' on the matching records of item 200.
        FinalValidatePriorityCall = True

        itemVpTable = objTier.CurrentProvider.Items(200)

        For intVpRecNr = 1 To itemVpTable.RecordCount
            dsdbm_networkModulationType_t = itemVpTable.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(intVpRecNr)
            ' In Visual Basic, And binds tighter than Or. The test therefore reads as modulation
            ' 1, or modulation 2 with an analog dual Tx mode.
            If dsdbm_networkModulationType_t = 1 Or dsdbm_networkModulationType_t = 2 _
                    And itemVpTable.Fields("DSDBM_APCO_DUAL_TX_MODE").ValueLong(intVpRecNr) = dsdbm_apcoTalkback_t.DSDBM_ANALOG_TALKBACK Then
                itemVpTable.Fields("DSDBM_APCO_EMERG_IMPOLITE").ValueLong(intVpRecNr) = cEMERGENCY_PRIORITY_IMPOLITE_DISABLED
            End If
        Next
        itemVpTable = Nothing

    End Function

    Public Overridable Function IsNetworkP25ConvOrRepeaterOrDualWithDigitalTx(ByVal objTier As ITier, ByVal lngCurrentNetworkRecordNumber As Integer) As Boolean

        With objTier.CurrentProvider
            Dim intModulation, dsdbm_apcoTalkback_mode As Integer
            intModulation = .Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngCurrentNetworkRecordNumber)
            dsdbm_apcoTalkback_mode = .Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(lngCurrentNetworkRecordNumber)

            ' Returns True only for modulation 0, modulation 6, or modulation 2 with
            ' DSDBM_APCO_DUAL_TX_MODE 1. Every other combination returns False.
            If (intModulation <> 0) And (intModulation <> 6) And Not (intModulation = 2 And dsdbm_apcoTalkback_mode = 1) Then
                Return False
            End If
        End With
        Return True
    End Function

    Public Function IsAnalogTx(ByVal objTier As ITier, ByVal lngCurrentNetworkRecordNumber As Integer) As Boolean

        Dim blnRetVal As Boolean
        Dim intModulation, dsdbm_apcoTalkback_mode As Integer

        ' Assume that it is not analog.  We will validate the information out.
        blnRetVal = False

        With objTier.CurrentProvider
            intModulation = .Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngCurrentNetworkRecordNumber)
            dsdbm_apcoTalkback_mode = .Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(lngCurrentNetworkRecordNumber)
        End With

        If (intModulation = 1) Or (intModulation = 2 And dsdbm_apcoTalkback_mode = 0) Then
            ' The following values are Analog:
            ' 1-FFSK Only, 2-Dual (APCO talkback mode set to analog).
            blnRetVal = True

        End If

        Return blnRetVal
    End Function

#Region "PRIORITY CALLING"

    ' Description: Validates that Priority Calling is not unselected while
    '              Manual Response is selected.

    Public Function ValidateEmergencyPriorityCalling(ByVal objTier As ITier, _
                                                     ByVal priorityCallingValue As dsdbm_enable_t, _
                                                     ByVal lngRecordNumber As Integer) As Boolean

        Dim strMessage As String = String.Empty

        With objTier.CurrentProvider

            ' Priority calling cannot be turned off while manual response is on. Turning it on is
            ' always accepted.
            If (priorityCallingValue = dsdbm_enable_t.DSDBM_DISABLED) AndAlso _
                .Field("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").ValueLong(lngRecordNumber) = enum_Common_Boolean_CntrlState_t.enum_Common_Boolean_CntrlState_true Then
                strMessage = UnableToUnselectEnablePriorityCallingAsManualResponseIsSelected
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                Return False
            End If
        End With

        Return True

    End Function
#End Region 'PRIORITY CALLING

    Public Function NumberOfNetworksEmergencyEnabled(ByVal objTier As ITier) As Integer

        Dim lngNumberOfNetworksEnabled As Integer = 0

        With objTier.CurrentProvider
            For lngRecordNumber As Integer = 1 To .Items(21).RecordCount
                If .Field("EmergencyEnabled").ValueLong(lngRecordNumber) = 1 Then
                    lngNumberOfNetworksEnabled += 1
                End If
            Next
        End With

        Return lngNumberOfNetworksEnabled
    End Function
    Public Function FinalValidateManualResponse(tier As ITier, channelProfile As XpaCore.CommonTier.ChannelProfile) As Boolean

        Dim networksWithEmergencyManualResponseEnabled As IEnumerable(Of Integer)
        Dim itemNetwork As IdbItem

        itemNetwork = tier.CurrentProvider.Items(21)

        networksWithEmergencyManualResponseEnabled = itemNetwork.RecordNumbers.Where(Function(networkRecord) _
                                                                 IsManualResponseCheckboxChecked(tier.CurrentProvider, networkRecord) _
                                                                 AndAlso channelProfile.GetGpsReportingFormat(tier.CurrentProvider, networkRecord) = locrep_gpsReportingFormat_t.LOCREP_FORMAT_P25_NMEA) _
                                                                .Select(Function(networkRecord) networkRecord)

        If networksWithEmergencyManualResponseEnabled.Any Then
            tier.Messenger.MsgBox(ManualResponseRequiresThatGpsReportingFormatIsP25Nmea, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            Return False
        End If

        Return True

    End Function

    Public Overridable Function OnChangeStateManualResponse(tier As ITier, newState As dsdbm_enable_t, recordNumber As Integer) As Boolean
        Const cNewStateEnabled As dsdbm_enable_t = dsdbm_enable_t.DSDBM_ENABLED
        Dim blnEnable As Boolean = newState = cNewStateEnabled
        Dim strMessage As String = String.Empty

        If blnEnable AndAlso gobjLocalTier.ChannelProfile.GetGpsReportingFormat(tier.CurrentProvider, recordNumber) = locrep_gpsReportingFormat_t.LOCREP_FORMAT_P25_NMEA Then
            strMessage = ManualResponseRequiresThatGpsReportingFormatIsP25Nmea
            tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            Return False
        End If

        Return True

    End Function

    Public Overridable Sub OnManualResponseValidated(tier As ITier, recordNumber As Integer)

        ' The value read is the manual response checkbox, and blnEnableManualResponse follows it.
        Dim gpsReportingFormat As Integer = tier.CurrentProvider.Items(21).Fields("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").ValueLong(recordNumber)
        Dim blnEnableManualResponse As Boolean = gpsReportingFormat = enum_Common_Boolean_CntrlState_t.enum_Common_Boolean_CntrlState_true
        Dim field As IdbField
        'Nmea 0183 does not support covert mic at all, ever, so has to be disabled
        field = tier.CurrentProvider.HeadPartition.Items(34).Fields("CovertMicFitted")
        field.ValueLong(1) = field.DefaultValueLong

        field = tier.CurrentProvider.TorsoPartition.Items(34).Fields("CovertMicFitted")
        field.ValueLong(1) = field.DefaultValueLong

        With tier.CurrentProvider
            field = .Items(200).Fields("DSDBM_APCO_EMERG_IMPOLITE")
            field.ValueLong(recordNumber) = If(blnEnableManualResponse, enum_Common_Boolean_CntrlState_t.enum_Common_Boolean_CntrlState_true, field.DefaultValueLong)

            With .Items(53)
                ' Channel type is forced to assignable in both states. The callout, interval and
                ' cycling fields switch between fixed values when enabling and defaults when
                ' disabling.
                .Fields("ChannelType").ValueLong(recordNumber) = enum_Neworking_channelType_t.enum_networking_channelType_assignable
                .Fields("CalloutType").ValueLong(recordNumber) = If(blnEnableManualResponse, enum_Callout_Number_t.enum_Callout_Number_1, enum_Callout_Number_t.enum_Callout_Number_Unlimited)
                field = .Fields("CalloutNumber")
                field.ValueLong(recordNumber) = field.DefaultValueLong


                field = .Fields("CalloutRepeatInterval")
                field.ValueLong(recordNumber) = If(blnEnableManualResponse, enum_Common_Time_t.enum_Common_Time_10000, field.DefaultValueLong)

                .Fields("StealthFalsePowerdown").ValueLong(recordNumber) = enum_Stealth_false_power_down_t.enum_stealth_false_power_down_disable

                field = .Fields("CyclingType")
                field.ValueLong(recordNumber) = If(blnEnableManualResponse, enum_Cycling_Type_t.enum_Cycling_Type_after_emergency, field.DefaultValueLong)
                EnableEmergencyCyclingFields(tier, "EMCYCLINGTYPE", field.ValueLong(recordNumber), recordNumber)
            End With
        End With

    End Sub

    Public Overridable Function IsManualResponseCheckboxChecked(provider As Iprovider, recordNumber As Integer) As Boolean
        Return provider.Items(21).Fields("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").ValueLong(recordNumber) = enum_Common_Boolean_CntrlState_t.enum_Common_Boolean_CntrlState_true
    End Function


    ''' <summary>
    ''' Callout cycling when selecting 58.5 DFMS, had incorrect values populated for the new emergency cycling fields.
    ''' </summary>
    ''' <param name="sourceProvider">The radio configuration that IDB_6 values will be read from.</param>
    ''' <param name="destProvider">The radio configuration that IDB_230 values will be written from.</param>
    Public Sub ConvertCyclingToPostEmergency(ByVal sourceProvider As Iprovider, ByVal destProvider As Iprovider)

        Dim itemSourceNetworkInfo As IdbItem = sourceProvider.Items.Item(53)
        Dim itemDestNetworkInfo As IdbItem = destProvider.Items.Item(53)

        With itemSourceNetworkInfo
            ' The loop count comes from the source, and each value is written to the destination
            ' at the same record number. Matching record layout in both providers is a
            ' precondition.
            For lngRecordNumber As Integer = 1 To itemSourceNetworkInfo.RecordCount
                'If CyclingIcon is off, set EmergencyCycling to "None"
                If .Fields("CyclingTxTime").ValueLong(lngRecordNumber) = enum_Airtime_Tx_Time_t.enum_Airtime_Tx_Time_cyclingoff Then

                    'DSDBM_230.EmergencyCyclingPhase && DSDBM_230.PostEmergencyAction
                    itemDestNetworkInfo.Fields("CyclingType").ValueLong(lngRecordNumber) = enum_Emergency_Cycling_Mode_t.enum_emerg_cycling_None
                    itemDestNetworkInfo.Fields("DSDBM_EMERG_POST_EMERG_ACTION").ValueLong(lngRecordNumber) = enum_Emergency_Post_Emergency_Action_t.enum_Emergency_Post_Emergency_no_action
                    itemDestNetworkInfo.Fields("CyclingTxTime").ValueLong(lngRecordNumber) = itemDestNetworkInfo.Fields("CyclingTxTime").DefaultValueLong

                    'DSDBM_230.PostEmergencyEnableTimeout && DSDBM_230.PostEmergencyTimeout  Check if the cycling type was "stop Cycling after x total tx time" 
                    If .Fields("CyclingType").ValueLong(lngRecordNumber) = 2 Then

                        itemDestNetworkInfo.Fields("DSDBM_EMERG_POST_EMERG_ENABLE_TIMEOUT").ValueLong(lngRecordNumber) = enum_Common_Boolean_CntrlState_t.enum_Common_Boolean_CntrlState_true

                        Dim CyclingNumber As Integer = .Fields("CyclingNumber").ValueLong(lngRecordNumber)
                        Dim CyclingRxTime As Integer = .Fields("CyclingRxTime").ValueLong(lngRecordNumber)
                        ' Uses "/" (a Double division) and Math.Round with its default
                        ' round-half-to-even. For example 3 * 50 = 150 gives 150 / 60 = 2.5, which
                        ' rounds to 2. Also 4 * 45 = 180 gives 3, and 1 * 20 = 20 gives 0.33,
                        ' which rounds to 0.
                        Dim postEmgTimeout As Integer = CType(Math.Round((CyclingNumber * CyclingRxTime) / 60), Integer)
                        ' The timeout is kept in the range 1 to 10. A product that rounds to 0
                        ' becomes 1, and 20 * 60 = 1200 gives 20, which is capped at 10.
                        If postEmgTimeout = 0 Then
                            postEmgTimeout = 1
                        ElseIf postEmgTimeout > 10 Then
                            postEmgTimeout = 10
                        End If
                        itemDestNetworkInfo.Fields("DSDBM_EMERG_POST_EMERG_TIMEOUT").ValueLong(lngRecordNumber) = postEmgTimeout
                    End If

                End If

                ' Only values above cycling-off set a post-emergency action of 1. The cycling-off
                ' case was handled above, and any other value leaves the destination action
                ' unchanged.
                If .Fields("CyclingTxTime").ValueLong(lngRecordNumber) > enum_Airtime_Tx_Time_t.enum_Airtime_Tx_Time_cyclingoff Then
                    itemDestNetworkInfo.Fields("DSDBM_EMERG_POST_EMERG_ACTION").ValueLong(lngRecordNumber) = 1
                End If

            Next

        End With
    End Sub

    ''' <summary>
    ''' When switching between radio configurations that use different firmware versions, handles
    ''' conversion of emergency cycling fields from the older structure to the new one as required
    ''' by reading values from the IDB_6 tables, translating them from the radio configuration,
    ''' and settings corresponding values in the IDB_230 tables of new radio configurations.
    ''' </summary>
    ''' <param name="sourceProvider">The radio configuration that IDB_6 values will be read from.</param>
    ''' <param name="destProvider">The radio configuration that IDB_230 values will be written from.</param>
    Public Sub ConvertPostEmergencyToCycling(ByVal sourceProvider As Iprovider, ByVal destProvider As Iprovider)

        Dim itemSourceNetworkInfo As IdbItem = sourceProvider.Items.Item(53)
        Dim itemDestNetworkInfo As IdbItem = destProvider.Items.Item(53)

        With itemSourceNetworkInfo
            ' The loop count comes from the destination, but values are read from the source at
            ' the same record number. Both configurations are therefore expected to hold the same
            ' records in the same order.
            For lngRecordNumber As Integer = 1 To itemDestNetworkInfo.RecordCount
                'If EmergencyCyclingPhase is of Cycling Type and PostEmergencyAction is none, set the CyclingTxTime to 0 (off)
                If .Fields("CyclingType").ValueLong(lngRecordNumber) = enum_Emergency_Cycling_Mode_t.enum_emerg_cycling_None _
                    And .Fields("DSDBM_EMERG_POST_EMERG_ACTION").ValueLong(lngRecordNumber) = enum_Emergency_Post_Emergency_Action_t.enum_Emergency_Post_Emergency_no_action Then

                    ' Both no cycling and no post-emergency action in the source map to
                    ' cycling-off. The enabled timeout then picks stop-after-total-Tx-time;
                    ' without it the cycling type is indefinite.
                    itemDestNetworkInfo.Fields("CyclingTxTime").ValueLong(lngRecordNumber) = enum_Airtime_Tx_Time_t.enum_Airtime_Tx_Time_cyclingoff
                    'check if stop cycling after X amount of total tx time was enabled. If so, set the emergCycling type to "stop cycling after X" and set the cycling rx time to the calculated x  value 
                    If .Fields("DSDBM_EMERG_POST_EMERG_ENABLE_TIMEOUT").ValueLong(lngRecordNumber) = enum_Common_Boolean_CntrlState_t.enum_Common_Boolean_CntrlState_true Then
                        itemDestNetworkInfo.Fields("CyclingType").ValueLong(lngRecordNumber) = enum_Cycling_Type_t.enum_Cycling_Type_stop_after_x_total_tx_time
                        Dim postEmgTimeout As Integer = .Fields("DSDBM_EMERG_POST_EMERG_TIMEOUT").ValueLong(lngRecordNumber)
                        ' The reverse conversion does not undo the product. CyclingNumber is set
                        ' to the minutes constant and the stored timeout goes straight into
                        ' CyclingRxTime, so a round trip need not give back the original
                        ' CyclingNumber and CyclingRxTime.
                        itemDestNetworkInfo.Fields("CyclingNumber").ValueLong(lngRecordNumber) = enum_miscrfparams_stoptxtime_t.miscrfparams_stoptxtime_mins
                        itemDestNetworkInfo.Fields("CyclingRxTime").ValueLong(lngRecordNumber) = postEmgTimeout
                    Else
                        itemDestNetworkInfo.Fields("CyclingType").ValueLong(lngRecordNumber) = enum_Cycling_Type_t.enum_Cycling_Type_indefinite
                    End If

                End If

            Next

        End With
    End Sub

End Class
