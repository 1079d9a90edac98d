''' <summary>
''' Reads radio data back into the screen field for each MappingID. This mirrors TransformFromUI.
''' </summary>
Module modTransformToUI

    ''' <summary>
    ''' Inspects the MappingID property of the passed field.  If a transformation is available, initiate the retrieval 
    ''' so the field gets updated with the xpr data.
    ''' </summary> 
    ''' <param name="objTier">(input) table being used</param>
    ''' <param name="provider">(input) connection to the data</param>
    ''' <param name="objField">(input) Field being considered</param>
    ''' <param name="RecordNr">(input) Record number if table is partitioned</param>
    ''' <returns>Boolean to indicate a transformation was performed  </returns>
    Public Function TransformToUI(ByVal objTier As Types.Itier, ByVal provider As Types.Iprovider, ByVal objField As Types.IdbField, ByVal RecordNr As Integer) As Boolean
        Dim entry As String = ""
        ' Because it is Static, one instance is kept across all calls to this function. It is
        ' created on the first call.
        Static progIO As clsProgrammableIODefinitions

        ' This runs before the dispatch and on every call, whatever the field's MappingID, so the
        ' tier has its pin and action definitions before any mapping reads them.
        If progIO Is Nothing Then
            progIO = New clsProgrammableIODefinitions()
        End If
        progIO.InitialiseProgrammableIODefinitions(objTier)

        ' As in TransformFromUI, every listed mapping returns True, including empty Case blocks.
        ' Only Case Else returns False.
        TransformToUI = True
        entry = objField.ItemID & "." & objField.FieldName
        Select Case objField.MappingID
            Case eMapped.CHANNEL_TX_FREQ_10HZ
                GetTxFrequency(provider, entry, RecordNr)
            Case eMapped.CHANNEL_RX_FREQ_10HZ
                GetRxFrequency(provider, entry, RecordNr)
            Case eMapped.DATA_XON_XOFF
                GetXonXoff(provider, entry, RecordNr)
            Case eMapped.NETWORK_ID
                GetSystemID(provider, entry, RecordNr)
                ' The network ID name field is set only after GetSystemID has loaded the ID for
                ' this record.
                SetNetworkIdNameFieldValue(provider, RecordNr)
            Case eMapped.CHANNEL_IS_BIRDIE_CHANNEL
            Case eMapped.CHANNEL_NETWORK_ID
                GetChannelNetworkID(provider, entry, RecordNr)
            Case eMapped.CHANNEL_NAME
            Case eMapped.SELCALL_FREQUENCIES
                GetToneSet(provider, entry, RecordNr)
            Case eMapped.SELCALL_CUSTOM_FREQ
                GetCustomFrequencies(provider, entry, RecordNr)
            Case eMapped.GENERATE_PTT_EDGE    'need to store for reversal code
                GetGeneratePTT(provider)
            Case eMapped.SEL_FORMAT
                GetSelcallFormat(provider, entry, RecordNr)
            Case eMapped.SELCALL_TONE
                GetSelcallTone(provider, entry, RecordNr)
            ' Empty Case blocks do not fall through in VB. These mappings are accepted with
            ' nothing read back.
            Case eMapped.SELCALL_SING_INDEX_3TONE
            Case eMapped.SELCALL_SING_INDEX_2TONE
            Case eMapped.FFB_UNFILTERED_REFER
                GetUnfilteredGridData(objTier, provider)
            Case eMapped.CHANNELPRESET_SELCALL_INDEX
                GetPresetSelcallIndex(provider, entry, RecordNr)
            Case eMapped.CTRL_STS_GENERATE
                GetGenerateControlStatus(provider, entry, RecordNr)
            Case eMapped.CTRL_STS_VALUE
                GetControlStatusValue(provider, entry, RecordNr)
            Case eMapped.CTRL_STS_REPEATER_CONTROL_ON_RX_DATA
            Case eMapped.USERBUTTON_PARM
                GetActionParameters(provider, entry, RecordNr)
            Case eMapped.USERBUTTON_GENERATE
            Case eMapped.DIGITAL_IO
                ' Pin names are loaded before the pin values, in this order.
                GetDigitalIOPinNames(objTier, provider)
                GetDigitalIO(objTier, provider)
            Case eMapped.FREE_FORMAT_SEQUENCE
                GetFreeFormatSequence(provider, RecordNr)
            Case eMapped.FREE_FORMAT_ITEM
            Case eMapped.CHANNEL_BAND
                GetBand(provider, entry, RecordNr)
            Case eMapped.PO_GENERATE_MICGAIN
                GetGenerateMicGain(provider)
            Case eMapped.SELCALL_ID_EXCEPT_99
                ' This is the reverse of the direct copy in TransformFromUI: the same record is
                ' copied with no conversion.
                objField.ValueLong(RecordNr) = provider.Field("29.SelcallID").ValueLong(RecordNr)
            Case eMapped.SELCALL_ALERT_DURATION
                GetAlertDuration(provider, RecordNr)
            Case eMapped.SELCALL_ALERT_TYPE
                GetAlertType(provider, RecordNr)
            Case eMapped.NETWORK_SIGNALLING_ID
                GetNetworkSignallingID(provider, entry, RecordNr)
            ' Only the read direction acts on this mapping. TransformFromUI has an empty Case for
            ' it.
            Case eMapped.SIGNALLING_TRANSMITTED_EXCEPT_99
                GenerateRecCallAudInd(provider)
            Case eMapped.SIGNALLING_ON_PTT_RELEASE
                GetSignallingOnPTTRelease(provider, entry, RecordNr)
            Case eMapped.POSITION_ON_PTT
                GetGPSPosOnPTT(provider, entry, RecordNr)
            Case eMapped.DATA_IDENTITY_EXCEPT_99
                GetDataIdentity(provider, entry, RecordNr)
            Case eMapped.CHANNEL_NOT_COMPANDED
                GetCompanding(provider, RecordNr)
            Case eMapped.PA_TIMER_VALUE
                GetPATimer(provider)
            Case eMapped.SELCALL_FROM_CAI_GROUP_CALL
                GetChannelPreset(provider, entry, RecordNr)
            Case eMapped.TONE_FREQUENCIES
                GetToneFrequencies(provider, entry, RecordNr)
            Case eMapped.TONE_PRESET_ID
            Case eMapped.NETWORK_TX_CYCLING_BEGIN
                GetTxCyclingBegin(provider, entry, RecordNr)
            Case eMapped.NETWORK_TX_CYCLING_END
                GetTxCyclingEnd(provider, entry, RecordNr)
            Case eMapped.DATA_CALLER_ID_CODE_PLUG
                GetCCDICallerID(provider, entry, RecordNr)
            Case eMapped.NETWORK_AUTO_OVERBEEP
                GetAutoOverBeep(provider, entry, RecordNr)
            ' TransformFromUI copies this caller ID on write, but nothing is read back here. The
            ' call still reports True.
            Case eMapped.SELCALL_ENC_CALLER_ID
            Case Else
                ' Unlisted mappings return False and leave the field unchanged.
                Return False
        End Select
    End Function

End Module
