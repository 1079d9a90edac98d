Friend Module modTransformToUI
    ''' <summary>
    ''' Fills screen values from stored fields by mapping ID, as the reverse of TransformFromUI. It
    ''' returns False only for mapping IDs not listed.
    ''' </summary>
    Public Function TransformToUI(ByVal objTier As Types.Itier, ByVal Provider As Types.Iprovider, ByVal objField As Types.IdbField, ByVal lngRecordNr As Integer) As Boolean
        'incoming variables:
        '   objTier = the tier object performing the processing
        '   Provider = the current partition within the tier
        '   objField = field object that required processing
        '   lngRecordNr = index of the current record in the tier
        '                 *** ALWAYS 1 FOR A SINGLE RECORD GRID LIKE AS IN GENERAL TAB ***

        Dim strItem As String = String.Empty
        Dim lngMapID As Integer
        Dim blnContinue As Boolean = True

        ' This runs on every call, whatever the mapping ID, and before any case below.
        gobjLocalTier.ProgIO.InitialiseProgIOCollections(objTier)

        lngMapID = objField.MappingID
        strItem = CStr(objField.ItemID) & "." & objField.FieldName


        Select Case lngMapID

            Case MapID.TIER_TO_TIER
                'hidden field mapping.  Because PDB saves have been eliminated in the TM9000, these mappings
                'were added to provide the translation for the TS2.  This aids in the conversion of projects.
                'Remove these mapping from the model once TS2 to TM9000 conversions are completed.

            Case MapID.TIER_T8200_ID
            ' As in TransformFromUI, the empty TIER_T8200_ID case above does not fall through into
            ' this one.
            Case MapID.TIER_FROM_OTHER_FIELD
                objField.ValueString(lngRecordNr) = Provider.Field("Tier_t9k").ValueString(lngRecordNr)

            Case MapID.SCAN_GROUP_FREQUENCY_USAGE_LM

            Case MapID.SYSTEM_LIST_FREQUENCY_USAGE_LM

            Case MapID.CHANNEL_PROFILE_TX_GROUP_CALL_MESSAGELIST
                gobjLocalTier.MessageLists.GetChannelProfileMessageListLabel(Provider, strItem, lngRecordNr)

            Case MapID.CHANNEL_PROFILE_LONE_WORKER_STATUS_MESSAGELIST
                gobjLocalTier.StatusLists.GetChannelProfileLoneWorkerStatus(objTier, Provider, strItem, lngRecordNr)

            Case MapID.NETWORK_RX_TX_NAC_LM
                gobjLocalTier.Channels.GetRxTxNAC(Provider, strItem, lngRecordNr)

            Case MapID.NETWORK_SET_SIGNALLING_POINTER
                'to support the Interference Orientation tab support for more than 20 channels, the NetworkSignallingID value is forced to be the same as the line number 
                Provider.Field("NetworkSignallingID").ValueLong(lngRecordNr) = lngRecordNr + 1

            Case MapID.NETWORK_TRANSMISSION_SEQUENCES
                gobjLocalTier.MDC.GetSequences(objTier, lngRecordNr)

            Case MapID.RADIO_PARAMETERS_APCO_CAI_CCDI_SAP
                Dim TblRadioConfig As Types.IdbItem = objTier.CurrentProvider.Items(9)
                ' Like the save direction, this uses the current provider's item 9, record 1, and
                ' ignores the Provider argument.
                TblRadioConfig.Fields("DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX").ValueString(1) = ConvertNumericToHex(TblRadioConfig.Fields("DSDBM_DATA_APCO_CAI_CCDI_SAP").ValueLong(1).ToString(), True)
                TblRadioConfig = Nothing

            Case MapID.NETWORK_WCAI_POOL
                ' Unlike the save direction, row 1 is transformed here as well.
                gobjLocalTier.ScanGroups.GetChannelIndex(Provider, strItem, lngRecordNr)

            Case MapID.SCANGROUP_PRIORITY_CHANNEL_XFM
                gobjLocalTier.ScanGroups.GetChannelIndex(Provider, strItem, lngRecordNr)

            Case MapID.ZONE_INCLUDE_CHANNEL_XFM
                gobjLocalTier.ScanGroups.GetChannelIndex(Provider, strItem, lngRecordNr)

            Case MapID.CHANNEL_BIRDIE_CHANNEL_LM

            Case MapID.TRUNKED_CHAN_ID_LIST_FREQUENCY_SET
                gobjLocalTier.TrunkedNetwork.GetChannelIDListFrequencies(Provider, lngRecordNr)

            Case MapID.NETWORK_CHANNEL_SPACING
                'This mapping is assigned only to establish event levels.

            Case MapID.KMF_PROFILE_NO_MIGRATION
                'This mapping is only responsible for allowing "no migration" value choice for KMF Profile in Channel Profile
                gobjLocalTier.KMFProfiles.GetVirtualKMFProfileID(Provider, lngRecordNr)

            Case MapID.DMO_MODE_FORCES_TX_ONLY_MODE
                'this mapping is needed to trigger a low level event when the DMO mode field is updated

            Case MapID.RF_TX_ONLY_INPUT
                'this mapping is needed to trigger a low level event when the RF TX Only mode field is updated

            Case MapID.REPEATER_INPUT_FREQ
                gobjLocalTier.RepeaterNetwork.GetRepeaterChannelFrequencies(Provider, lngRecordNr)

            Case MapID.REPEATER_SET_NAC_REUSE
                gobjLocalTier.RepeaterNetwork.GetRepeatOnNAC(objTier, lngRecordNr)

            Case MapID.PIO_ACTION_BUTTON_AFFECTS
                gobjLocalTier.ProgIO.GetActionParameters9000(Provider, strItem)

            Case MapID.PIO_DIGITAL_IO_LM
            'this mapping loads the tooltip text array.  Obsolete

            Case MapID.PIO_DIGITAL_IO_PIN_NAME_TF

            Case MapID.PIO_DIGITAL_IO_AFFECTS_1
                ' Pin names are loaded before the digital I/O values.
                gobjLocalTier.ProgIO.GetDigitalIOPinNames(Provider)
                gobjLocalTier.ProgIO.GetDigitalIO(Provider)

            Case MapID.PIO_ACTION_BUTTON_AFFECTS_1
                gobjLocalTier.ProgIO.GetActionParameters(Provider, strItem, lngRecordNr)

            Case MapID.PIO_BCD_EVENTS
                gobjLocalTier.ProgIO.GenerateBCDEvents(objTier)

            Case MapID.PIO_HOOK_SWITCH_12_LM
                'this mapping is still required for the PIO to correctly load

            Case MapID.PIO_HOOK_SWITCH_24_LM
                'this mapping is still required for the PIO to correctly load

            Case MapID.PIO_AUDIO_IO_AFFECTS
                ' Mic sources are loaded before the audio I/O values.
                gobjLocalTier.ProgIO.GetAudioIOMicSources(Provider)
                gobjLocalTier.ProgIO.GetAudioIO(Provider)

            Case MapID.CHANNEL_PROFILE_PHONE_CALL_LIST_LM
                gobjLocalTier.PhoneCallLists.GetChannelProfilePhoneCallListLabel(Provider, strItem, lngRecordNr)

            Case MapID.SCANGROUP_WCAI_PRIORITY_CHANNEL_XFM
                gobjLocalTier.ScanGroups.GetChannelIndex(Provider, strItem, lngRecordNr)

            Case MapID.CONTROL_CHANNELS_LIST_LM_TF
                gobjLocalTier.ControlChannelLists.GetControlChannelFrequencies(Provider, lngRecordNr)

            Case MapID.NETWORK_WCAI_NT_PROTOCOL_SET  'setting the NT protocol as the default

            Case MapID.NETWORK_WCAI_PROTOCOL_BACKGROUND_SCAN

            Case MapID.TRUNKED_NETWORK_VIRTUAL_LIST_FROM_COMPONENTS_LM
                gobjLocalTier.TrunkedNetwork.DisplayVirtualFields(Provider, lngRecordNr)

            Case MapID.TM9000_NETWORK_PROFILE_KEYS
                ' Both patch key references are resolved under one mapping ID and passed 230,
                ' where the conventional key cases below pass 200.
                gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(Provider, strItem, lngRecordNr, "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE", 230)
                gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(Provider, strItem, lngRecordNr, "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE", 230)

            Case MapID.CONVENTIONAL_NETWORK_KEY_LABELS
                gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(Provider, strItem, lngRecordNr, "DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE", 200)

            Case MapID.CONVENTIONAL_INDIVIDUAL_UNIT_ALIAS
                gobjLocalTier.Encryption.GetEncryptionKeyLabel(Provider, strItem, lngRecordNr)

            Case MapID.CONVENTIONAL_INDIVIDUAL_UNIT_KEY_LABELS
                gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(Provider, strItem, lngRecordNr, "DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE", 200)

            Case MapID.NETWORK_INHIBIT_ID_DIV
                gobjLocalTier.ChannelProfile.GetProfileIDs(Provider, lngRecordNr)

            Case MapID.KMF_PROFILE_SET
                gobjLocalTier.TrunkedNetwork.GetKMFProfileID(objTier, lngRecordNr)

            Case MapID.TRUNKED_VIRTUAL_TYPE_II_SITE_SET
                ' Each load sets this field in record 1 to 2, whatever was stored there.
                objTier.CurrentProvider.Field("DSDBM_APCO_VIRTUAL_SITE_PREFERENCES").ValueLong(1) = 2

            Case MapID.CAI_DESTINATION_ADDRESS_ID
                gobjLocalTier.Data.TransformDestAddressToUI(objTier)

            Case MapID.USER_DATA_ENCRYPT_KEY
                gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(Provider, strItem, lngRecordNr, "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_REFERENCE", 200)

            Case MapID.NETWORK_INHIBIT_ID_LIST

            Case MapID.NETWORK_WCAI_AVAILABLE
                gobjLocalTier.ChannelProfile.DisplayHexRadioID(objTier, lngRecordNr)

            Case MapID.CHANNEL_ADD_DELETE_INHIBIT_ID
                gobjLocalTier.Encryption.GetDemoKeyIdHex(objTier, lngRecordNr)

            Case MapID.KMF_ADDRESS_TF
                gobjLocalTier.KMFProfiles.GetKMFIPAddress(Provider, lngRecordNr)

            Case MapID.CAI_IP_ADDRESS
                gobjLocalTier.ChannelProfile.GetCAIIPAdress(Provider, lngRecordNr)

            Case MapID.PPP_IP_ADDRESS_FROM_DB
                gobjLocalTier.Ppp.MapPppIpAddressFromDatabase(objTier)

            Case MapID.MDT_IP_ADDRESS_FROM_DB
                gobjLocalTier.Ppp.MapMdtIpAddressFromDatabase(objTier)

            Case Else
                ' Unlisted mapping IDs report False so the caller can fall back to its own
                ' handling.
                blnContinue = False

        End Select

        Return blnContinue

    End Function
End Module
