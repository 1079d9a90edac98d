''' <summary>
''' Sends a field to the routine that writes its screen value into the radio data, chosen by the
''' field's MappingID.
''' </summary>
Module modTransformFromUI

    ''' <summary>
    ''' Inspects the MappingID property of the passed field.  If a transformation is available, initiate the change
    ''' </summary>
    ''' <param name="objTier">(input) table being used</param>
    ''' <param name="provider">(input) connection to the data</param>
    ''' <param name="objField">(input) Field being considered</param>
    ''' <param name="RecordNr">(input) Record number if table is partitioned</param>
    ''' <returns>Boolean to indicate a transformation was performed  </returns>
    Public Function TransformFromUI(ByVal objTier As Types.Itier, ByVal provider As Types.Iprovider, ByVal objField As Types.IdbField, ByVal RecordNr As Integer) As Boolean
        ' Builds the key as "ItemID.FieldName". For example, ItemID 29 and FieldName "SelcallID"
        ' give "29.SelcallID", the same form used for the provider.Field lookup below.
        Dim entry As String = objField.ItemID & "." & objField.FieldName

        ' Every listed mapping reports True, including those whose Case has no body. Only the Case
        ' Else path returns False.
        TransformFromUI = True

        ' VB Case blocks do not fall through. An empty Case such as CHANNEL_NAME therefore changes
        ' nothing but still counts as handled.
        Select Case objField.MappingID
            Case eMapped.CHANNEL_TX_FREQ_10HZ
                SetTxFrequency(provider, objField, RecordNr)
            Case eMapped.CHANNEL_RX_FREQ_10HZ
                SetRxFrequency(provider, objField, RecordNr)
            Case eMapped.DATA_XON_XOFF
                SetXonXoff(provider, entry, RecordNr)
            Case eMapped.NETWORK_ID
                SetSystemID(provider, entry, RecordNr)
            Case eMapped.CHANNEL_IS_BIRDIE_CHANNEL
                SetIsBirdieChannel(provider, objField, RecordNr)
            Case eMapped.CHANNEL_NETWORK_ID
                SetChannelNetworkID(provider, objField, RecordNr)
            Case eMapped.CHANNEL_NAME
            Case eMapped.SELCALL_FREQUENCIES
                SetToneSet(provider, entry, RecordNr)
            Case eMapped.SELCALL_CUSTOM_FREQ
                SetCustomFrequencies(provider, entry, RecordNr)
            Case eMapped.GENERATE_PTT_EDGE    'need to store for reversal code
                SetGeneratePTT(provider)
            Case eMapped.SEL_FORMAT
                SetSelcallFormat(provider, entry, RecordNr)
            Case eMapped.SELCALL_TONE
                SetSelcallTone(provider, objField, RecordNr)
            Case eMapped.FFB_UNFILTERED_REFER
                SortFixedFormatPresets(provider)
            Case eMapped.CHANNELPRESET_SELCALL_INDEX
                SetPresetSelcallIndex(provider, objField, RecordNr)
            Case eMapped.CTRL_STS_VALUE
                SetControlStatusValue(provider, entry, RecordNr)
            Case eMapped.CTRL_STS_GENERATE
            Case eMapped.CTRL_STS_REPEATER_CONTROL_ON_RX_DATA
                SetGenerateControlStatus(provider, entry, RecordNr)
            Case eMapped.USERBUTTON_PARM
                SetActionParameters(objTier, provider, entry, RecordNr)
            Case eMapped.USERBUTTON_GENERATE
            Case eMapped.DIGITAL_IO
                SetDigitalIO(objTier, provider)
            Case eMapped.FREE_FORMAT_SEQUENCE
                SetFreeFormatFields(provider, RecordNr)
            Case eMapped.FREE_FORMAT_ITEM
            Case eMapped.CHANNEL_BAND
                SetBand(provider, entry, RecordNr)
            Case eMapped.PO_GENERATE_MICGAIN
                SetGenerateMicGain(provider)
            Case eMapped.SELCALL_ID_EXCEPT_99
                ' Copies the value straight across for the same record with no conversion.
                ' TransformToUI copies it back the same way.
                provider.Field("29.SelcallID").ValueLong(RecordNr) = objField.ValueLong(RecordNr)
            Case eMapped.SELCALL_ALERT_DURATION
                SetAlertDuration(provider, RecordNr)
            Case eMapped.SELCALL_ALERT_TYPE
                SetAlertType(provider, RecordNr)
            Case eMapped.NETWORK_SIGNALLING_ID
                SetNetworkSignallingID(provider, entry, RecordNr)
            ' This mapping is accepted with no write here. TransformToUI does act on it when
            ' reading.
            Case eMapped.SIGNALLING_TRANSMITTED_EXCEPT_99
            Case eMapped.SIGNALLING_ON_PTT_RELEASE
                SetSignallingOnPTTRelease(provider, entry, RecordNr)
            Case eMapped.POSITION_ON_PTT
                SetGPSPosOnPTT(provider, entry, RecordNr)
            Case eMapped.DATA_IDENTITY_EXCEPT_99
                SetDataIdentity(provider, entry, RecordNr)
            Case eMapped.CHANNEL_NOT_COMPANDED
                SetCompanding(provider, RecordNr)
            Case eMapped.PA_TIMER_VALUE
                SetPATimer(provider)
            Case eMapped.SELCALL_FROM_CAI_GROUP_CALL
                SetChannelPreset(provider, entry, RecordNr)
            Case eMapped.TONE_FREQUENCIES
                SetToneFrequencies(provider, RecordNr)
            Case eMapped.TONE_PRESET_ID
            Case eMapped.NETWORK_TX_CYCLING_BEGIN
                SetTxCyclingBegin(provider, entry, RecordNr)
            Case eMapped.NETWORK_TX_CYCLING_END
                SetTxCyclingEnd(provider, entry, RecordNr)
            Case eMapped.DATA_CALLER_ID_CODE_PLUG
                SetCCDICallerID(provider, entry, RecordNr)
            Case eMapped.NETWORK_AUTO_OVERBEEP
                SetAutoOverBeep(provider, entry, RecordNr)
            Case eMapped.SELCALL_ENC_CALLER_ID
                CopyCallerIDEncode(provider, entry, RecordNr)
            Case Else
                ' Unlisted mappings return False so the caller knows no transformation was done
                ' for this field.
                Return False
        End Select

    End Function

End Module
