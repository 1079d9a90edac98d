Friend Module modTransformFromUI
    ''' <summary>
    ''' Writes screen values back into stored fields, chosen by the field's mapping ID. Returns
    ''' False only for mapping IDs not listed. A listed case with no body still counts as handled
    ''' and returns True.
    ''' </summary>
    Public Function TransformFromUI(ByVal objTier As Types.Itier, ByVal Provider As Types.Iprovider, ByVal objField As Types.IdbField, ByVal lngRecordNr As Integer) As Boolean
        'incoming variables:
        '   objTier = the tier object performing the processing
        '   Provider = the current partition within the tier
        '   objField = field object that required processing
        '   lngRecordNr = index of the current record in the tier
        '                 *** ALWAYS 1 FOR A SINGLE RECORD GRID LIKE AS IN GENERAL TAB ***

        Dim strItem As String = String.Empty
        Dim lngMapID As Integer
        Dim blnContinue As Boolean = True

        lngMapID = objField.MappingID
        ' Builds the key the handlers look fields up by. For example, item 21 with field
        ' SignallingPointer gives "21.SignallingPointer".
        strItem = CStr(objField.ItemID) & "." & objField.FieldName

        Select Case lngMapID

            Case MapID.TIER_TO_TIER
                'hidden field mapping.  Because PDB saves have been eliminated in the TM9000, these mappings
                'were added to provide the translation for the TS2.  This aids in the conversion of projects.
                'Remove these mapping from the model once TS2 to TM9000 conversions are completed.

            Case MapID.TIER_T8200_ID
            ' VB cases never fall through, so the TIER_T8200_ID case above does nothing. Only
            ' TIER_FROM_OTHER_FIELD copies the value.
            Case MapID.TIER_FROM_OTHER_FIELD
                ' The value goes into Tier_t9k in the same record number. TransformToUI copies it
                ' back the other way.
                Provider.Field("Tier_t9k").ValueString(lngRecordNr) = objField.ValueString(lngRecordNr)

            Case MapID.SCAN_GROUP_FREQUENCY_USAGE_LM

            Case MapID.SYSTEM_LIST_FREQUENCY_USAGE_LM

            Case MapID.CHANNEL_PROFILE_TX_GROUP_CALL_MESSAGELIST

            Case MapID.CHANNEL_PROFILE_LONE_WORKER_STATUS_MESSAGELIST

            Case MapID.NETWORK_RX_TX_NAC_LM
                gobjLocalTier.Channels.SetRxTxNAC(Provider, strItem, lngRecordNr)

            Case MapID.NETWORK_SET_SIGNALLING_POINTER
                'to support the Interference Orientation tab support for more than 20 channels, the signalling ptr is set equal to the line number.
                Provider.Field("21.SignallingPointer").ValueLong(lngRecordNr) = lngRecordNr - 1

            Case MapID.NETWORK_TRANSMISSION_SEQUENCES
                gobjLocalTier.MDC.SetSequences(objTier, lngRecordNr)

            Case MapID.NETWORK_CHANNEL_SPACING
                'this field is mapped only to satisfy the low level tier change event.  The tier change
                'event levels are checked by the UI component when file save is performed.  When the field
                'value is changed in the Channel Profile, it triggers a Layer 2 save event for the Channels9000
                'table.  In this case, the AddRecord method is being run set the field values before adding
                'the new channel record.  (This obsoletes the coding previously in this function regarding the
                'acRECORD_ADD constant.

            Case MapID.NETWORK_WCAI_POOL
                ' Row 1 is never saved for the WCAI pool, although TransformToUI fills every row.
                If lngRecordNr <> 1 Then
                    gobjLocalTier.ScanGroups.SetChannelIndex(objTier, Provider, strItem, lngRecordNr)
                End If

            Case MapID.SCANGROUP_PRIORITY_CHANNEL_XFM
                gobjLocalTier.ScanGroups.SetChannelIndex(objTier, Provider, strItem, lngRecordNr)

            Case MapID.ZONE_INCLUDE_CHANNEL_XFM
                gobjLocalTier.ScanGroups.SetChannelIndex(objTier, Provider, strItem, lngRecordNr)

            Case MapID.RADIO_PARAMETERS_APCO_CAI_CCDI_SAP
                ' This case uses the tier's current provider, not the Provider argument, and
                ' always record 1 of item 9. CInt raises an exception when the converted hex value
                ' does not fit in an Integer.
                Dim TblRadioConfig As Types.IdbItem = objTier.CurrentProvider.Items(9)
                TblRadioConfig.Fields("DSDBM_DATA_APCO_CAI_CCDI_SAP").ValueLong(1) = CInt(ConvertHexToNumeric(TblRadioConfig.Fields("DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX").ValueString(1)))
                TblRadioConfig = Nothing

            Case MapID.CHANNEL_BIRDIE_CHANNEL_LM
                gobjLocalTier.Channels.SetIsBirdieChannel(Provider, strItem, lngRecordNr)

            Case MapID.TRUNKED_CHAN_ID_LIST_FREQUENCY_SET
                gobjLocalTier.TrunkedNetwork.SetChannelIDListFrequencies(Provider, lngRecordNr)

            Case MapID.KMF_PROFILE_NO_MIGRATION
                'This mapping is only responsible for allowing "no migration" value choice for KMF Profile in Channel Profile

            Case MapID.DMO_MODE_FORCES_TX_ONLY_MODE
                'this mapping occurs only when the DMO mode setting is changed.  This then triggers a Low Level Event to
                'Layer 2.  Layer 2 recognises the Low Level Event and then calls the appropriate AddRecord function

            Case MapID.RF_TX_ONLY_INPUT
                'this mapping occurs only when the RF TX Only mode setting is changed.  This then triggers a Low Level Event to
                'Layer 2.  Layer 2 recognises the Low Level Event and then calls the appropriate AddRecord function

            Case MapID.REPEATER_INPUT_FREQ
                gobjLocalTier.RepeaterNetwork.SetRepeaterChannelFrequencies(Provider, lngRecordNr)

            Case MapID.REPEATER_SET_NAC_REUSE
                gobjLocalTier.RepeaterNetwork.SetRepeatOnNAC(objTier, lngRecordNr)

            Case MapID.PIO_ACTION_BUTTON_AFFECTS
                ' Only the item key is passed, so the handler works without a record number.
                gobjLocalTier.ProgIO.SetActionParameters9000(Provider, strItem)

            Case MapID.PIO_DIGITAL_IO_LM

            Case MapID.PIO_DIGITAL_IO_PIN_NAME_TF

            Case MapID.PIO_DIGITAL_IO_AFFECTS_1
                gobjLocalTier.ProgIO.SetDigitalIO(Provider)

            Case MapID.PIO_ACTION_BUTTON_AFFECTS_1
                gobjLocalTier.ProgIO.SetActionParameters(objTier, Provider, strItem)

            Case MapID.PIO_BCD_EVENTS
                gobjLocalTier.ProgIO.SetBCDEvents(objTier)

            Case MapID.PIO_HOOK_SWITCH_12_LM
                'this mapping is still required for the PIO to correctly save

            Case MapID.PIO_HOOK_SWITCH_24_LM
                'this mapping is still required for the PIO to correctly save

            Case MapID.PIO_AUDIO_IO_AFFECTS
                gobjLocalTier.ProgIO.SetAudioIO(Provider)

            Case MapID.CHANNEL_PROFILE_PHONE_CALL_LIST_LM

            Case MapID.SCANGROUP_WCAI_PRIORITY_CHANNEL_XFM
                gobjLocalTier.ScanGroups.SetChannelIndex(objTier, Provider, strItem, lngRecordNr)

            Case MapID.CONTROL_CHANNELS_LIST_LM_TF
                gobjLocalTier.ControlChannelLists.SetControlChannelFrequencies(Provider, lngRecordNr)

            ' These mapping IDs need no save work, but TransformToUI has handlers for most of
            ' them. Listing them here makes them return True instead of False.
            Case MapID.NETWORK_WCAI_NT_PROTOCOL_SET, MapID.TM9000_NETWORK_PROFILE_KEYS, MapID.CONVENTIONAL_INDIVIDUAL_UNIT_KEY_LABELS, MapID.NETWORK_INHIBIT_ID_DIV, MapID.USER_DATA_ENCRYPT_KEY

            Case MapID.TRUNKED_NETWORK_VIRTUAL_LIST_FROM_COMPONENTS_LM
                gobjLocalTier.TrunkedNetwork.SaveVirtualFields(Provider, lngRecordNr)

            Case MapID.CONVENTIONAL_NETWORK_KEY_LABELS, MapID.CONVENTIONAL_INDIVIDUAL_UNIT_ALIAS

            Case MapID.KMF_PROFILE_SET

            Case MapID.TRUNKED_VIRTUAL_TYPE_II_SITE_SET

            Case MapID.CAI_DESTINATION_ADDRESS_ID
                gobjLocalTier.Data.TransformDestAddressFromUI(objTier)

            Case MapID.NETWORK_WCAI_AVAILABLE

            Case MapID.CHANNEL_ADD_DELETE_INHIBIT_ID
                gobjLocalTier.Encryption.SetDemoKeyIdHex(objTier, lngRecordNr)

            Case MapID.NETWORK_WCAI_PROTOCOL_BACKGROUND_SCAN

            Case MapID.NETWORK_INHIBIT_ID_LIST

            Case MapID.KMF_ADDRESS_TF
                gobjLocalTier.KMFProfiles.SetKMFIPAddress(Provider, lngRecordNr)

            Case MapID.CAI_IP_ADDRESS
                gobjLocalTier.ChannelProfile.SetCAIIPAdress(Provider, lngRecordNr)

            Case MapID.PPP_IP_ADDRESS_TO_DB
                gobjLocalTier.Ppp.MapPppIpAddressToDatabase(objTier)

            Case MapID.MDT_IP_ADDRESS_TO_DB
                gobjLocalTier.Ppp.MapMdtIpAddressToDatabase(objTier)

            Case Else
                ' Unlisted mapping IDs report False, so the caller knows this module did not
                ' handle the field.
                blnContinue = False

        End Select

        Return blnContinue

    End Function
End Module
