Imports Types
Imports T8200
Imports XpaCore

Partial Public Class clsChannelProfile
    Inherits ChannelProfilesBase

    Public Function GetProfileModulationTypeById(ByVal provider As Iprovider, ByVal profileId As Integer) As cpapcv_networkModulationType_t
        ' Maps the profile ID to its record number in item 200, where the modulation field is
        ' read.
        Dim recNr As Integer = MyBase.GetProfileRecordNrByID(provider, profileId)

        Dim modulationField As IdbField
        modulationField = provider.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE")

        ' The stored number is cast to the enum without a range check.
        Return CType(modulationField.ValueLong(recNr), cpapcv_networkModulationType_t)
    End Function

    Public Overloads Function GetConventionalChannelProfileIds(ByVal provider As Iprovider, ByVal includeRepeater As Boolean) As IEnumerable(Of Integer)
        Dim networkItem As IdbItem = provider.Items(21)
        ' Keeps the profiles that are not trunked (analog, P25 conventional and dual mode). The
        ' terminal repeater profiles are dropped unless includeRepeater is set.
        Dim profileIds = From rec In networkItem.RecordNumbers
                        Let profileId = networkItem.Fields("NetworkIDTracker").ValueLong(rec)
                        Let modulationType = GetProfileModulationTypeById(provider, profileId)
                        Where modulationType <> cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK AndAlso
                              (includeRepeater Or modulationType <> cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK)
                        Select profileId

        ' ToArray runs the query once, now. Callers get IDs matching the data at call time, and
        ' the per-record lookups are not repeated on each enumeration.
        Return profileIds.ToArray
    End Function

    Public Function OnPostReadProcessing(ByVal objTier As Itier) As Boolean
        Dim lngNetworkSignallingID As Integer
        Dim lngNumSignallingRecords As Integer
        Dim lngNumFMRecords As Integer
        Dim lngNumDTMFSignalling As Integer
        Dim lngNum2ToneSignalling As Integer
        Dim lngNumMDCSignalling As Integer

        Dim terminal As Iprovider = objTier.CurrentProvider

        lngNumFMRecords = terminal.Items(21).RecordCount
        lngNumSignallingRecords = terminal.Items(200).RecordCount
        lngNumDTMFSignalling = terminal.Items(64).RecordCount
        lngNum2ToneSignalling = terminal.Items(37).RecordCount
        lngNumMDCSignalling = terminal.Items(146).RecordCount


        ' This function will copy the values of certain fields from one record to another for new records for fields which
        ' contain identical data. This way the end user does not have to manually set all the fields for the channel profile 
        ' and the associated signalling for each channel profile.

        Dim intFaultNumber As Integer
        ' The record counts were taken before the loop, so records added here don't move the
        ' comparisons. For each FM profile index past an original count, one record is appended to
        ' the matching list. Each list then ends with at least as many records as item 21.
        For intFaultNumber = 1 To lngNumFMRecords
            lngNetworkSignallingID = terminal.Field("NetworkID").ValueLong(intFaultNumber)

            ' On tiers other than Apco Phase 2, NetworkSignallingID is kept equal to NetworkID. It
            ' is written only when it differs.
            If Not CommonGlobals.IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName) Then
                If terminal.Items(21).Fields("NetworkSignallingID").ValueLong(intFaultNumber) <> lngNetworkSignallingID Then
                    terminal.Items(21).Fields("NetworkSignallingID").ValueLong(intFaultNumber) = lngNetworkSignallingID
                End If
            End If


            If intFaultNumber > lngNumSignallingRecords Then
                terminal.Items(200).AddRecord()
            End If
            If intFaultNumber > lngNumDTMFSignalling Then
                gobjLocalTier.DTMF.AddDTMFSigSystem(objTier, intFaultNumber, 0)
            End If
            If intFaultNumber > lngNumMDCSignalling Then
                gobjLocalTier.MDC.AddMDCSigSystem(objTier, intFaultNumber)
            End If
            If intFaultNumber > lngNum2ToneSignalling Then
                gobjLocalTier.TwoToneSignalling.AddTwoToneSigSystem(objTier, intFaultNumber, 0)
            End If
            If IsPortableTier(objTier.CurrentTierInfo.TierName) = True Then
                ' On portable tiers, StealthFalsePowerdown is cleared on every profile record
                ' after each read.
                terminal.Items(53).Fields("StealthFalsePowerdown").ValueLong(intFaultNumber) = 0
            End If

        Next

        ' Initialise the current indicies to the first items in each list so that it displays in the UI as something rather than null.
        terminal.Field("CurrentDTMFNr").ValueLong(1) = terminal.Field("CurrentNetworkNr").ValueLong(1)
        gobjLocalTier.DTMF.CreatePresetSequenceViews(objTier)
        terminal.Field("CurrentType99Nr").ValueLong(1) = terminal.Field("CurrentNetworkNr").ValueLong(1)

        TransferRawInhibitListDataToVirtual(objTier)

        ' The result comes only from the encryption label step. The talkgroup check below runs
        ' regardless and does not affect it.
        OnPostReadProcessing = gobjLocalTier.Encryption.GetVirtualEncryptionKeyLabels(objTier)

        CheckForAndFixTalkgroupCorruptions(objTier.CurrentProvider, objTier.Messenger)

    End Function

    Public Function OnPostAddProcessing(ByVal objTier As Itier, ByVal delegateTier As Itier, ByVal objProvider As Iprovider, ByVal strGridID As String) As Boolean
        Dim lngProfileId As Integer = 0
        Dim availableIds As New List(Of String)
        ' The record count before the delegate's add picks the row whose combo list supplies the
        ' new profile ID.
        Dim profileRecord As Integer = objProvider.Items(21).RecordCount

        ' The first offered ID is used. If the call fails or offers nothing, the ID stays 0 and
        ' every record below is tagged with 0.
        If objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "NetworkID", profileRecord, availableIds) Then
            If availableIds.Count Then
                lngProfileId = CInt(availableIds(0))
            End If
        End If

        ' The ID is chosen before the delegate adds the record. If the delegate fails, no related
        ' records are created.
        If Not delegateTier.ProviderOwner.PostAddProcessing(objProvider, strGridID) Then
            Return False
        End If

        Dim terminal As Iprovider = objTier.CurrentProvider
        Dim networkItem As IdbItem

        Dim intProfileRec As Integer
        Dim sigRec As Integer
        Dim intNewRecord As Integer
        Dim intSignallingRecord As Integer

        'Find the record number of the Apco Channel Profile/Conventional Signalling record for the newly added conventional channel profile
        profileRecord = terminal.Items(21).Fields("NetworkIdTracker").FindLong(lngProfileId)

        Dim finalProfileId As Integer = lngProfileId

        If Not CommonGlobals.IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName) Then
            terminal.Field("NetworkSignallingID").ValueLong(profileRecord) = finalProfileId
        End If


        'Now add in a few inihibts
        For intSignallingRecord = 1 To terminal.Items(1204).MinRecords
            ' One inhibit record is created per MinRecords of item 1204, each tagged with the new
            ' profile ID. With MinRecords of 0, none are made.
            sigRec = terminal.Items(209).AddRecord
            terminal.Items(209).Fields("DSDBM_APCO_INHIBIT_PROFILE_ID").ValueLong(sigRec) = finalProfileId
        Next intSignallingRecord

        ' The current network index becomes the new ID. The DTMF and Type 99 indices copied from
        ' it below follow it.
        terminal.Field("CurrentNetworkNr").ValueLong(1) = finalProfileId

        networkItem = objTier.CurrentProvider.Items(200)
        intNewRecord = networkItem.AddRecord
        ' Every list created below is keyed by the same finalProfileId, so all the related records
        ' of one profile share that ID.
        networkItem.Fields("DSDBM_NETWORK_APCO_PROFILE_ID").ValueLong(intNewRecord) = finalProfileId
        networkItem.Fields("DSDBM_VIRTUAL_KMF_PROFILE_ID").ValueString(intNewRecord) = String.Empty

        ' Create the new Trunking Profile
        intProfileRec = terminal.Items(230).AddRecord
        terminal.Items(230).Fields("DSDBM_APCO_TRUNKED_PROFILE_ID").ValueLong(intProfileRec) = finalProfileId

        ' Create the new Trunking Profile Phase 2 record if enabled
        If terminal.Items.Exists(229) Then
            ' Item 229 exists only on some tiers, so the Phase 2 trunking record is optional.
            intProfileRec = terminal.Items(229).AddRecord
            terminal.Items(229).Fields("DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID").ValueLong(intProfileRec) = finalProfileId
        End If

        ' Create the record in the channel profile list
        intProfileRec = terminal.Items(231).AddRecord()
        terminal.Items(231).Fields("DSDBM_CHANNEL_PROFILE_ID").ValueLong(intProfileRec) = finalProfileId

        ' Runs against the new channel-list record before its UI frequency fields are filled
        ' below.
        gobjLocalTier.TrunkedNetwork.GetChannelIDListFrequencies(objProvider, intProfileRec)

        'Populate the channel's BTF fields with the default value
        terminal.Items(231).Fields("DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI").ValueString(intProfileRec) = CStr(gobjLocalTier.TrunkedNetwork.GetDefaultValue(objTier.CurrentProvider, "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI") / 1000000)
        ' The base frequency above is divided by 1,000,000 (a default of 450000000 is stored as
        ' "450"). The TX offset default is stored without scaling.
        terminal.Items(231).Fields("DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI").ValueString(intProfileRec) = CStr(gobjLocalTier.TrunkedNetwork.GetDefaultValue(objTier.CurrentProvider, "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI"))

        ' Create the trunk channel view entries (for trunked channel assignment)
        gobjLocalTier.TrunkedNetwork.GetVirtualTrunkedChannelIDListView(objTier, finalProfileId)

        'copy over the ui fields on the inhibits to the virtual fields
        TransferRawInhibitListDataToVirtual(objTier)

        'Finally Add a view item for the repeater profiles
        intSignallingRecord = terminal.Items(237).AddRecord()
        terminal.Items(237).Fields("DSDBM_APCO_REPEATER_PROFILE_ID").ValueLong(intSignallingRecord) = finalProfileId

        intSignallingRecord = terminal.Items(238).AddRecord()
        terminal.Items(238).Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID").ValueLong(intSignallingRecord) = finalProfileId

        ' Repeater view entries are built after both repeater records for the ID exist.
        gobjLocalTier.RepeaterNetwork.GetVirtualRepeaterChannelListView(objTier, finalProfileId)

        gobjLocalTier.DTMF.AddDTMFSigSystem(objTier, profileRecord, finalProfileId)

        gobjLocalTier.DTMF.AddDTMFSigSystemViewItems(objTier, profileRecord, finalProfileId)

        terminal.Field("CurrentDTMFNr").ValueLong(1) = terminal.Field("CurrentNetworkNr").ValueLong(1) ' Initialise the current DTMF index to the first DTMF system

        gobjLocalTier.MDC.AddMDCSigSystem(objTier, profileRecord)

        gobjLocalTier.TwoToneSignalling.AddTwoToneSigSystem(objTier, profileRecord, finalProfileId)

        terminal.Field("CurrentType99Nr").ValueLong(1) = terminal.Field("CurrentNetworkNr").ValueLong(1) ' Initialise the current Type 99 signalling index to the first Type 99 system

        ' The new profile links to the set or list stored in record 1 of each list.
        terminal.Field("DSDBM_NETWORK_TALKGROUP_SET_ID").ValueLong(profileRecord) = terminal.Field("DSDBM_TALKGROUP_SET_ID").ValueLong(1)
        terminal.Field("DSDBM_NETWORK_CALLID_SET_ID").ValueLong(profileRecord) = terminal.Field("DSDBM_CALLLIST_SET_ID").ValueLong(1)
        terminal.Field("DSDBM_APCO_TRUNKED_SITE_LIST_ID").ValueLong(profileRecord) = terminal.Field("DSDBM_APCO_SITELIST_SET_ID").ValueLong(1)

        terminal.Field("DSDBM_NETWORK_APCO_MESSAGEID_SET_ID").ValueLong(profileRecord) = terminal.Field("DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(1)
        terminal.Field("DSDBM_NETWORK_APCO_MESSAGELIST_LABEL").ValueString(profileRecord) = terminal.Field("DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL").ValueString(1)

        terminal.Field("DSDBM_NETWORK_STATUSID_SET_ID").ValueLong(profileRecord) = terminal.Field("DSDBM_STATUSLIST_SET_ID").ValueLong(1)

        AssignNewProfileLabel(objProvider, profileRecord, finalProfileId)

        If terminal.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = YesNo.Yes Then
            ' With the 110W booster enabled, a new profile starts with TX on high power off.
            terminal.Items(53).Fields("TxOnHighPower").ValueLong(profileRecord) = 0
        End If

        ' Later calls reach the provider through objTier, not this local.
        terminal = Nothing

        gobjLocalTier.AniDecode.OnChangeNetworkNavigator(objTier, profileRecord)

        ' Sorting runs last, after every write that uses profileRecord.
        SortItemsbyNetworkId(objTier)

        Return True


    End Function


    Public Function ValidateChannelProfileName(ByVal objTier As Itier, ByVal strUIID As String, ByRef varValue As Object, ByVal lngRecordNr As Integer) As Boolean
        ValidateChannelProfileName = False

        ' Trim any leading or trailing spaces from the string and check that
        ' the name is not already used by another channel profile.
        varValue = Trim(CStr(varValue))

        ' Any record in item 21 with the same name makes the count non-zero and rejects the value.
        Dim count As Integer = objTier.CurrentProvider.Items(21).CountMatchesString("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT", CStr(varValue))
        If count <> 0 Then
            objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisNameIsAlreadyUsedByAnotherChannelProfile, MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True
    End Function

    Public Overridable Function ValidateSignallingOnPTTPress(ByVal objTier As Itier, ByVal strUIID As String, ByVal value As pcapps_signalOnPttPress_t, ByVal lngRecordNr As Integer) As Boolean
        Dim msg As String = String.Empty
        Dim profileName As String = String.Empty
        Dim terminal As Iprovider = objTier.CurrentProvider
        Dim hasAnAniSequence As Boolean

        ' Disable also clears the suppress-when-busy option. Enable needs an ANI sequence. Any
        ' other value passes unchecked.
        Select Case value
            Case pcapps_signalOnPttPress_t.PCAPPS_SIGNAL_ON_PTT_PRESS_NONE
                terminal.Field("SuppressPTTPressWhenBusy_t9k").ValueLong(lngRecordNr) = 0
            Case pcapps_signalOnPttPress_t.PCAPPS_SIGNAL_ON_PTT_PRESS_ANI ' Enable.
                Dim networkId As Integer
                networkId = terminal.Field("NetworkId").ValueLong(lngRecordNr)
                Select Case terminal.Field("SignallingType").ValueLong(lngRecordNr)
                    Case cpcvnw_networkType_t.CPCVNW_T99_NETWORK
                        msg = TerminalSupportSoftwareResources.Properties.Resources.SignallingOnPttPressCannotBeSetToAniSequenceOnNetworksWithASignallingTypeOf2ToneType99
                        objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation)
                        Return False

                    Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                        profileName = "DTMF"
                        hasAnAniSequence = terminal.Field("DTMFAniSequence8200").ValueString(lngRecordNr) <> String.Empty
                    Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                        profileName = "MDC1200"
                        hasAnAniSequence = terminal.Items(146).Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(lngRecordNr) <> String.Empty
                End Select
                ' hasAnAniSequence is set only for DTMF and MDC1200. For any other signalling
                ' type, Enable is rejected here with an empty profile name.
                If Not hasAnAniSequence Then
                    msg = String.Format(TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedPttSignallingForProfile_Tk0_ButNoAniSequenceIsDefinedForThatProfileyouMustSpecifyAnA,
                                        networkId, profileName)

                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation)
                    Return False
                End If

        End Select
        terminal = Nothing
        Return True
    End Function

    Public Overridable Function ValidateSignallingOnPTTTail(ByVal objTier As Itier, ByVal strUIID As String, ByVal value As pcapps_signallingOnPTTRelease_t, ByVal lngRecordNr As Integer) As Boolean
        Dim msg As String = String.Empty
        Dim profileName As String = String.Empty
        Dim terminal As Iprovider = objTier.CurrentProvider
        Dim hasAnAniSequence As Boolean

        ' Only the on-release value is checked. Every other value is accepted as is.
        If value = pcapps_signallingOnPTTRelease_t.cpapss_onPTTRelease_c Then
            ' An undefined signalling type is rejected first, with its own message, before the ANI
            ' check.
            If terminal.Field("SignallingType").ValueLong(lngRecordNr) = cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED Then
                msg = TerminalSupportSoftwareResources.Properties.Resources.ThisOptionRequiresThatASignallingTypeIsSelected
                objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation)
                Return False
            End If

            Dim networkId As Integer
            networkId = terminal.Field("NetworkId").ValueLong(lngRecordNr)
            Select Case terminal.Field("SignallingType").ValueLong(lngRecordNr)

                Case cpcvnw_networkType_t.CPCVNW_T99_NETWORK
                    msg = TerminalSupportSoftwareResources.Properties.Resources.SignallingOnPttReleaseCannotBeSetToAniSequenceOnNetworksWithASignallingTypeOf2ToneType99
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation)
                    Return False

                Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                    profileName = "DTMF"
                    hasAnAniSequence = terminal.Field("DTMFAniSequence8200").ValueString(lngRecordNr) <> String.Empty
                Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                    profileName = "MDC1200"
                    hasAnAniSequence = terminal.Items(146).Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(lngRecordNr) <> String.Empty
            End Select

            If Not hasAnAniSequence Then
                msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedPttSignallingForProfile_Tk0_ButNoAniSequenceIsDefinedForThatProfileyouMustSpecifyAnA
                objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), profileName)
                Return False
            End If
        End If
        terminal = Nothing
        Return True
    End Function

    Public Overridable Function ValidateSignallingType(ByVal tier As Itier, ByVal newValue As cpcvnw_networkType_t, ByVal recordNumber As Integer) As Boolean
        ' With emergency enabled and a callout type set, a type change is refused while callout is
        ' active. In that case the DTMF/Selcall check below is skipped.
        If tier.CurrentProvider.Field("EmergencyEnabled").ValueLong(recordNumber) = YesNo.Yes AndAlso
            tier.CurrentProvider.Field("EmCallOutType").ValueLong(recordNumber) <> afrmEmergency_List.cpaEMTYPE_DISABLED Then
            If gobjLocalTier.Emergency.IsCalloutEnabled(tier, "Undefined", "Undefined", recordNumber) Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.EmergencyIsEnabledForThisChannelProfileAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnThe, MsgBoxStyle.Exclamation)
                Return False
            End If
        Else
            If newValue = cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK OrElse newValue = cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK Then
                ' DTMF or Selcall cannot be chosen on a 4FSK profile with dual TX mode on.
                If tier.CurrentProvider.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(recordNumber) = cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK AndAlso
                 tier.CurrentProvider.Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(recordNumber) = YesNo.Yes Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ChooseADifferentTxModeOrSignallingTypeAndTryAgain, MsgBoxStyle.Exclamation)
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    Public Overridable Sub OnSignallingTypeValidated(ByVal objTier As Itier, ByVal lngRecordNr As Integer)
        Dim signallingType As cpcvnw_networkType_t = MyBase.GetSignallingType(objTier.CurrentProvider, lngRecordNr)
        With objTier.CurrentProvider
            ' Each type resets the fields it cannot use. Only 2-tone suspends scanning.
            Select Case signallingType
                Case cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED
                    objTier.CurrentProvider.Items(21).Fields("DSDBM_NETWORK_SUSPEND_SCANNING").ValueLong(lngRecordNr) = 0
                    .Field("SignallingOnPTTPress_t9k").ValueLong(lngRecordNr) = Signallingonpttpress_t9k_values.cpapss_infDisable_c
                    .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) =
                                                    Signallingonpttrelease_t9k_values.cpapss_onPTTReleaseDisable_c
                    objTier.CurrentProvider.Field("DSDBM_NETWORK_AUDIBLE_SIDETONES").ValueLong(lngRecordNr) = YesNo.No
                Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK

                    objTier.CurrentProvider.Items(21).Fields("DSDBM_NETWORK_SUSPEND_SCANNING").ValueLong(lngRecordNr) = 0
                    If String.IsNullOrEmpty(.Field("DTMFAniSequence8200").ValueString(lngRecordNr)) Then
                        ' Without a DTMF ANI sequence, PTT press and release signalling set to 1
                        ' are turned off. Other values are kept.
                        If .Field("SignallingOnPTTPress_t9k").ValueLong(lngRecordNr) = 1 Then
                            .Field("SignallingOnPTTPress_t9k").ValueLong(lngRecordNr) = Signallingonpttpress_t9k_values.cpapss_infDisable_c
                        End If
                        If .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) = 1 Then
                            .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) = Signallingonpttrelease_t9k_values.cpapss_onPTTReleaseDisable_c
                        End If
                    End If
                Case cpcvnw_networkType_t.CPCVNW_T99_NETWORK
                    objTier.CurrentProvider.Items(21).Fields("DSDBM_NETWORK_SUSPEND_SCANNING").ValueLong(lngRecordNr) = 1
                    .Field("DSDBM_NETWORK_AUDIBLE_SIDETONES").ValueLong(lngRecordNr) = 0
                    .Field("SubaudValidate_t9k").ValueLong(lngRecordNr) = 1
                    .Field("MonitorOnCallAck_t9k").ValueLong(lngRecordNr) = CInt(.GetDefaultValueByUIID("MonitorOnCallAck_t9k"))
                    .Field("MonitorCallReceived_t9k").ValueLong(lngRecordNr) = CInt(.GetDefaultValueByUIID("MonitorCallReceived_t9k"))
                    .Field("SIBTTxCyclingEnabled_t9k").ValueLong(lngRecordNr) = SibtTxCyclingEnabled_t9k_values.cpapss_ttxcDisable_c
                    .Field("AutoAckType").ValueLong(lngRecordNr) = CInt(.GetDefaultValueByUIID("AutoAckType"))
                    .Field("ExpectAck").ValueLong(lngRecordNr) = 0
                    .Field("ToneBlankingTimer").ValueLong(lngRecordNr) = 0
                    .Field("DeferredCalling_t9k").ValueLong(lngRecordNr) = 0
                    .Field("SignallingOnPTTPress_t9k").ValueLong(lngRecordNr) = CInt(.GetDefaultValueByUIID("SignallingOnPTTPress_t9k"))
                    ' A release setting of Silence is kept. Any other release setting is disabled,
                    ' together with its include-with-PTT options.
                    If .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) <> Signallingonpttrelease_t9k_values.cpapss_onPTTReleaseSilence_c Then
                        .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) = CInt(Signallingonpttrelease_t9k_values.cpapss_onPTTReleaseDisable_c)
                        .Field("IncludePTTSignallingWithPTT_t9k").ValueLong(lngRecordNr) = 0
                        .Field("IncludePTTSignallingWithEPTT1_t9k").ValueLong(lngRecordNr) = 0
                    End If
                    .Field("EmCalloutType").ValueLong(lngRecordNr) = CInt(.GetDefaultValueByUIID("EmCalloutType"))
                    ' EmCalloutType was reset to its default above, so it is validated again for
                    ' this record.
                    objTier.Validator.ValidatingByUIID("EmCalloutType", False, lngRecordNr)
                    .Field("EMCYCLINGANI").ValueLong(lngRecordNr) = 0
                    .Field("SEQUENCE1ALERTTYPE").ValueLong(lngRecordNr) = 1
                    .Field("RXSEQTWOMONITORON").ValueLong(lngRecordNr) = 0
                    .Field("SEQUENCE2ALERTTYPE").ValueLong(lngRecordNr) = 0
                    .Field("GROUPCALLALERTTYPE").ValueLong(lngRecordNr) = 1
                    .Field("ALLCALLALERTTYPE").ValueLong(lngRecordNr) = 1
                Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                    objTier.CurrentProvider.Items(21).Fields("DSDBM_NETWORK_SUSPEND_SCANNING").ValueLong(lngRecordNr) = 0
            End Select
        End With

        ' CallMute and the inhibit-when-inactive options are cleared for every type except 2-tone.
        If signallingType <> cpcvnw_networkType_t.CPCVNW_T99_NETWORK Then
            objTier.CurrentProvider.Field("CallMute").ValueLong(lngRecordNr) = 0
            objTier.CurrentProvider.Field("InhibitPTTWhenCallInactive_t9k").ValueLong(lngRecordNr) = Disable_enable.Disable
            objTier.CurrentProvider.Field("InhibitEPTT1WhenCallInactive_t9k").ValueLong(lngRecordNr) = Disable_enable.Disable
        End If
    End Sub

    Public Sub UpdateSignallingType(ByVal tier As Itier, ByVal uiid As String, ByVal value As Object, ByVal recordNumber As Integer)
        Dim type As cpcvnw_networkType_t
        Dim newType As cpcvnw_networkType_t
        type = gobjLocalTier.ChannelProfile.GetSignallingType(tier.CurrentProvider, recordNumber)
        newType = ActiveSignallingType(tier, uiid, value, recordNumber)

        Dim fm As IdbItem
        fm = tier.CurrentProvider.Items(21)
        ' The effective type is written, not the stored one. A modulation or TX mode change that
        ' breaks the rules below forces the stored signalling type to Undefined.
        fm.Fields("SIGNALLINGTYPE").ValueLong(recordNumber) = newType

        ' FieldValidated gets the previous type, and only on Apco Phase 2 tiers when the effective
        ' type actually changed.
        If CommonGlobals.IsApcoPhase2Tier(tier.CurrentTierInfo.TierName) AndAlso type <> newType Then
            tier.Validator.FieldValidated("SignallingType", type, recordNumber)
        End If
    End Sub

    Public Sub ResetSignallingFields(ByVal tier As Itier, ByVal recordNr As Integer)
        Dim terminal As Iprovider = tier.CurrentProvider

        ' Resets the PTT signalling fields only when the stored type is Undefined. Other types are
        ' left as they are.
        If terminal.Items(21).Fields("SIGNALLINGTYPE").ValueLong(recordNr) = cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED Then
            With terminal
                .Field("SignallingOnPTTPress_t9k").ValueLong(recordNr) = Signallingonpttpress_t9k_values.cpapss_infDisable_c
                .Field("SignallingOnPTTRelease_t9k").ValueLong(recordNr) =
                                                Signallingonpttrelease_t9k_values.cpapss_onPTTReleaseDisable_c
                .Items(21).Fields("DSDBM_NETWORK_AUDIBLE_SIDETONES").ValueLong(recordNr) = YesNo.No
                .Field("IncludePTTSignallingWithPTT_t9k").ValueLong(recordNr) =
                                                            Includepttsignallingwithptt_t9k_values.cpapss_infDisable_c
                .Field("IncludePTTSignallingWithEPTT1_t9k").ValueLong(recordNr) = 0
            End With
        End If
        terminal = Nothing
    End Sub

    Public Function ActiveSignallingType(ByVal tier As Itier, ByVal uiid As String, ByVal varValue As Object, ByVal lngRecordNr As Integer) As cpcvnw_networkType_t
        Dim ModulationType As Integer
        Dim SignallingType As Integer
        Dim FourFskTxMode As Integer

        ModulationType = tier.CurrentProvider.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr)
        SignallingType = tier.CurrentProvider.Field("SignallingType").ValueLong(lngRecordNr)
        FourFskTxMode = tier.CurrentProvider.Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(lngRecordNr)

        ' The value being validated is not stored yet. It replaces the stored value for the one
        ' field named by uiid, so the rules below judge the proposed state. UCase makes the uiid
        ' match case-insensitive.
        Select Case UCase(uiid)
            Case "DSDBM_NETWORK_MODULATION_TYPE"
                ModulationType = CInt(varValue)
            Case "SIGNALLINGTYPE"
                SignallingType = CInt(varValue)
            Case "DSDBM_APCO_DUAL_TX_MODE"
                FourFskTxMode = CInt(varValue)
        End Select

        'Rules:
        '1)Terminal Profile can only be true/false signaling if the channel profile is set
        '   for Analogue only (value 1) or MPT-1327 only (value 6).

        '2)For 4FSK modulation channel profiles (value 2), signaling type can be true/false
        '   signaling IF the Dual Tx modes are disabled.

        If (ModulationType = 1 Or
           ModulationType = 6 Or
           ModulationType = 2 And FourFskTxMode = 0) Then
            ' And binds tighter than Or, so the test reads "1 or 6, or (2 with dual TX mode 0)".
            ' Modulation 2 with dual TX mode 1 therefore falls through to Undefined, even when a
            ' signalling type is stored.
            ActiveSignallingType = CType(SignallingType, cpcvnw_networkType_t)
        Else
            ActiveSignallingType = cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED
        End If
    End Function


End Class
