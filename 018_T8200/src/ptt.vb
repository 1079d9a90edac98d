Option Explicit On
Option Strict On
Option Infer On


Imports Types
Imports XpaCore


Public Class Ptt

    Public Overridable Sub NotifyBlueToothPttNotAvailable(tier As Itier, sourceProvider As Iprovider, destinationProvider As Iprovider)
        ResetMicSourceOnTierTransfer(tier, sourceProvider, destinationProvider, cpcmac_micIdentity_t.CPCMAC_BT_MIC, TerminalSupportSoftwareResources.Properties.Resources.BlueToothPttSettingsWillBeDefaulted)
    End Sub

    Public Overridable Sub NotifyInternalOptionPttNotAvailable(tier As Itier, sourceProvider As Iprovider, destinationProvider As Iprovider)
        ResetMicSourceOnTierTransfer(tier, sourceProvider, destinationProvider, cpcmac_micIdentity_t.CPCMAC_INTERNAL_OPTIONS_MIC, TerminalSupportSoftwareResources.Properties.Resources.InternalOptionsPttSettingsWillBeDefaulted)
        ResetEmergencyMicSourceOnTierTransfer(tier, sourceProvider, destinationProvider, uicmem_emergencyAudioSrc_t.UICMEM_INTERNAL_OPTIONS_MIC, TerminalSupportSoftwareResources.Properties.Resources.EmergencyMicWillBeDefaulted)
    End Sub

    Private Sub ResetEmergencyMicSourceOnTierTransfer(tier As Itier, sourceProvider As Iprovider, destinationProvider As Iprovider, value As uicmem_emergencyAudioSrc_t, message As String)
        Dim sourceEmergencyMic As IdbField = sourceProvider.torsoPartition.Items(PmId.pmUicmem).Fields("CovertMicFitted")
        ' Both the head and torso copies of CovertMicFitted are reset together so the two
        ' partitions do not disagree.
        If sourceEmergencyMic.ValueLong() = value Then
            tier.Messenger.MsgBox(message, MsgBoxStyle.Information)
            destinationProvider.headPartition.Items(PmId.pmUicmem).Fields("CovertMicFitted").ResetToDefault(1)
            destinationProvider.torsoPartition.Items(PmId.pmUicmem).Fields("CovertMicFitted").ResetToDefault(1)
        End If
    End Sub

    Private Sub ResetMicSourceOnTierTransfer(tier As Itier, sourceProvider As Iprovider, destinationProvider As Iprovider, value As cpcmac_micIdentity_t, message As String)
        ' Matches are read from the source's internal cpcmac item, but values are written to the
        ' destination's ordinary cpcmac item.
        Dim sourceTapConfigItem As IdbItem = sourceProvider.torsoPartition.Items(PmId.pmGartenoCpcmacInternal)
        Dim destinationTapConfigItem As IdbItem = destinationProvider.torsoPartition.Items(PmId.pmGartenoCpcmac)
        Dim audioIoItem As IdbItem = destinationProvider.torsoPartition.Items(PmId.pmAudioIo)
        ' One flag for all three selects, so the user gets at most one message however many
        ' selects matched.
        Dim madeChange = False

        If sourceTapConfigItem.Fields("MicSelect1").ValueLong() = value Then
            madeChange = True
            ' Each MicSelect n takes the default of AudioIOMicSource record n+1, so MicSelect1
            ' uses record 2, MicSelect2 uses 3 and MicSelect3 uses 4.
            destinationTapConfigItem.Fields("MicSelect1").ValueLong() = CInt(audioIoItem.Fields("AudioIOMicSource").DefaultRecordValue(2))
        End If
        If sourceTapConfigItem.Fields("MicSelect2").ValueLong() = value Then
            madeChange = True
            destinationTapConfigItem.Fields("MicSelect2").ValueLong() = CInt(audioIoItem.Fields("AudioIOMicSource").DefaultRecordValue(3))
        End If
        If sourceTapConfigItem.Fields("MicSelect3").ValueLong() = value Then
            'This does not handle the Car Desk Remote (CDR), but if we get a request for that later, then we can handle it then,
            '  because the CDR does not exist in P25.
            If IsMobileTier(destinationProvider.TierName) Then
                madeChange = True
            End If
            ' MicSelect3 is reset whenever the source matched, but the notice is only counted for
            ' mobile destination tiers; for other tiers this reset happens without a message.
            destinationTapConfigItem.Fields("MicSelect3").ValueLong() = CInt(audioIoItem.Fields("AudioIOMicSource").DefaultRecordValue(4))
        End If

        If madeChange Then
            tier.Messenger.MsgBox(message, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' The backwards-compatibility paths reset AudioIO mic source records, not the cpcmac mic
    ''' selects used on tier transfer.
    ''' </summary>
    Public Sub BackwardsCompatibilityRemoveBluetoothAudioSource(tier As Itier, sourceProvider As Iprovider, destinationProvider As Iprovider)
        BackwardsCompatibilitySetAudioSourceToDefault(tier, sourceProvider, destinationProvider, cpcmac_micIdentity_t.CPCMAC_BT_MIC, TerminalSupportSoftwareResources.Properties.Resources.BlueToothPttSettingsWillBeDefaulted)
    End Sub

    Public Sub BackwardsCompatibilityRemoveInternalOptionsAudioSource(tier As Itier, sourceProvider As Iprovider, destinationProvider As Iprovider)
        BackwardsCompatibilitySetAudioSourceToDefault(tier, sourceProvider, destinationProvider, cpcmac_micIdentity_t.CPCMAC_INTERNAL_OPTIONS_MIC, TerminalSupportSoftwareResources.Properties.Resources.InternalOptionsPttSettingsWillBeDefaulted)
        BackwardsCompatibilitySetEmergencyAudioSourceToDefault(tier, sourceProvider, destinationProvider, uicmem_emergencyAudioSrc_t.UICMEM_INTERNAL_OPTIONS_MIC, TerminalSupportSoftwareResources.Properties.Resources.EmergencyMicWillBeDefaulted)
    End Sub

    Private Sub BackwardsCompatibilitySetEmergencyAudioSourceToDefault(tier As Itier, sourceProvider As Iprovider, destinationProvider As Iprovider, value As uicmem_emergencyAudioSrc_t, message As String)
        ' Unlike the tier-transfer variant, the value checked here is the destination's torso
        ' value.
        Dim sourceEmergencyMic As IdbField = destinationProvider.torsoPartition.Items(PmId.pmUicmem).Fields("CovertMicFitted")
        If sourceEmergencyMic.ValueLong() = value Then
            tier.Messenger.MsgBox(message, MsgBoxStyle.Information)
            destinationProvider.headPartition.Items(PmId.pmUicmem).Fields("CovertMicFitted").ResetToDefault(1)
            destinationProvider.torsoPartition.Items(PmId.pmUicmem).Fields("CovertMicFitted").ResetToDefault(1)
        End If
    End Sub

    Private Sub BackwardsCompatibilitySetAudioSourceToDefault(tier As Itier, sourceProvider As Iprovider, destinationProvider As Iprovider, value As cpcmac_micIdentity_t, message As String)
        Dim audioIOSources() As Integer
        Dim sourceAudioIOTapConfigItem As IdbItem = sourceProvider.torsoPartition.Items(PmId.pmAudioIo)

        ' Only the records whose mic source equals value are reset, each to its own record
        ' default; the message is shown once, before the loop.
        If sourceAudioIOTapConfigItem.Fields("AudioIOMicSource").FindMatchesLong(CInt(value), audioIOSources) Then
            tier.Messenger.MsgBox(message, MsgBoxStyle.Information)

            Dim destinationTapConfigItem As IdbField = destinationProvider.torsoPartition.Items(PmId.pmAudioIo).Fields("AudioIOMicSource")
            Dim line As Integer

            ' Record numbers found in the source item are applied to the destination item, so both
            ' must share the same record numbering.
            For Each line In audioIOSources
                destinationTapConfigItem.ValueLong(line) = CInt(destinationTapConfigItem.DefaultRecordValue(line))
            Next line
        End If

    End Sub

    Public Overridable Sub BackwardsCompatabilityAddSrcTapConfig4(objDestProvider As Iprovider)
        Dim recordNumber As Integer

        If Not objDestProvider.Items.Exists(PmId.pmAudioIo) Then
            Exit Sub
        End If

        Dim tap As IdbItem = objDestProvider.torsoPartition.Items(PmId.pmAudioIo)

        ' Only a count of exactly three gets a record added, so calling this again does not add a
        ' fifth; any other count is left alone.
        If tap.RecordCount = 3 Then
            ' The new record gets an empty label and the radio tap output type.
            recordNumber = tap.AddRecord()
            tap.Fields("AudioIOLabel").ValueString(recordNumber) = String.Empty
            tap.Fields("AudioIOTapOutType").ValueLong(recordNumber) = CInt(audTapOutType_t.audTapOutType_radioTap)
        End If
    End Sub

    Public Overridable Sub BackwardsCompatabilityRemoveSrcTapConfig4(objDestProvider As Iprovider)
        Dim recordNumber As Integer

        If Not objDestProvider.Items.Exists(PmId.pmAudioIo) Then
            Exit Sub
        End If

        Dim tap As IdbItem = objDestProvider.torsoPartition.Items(PmId.pmAudioIo)

        ' Only a count of exactly four is trimmed, by deleting record 4.
        If tap.RecordCount = 4 Then
            tap.DeleteRecord(4)
        End If

        ' remove any references to lineout 4
        Dim padConfig As IdbItem = objDestProvider.headPartition.Items(PmId.pmPadConfig)
        Dim field As IdbField = padConfig.Fields("MicSelect")

        ' This runs whether or not a record was deleted, so pad mic selects of 3 become 1 in every
        ' case.
        For Each recordNumber In field.RecordNumbers()
            If field.ValueLong(recordNumber) = 3 Then
                field.ValueLong(recordNumber) = 1
            End If
        Next recordNumber
    End Sub

    ''' <summary>
    ''' Add MCP PTT as a function key
    ''' </summary>
    Public Overridable Sub GetRawFunctionKeyActionForExternalPTT1(functionKeyField As IdbField, opMode As rdclcm_uiOpMode_t, uiAction As Integer,
                                               functionKeyData() As CommonTier.FunctionKeyRawData, functionKey As clsKeySettingsBase)

        ' Entry 1 holds the plain PTT1 action and entry 0 the MCP variant; both take the same
        ' label, and the array needs at least two entries.
        functionKeyData(1).actionType = rdclcm_proxyActionType_t.ACTION_TYPE_TORSO
        functionKeyData(1).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_EXTERNAL_PTT_1_UP
        functionKeyData(1).Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)(uiAction)

        functionKeyData(0).actionType = rdclcm_proxyActionType_t.ACTION_TYPE_TORSO
        functionKeyData(0).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_EXTERNAL_PTT_1_DOWN
        functionKeyData(0).Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)(uiAction)
    End Sub

    ''' <summary>
    ''' Get the raw function key actions for programmable PTT
    ''' </summary>
    Public Overridable Sub GetRawFunctionKeyActionForProgrammablePtt(functionKeyField As IdbField, opMode As rdclcm_uiOpMode_t, uiAction As Integer,
                                               functionKeyData() As CommonTier.FunctionKeyRawData, functionKey As clsKeySettingsBase)

        ' Entry 1 holds the PTT action and entry 0 the non-PTT action, both with the same label.
        functionKeyData(1).actionType = rdclcm_proxyActionType_t.ACTION_TYPE_TORSO
        functionKeyData(1).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_PROGRAMMABLE_PTT_UP
        functionKeyData(1).Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)(uiAction)

        functionKeyData(0).actionType = rdclcm_proxyActionType_t.ACTION_TYPE_TORSO
        functionKeyData(0).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_PROGRAMMABLE_PTT_DOWN
        functionKeyData(0).Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)(uiAction)
    End Sub

End Class
