Option Strict Off
Option Explicit On

Imports DorteTia.VB6Library.VB6Methods
Imports XpaCore
Imports Types

Module modvalT9000FieldValidation
    ''' <summary>
    ''' Checks one field change against related fields and returns False to reject it. Cases that
    ''' never set TestBln accept the change, and Return False leaves at once, so later steps in that
    ''' case do not run.
    ''' </summary>
    Public Function ValidatingByUIID(ByVal uiid As String, ByRef value As Object, ByVal recordNr As Integer, ByVal tier As Types.Itier) As Boolean
        Dim MsgTxt As String = String.Empty
        Dim NewValue As Integer
        Dim FilGrid As Integer
        Dim IsValid As Boolean
        Dim SIDsLst As New List(Of String)
        Dim Test As String = String.Empty
        Dim Test1 As String = String.Empty
        Dim TmpStr As String = String.Empty
        Dim TestBln As Boolean

        TestBln = True
        With tier.CurrentProvider
            ' FilGrid is the record number of the current network. Network-wide fields such as
            ' EmergencyEnabled, EmCalloutType and 21.TxDurationTimingEnabled are read or written
            ' at this record, not at recordNr.
            FilGrid = .Field("CurrentNetworkNr").ValueLong(1)
            ' uiid is upper-cased before matching, so every Case label must be written in upper
            ' case. UCase("...") labels meet this too.
            Select Case UCase$(uiid)

                Case Is = "AUTOACKTYPE"
                    ValidateAutoAckType(tier, uiid, value, recordNr)

                Case Is = "INVALIDCALLRESET_T9K"
                    ' Invalid call reset and third tone reset are exclusive. On Yes, third tone
                    ' reset is cleared; on No, the change is rejected.
                    If value = dsdbm_enable_t.DSDBM_ENABLED Then
                        If .Field("ThirdToneReset_t9k").ValueLong(recordNr) = 1 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.ThirdToneResetCanNotBeUsedWithThisOptionAndWillBeUntickedIfYouContinueDoYouWantToContinue
                            If tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then Return False
                            .Field("ThirdToneReset_t9k").ValueLong(recordNr) = 0
                        End If
                    End If
                Case UCase("CurrentDTMFNr")
                    .Field("CurrentDTMFNr").ValueLong(1) = value
                    ' The chosen DTMF record is stored in record 1. The preset grid is then
                    ' filtered by that record's signalling system ID.
                    NewValue = .Field("DTMFNetworkSigSystemID").ValueLong(value)
                    GetPresetFilteredGrid(tier, NewValue)

                Case Is = "SIGNALLINGONPTTRELEASE_T9K"
                    TestBln = ValidateSignallingOnPTTRelease(tier, uiid, value, recordNr)

                Case Is = "SIGNALLINGONPTTPRESS_T9K"
                    TestBln = ValidateSignallingOnPTTPress(tier, value, FilGrid)

                Case "CHANNELANR"           'deal with ANC and Compand crossrefs
                    ' Automatic noise reduction and companding are exclusive for a channel. Yes
                    ' turns the other one off, and No rejects the change.
                    If value = dsdbm_enable_t.DSDBM_ENABLED Then
                        If .Field("ChannelCompanding").ValueLong(recordNr) = 1 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.AutomaticNoiseReductionAndCompandingCanNotBeEnabledAtTheSameTimeIfYouProceedCompandingWillBeTurnedOf
                            If tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                                .Field("ChannelCompanding").ValueLong(recordNr) = 0
                            Else
                                Return False
                            End If
                        End If
                    End If

                Case Is = "CHANNELCOMPANDING"
                    ' This mirrors the ChannelANR case, with the roles swapped.
                    If value = dsdbm_enable_t.DSDBM_ENABLED Then
                        If .Field("ChannelANR").ValueLong(recordNr) = 1 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.AutomaticNoiseReductionAndCompandingCanNotBeEnabledAtTheSameTimeIfYouProceedAutomaticNoiseReductionW
                            If tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                                .Field("ChannelANR").ValueLong(recordNr) = 0
                            Else
                                Return False
                            End If
                        End If
                    End If

                Case "DTMFEMERGSEQUENCE", "DTMFANISEQUENCE"
                    ' A failed sequence check rejects the change at once.
                    If Not ValidateDTMFSequence(tier, uiid, recordNr, value) Then Return False

                Case "DATAPOWERUPSTATE"     'cross-reference type field with previously defined field (if unlocked)
                    ' Power-up state 1 needs DataOptionsEnabled, and 2 needs the THSD modem. Other
                    ' values are accepted without a check.
                    If CInt(value) = 1 Then   'SDM
                        If .Field("DataOptionsEnabled").ValueLong(recordNr) = 0 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.YouMayOnlyChooseFfskTransparentModeAsThePowerupStateWhenTransparentModeIsEnabled
                            tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    ElseIf CInt(value) = 2 Then 'THSD
                        If .Field("DataTHSDModemEnabled").ValueLong(recordNr) = 0 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.YouMayOnlyChooseThsdAsThePowerupStateWhenTheThsdModemIsEnabled
                            tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If
                Case "DATAOPTIONSENABLED"
                    If value = dsdbm_enable_t.DSDBM_DISABLED Then
                        ' Both checks come before any field is written, so a rejection here leaves
                        ' every dependent field untouched.
                        If .Field("DataSDMOptionsEnabled").ValueLong(1) = 0 AndAlso .Field("MuteOnFFSKReceiving").ValueLong(1) = 1 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.FfskToneBlankingRequiresTheSdmOptionToBeEnabledOrTheTransparentModeOptionToBeEnabled
                            tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                        If .Field("DataTHSDModemEnabled").ValueLong(1) = 1 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.ThsdModemRequiresTransparentModeToBeEnabledIfYouProceedTheThsdModemWillBeDeactivatedDoYouWishToProce
                            If tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                Return False
                            Else
                                ' Re-enters this function for the THSD field so its own clean-up
                                ' runs before the modem flag is cleared: a power-up state of 2 is
                                ' reset to 0. If that nested check fails, this change is rejected
                                ' too.
                                If ValidatingByUIID("DataTHSDModemEnabled", dsdbm_enable_t.DSDBM_DISABLED, recordNr, tier) = False Then Return False
                                .Field("DataTHSDModemEnabled").ValueLong(recordNr) = 0
                            End If
                        End If
                        ' Disabling transparent mode always clears the THSD modem, resets a
                        ' power-up state of 1 to 0, clears DataIgnoreEsc and restores the UART
                        ' write delay default.
                        .Field("DataTHSDModemEnabled").ValueLong(recordNr) = 0
                        If .Field("DataPowerupState").ValueLong(recordNr) = 1 Then
                            .Field("DataPowerupState").ValueLong(recordNr) = 0
                        End If
                        .Field("DataIgnoreEsc").ValueLong(recordNr) = 0
                        .Field("DSDBM_DATA_UART_WRITE_DELAY").ResetToDefault(recordNr)    'JD04.59.19
                    End If
                Case "DATATHSDMODEMENABLED"                                    'JD04.03.79
                    If value = dsdbm_enable_t.DSDBM_DISABLED Then
                        ' With the modem off, a power-up state of 2 cannot stay, so it falls back
                        ' to 0.
                        If .Field("DataPowerupState").ValueLong(recordNr) = 2 Then
                            .Field("DataPowerupState").ValueLong(recordNr) = 0
                        End If
                    End If

                Case "EMERGENCYENABLED" 'SIG00067863
                    If ValidateEmergencyEnabled(tier, uiid, value, recordNr) = False Then
                        Return False
                    End If

                Case "EMCYCLINGANI"
                    TestBln = ValidateEmergencyANIEnabled(tier, uiid, value, recordNr)

                Case Is = "FREEFORMSEQUENCE5" 'JD33.43
                    TestBln = ValidateANISequence(tier, uiid, value, recordNr)

                Case Is = "REPEATTONE"
                    ' The repeat tone and group tone must differ. The GroupTone case checks the
                    ' same rule the other way round, before any deeper validation.
                    If .Field("GroupTone").ValueLong(recordNr) = CInt(value) Then
                        MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotMakeTheRepeatToneValueTheSameAsTheGroupTone
                        tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                    TestBln = RepeatToneValidation(tier, value, recordNr)

                Case Is = "PTTTRANSMISSIONTYPE1_T9K"
                    TestBln = ValidatePTTTransmissionType(tier, uiid, CType(value, Integer), recordNr)
                    If TestBln Then
                        ' The mic-on-hook inhibit for the matching PTT is cleared only after a
                        ' successful check and only when the new type is 0. The same holds for PTT
                        ' 2 and 3.
                        If value = 0 Then
                            .Field("PTTInhibitedByMicOnHook1_t9k").ValueLong(recordNr) = 0
                        End If
                    End If

                Case Is = "PTTTRANSMISSIONTYPE2_T9K"
                    TestBln = ValidatePTTTransmissionType(tier, uiid, CType(value, Integer), recordNr)
                    If TestBln Then
                        If value = 0 Then
                            .Field("PTTInhibitedByMicOnHook2_t9k").ValueLong(recordNr) = 0
                        End If
                    End If

                Case Is = "PTTTRANSMISSIONTYPE3_T9K"
                    TestBln = ValidatePTTTransmissionType(tier, uiid, CType(value, Integer), recordNr)
                    If TestBln Then
                        If value = 0 Then
                            .Field("PTTInhibitedByMicOnHook3_t9k").ValueLong(recordNr) = 0
                        End If
                    End If

                Case Is = "THIRDTONERESET_T9K"
                    If value = dsdbm_enable_t.DSDBM_ENABLED Then
                        ' Enabling is refused when ThirdToneResetValid fails. The message asks for
                        ' at least four Rs in the Rx format.
                        If Not ThirdToneResetValid(tier, recordNr, Nothing) Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.ThirdToneMonitorResetRequiresAtLeast4RsInTheRxFormat
                            tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If

                    '-----CQ00005914 Low power setup requirement
                Case Is = "STARTUPINLOWPOWERMODE"
                    If value = dsdbm_enable_t.DSDBM_ENABLED Then
                        IsValid = False

                        ' The change is only advised against, never rejected. Function keys are
                        ' searched for the value 14, and DoesFieldExist skips key numbers that have
                        ' no field.
                        For tt = 1 To .Items.Item(15).RecordCount
                            TmpStr = "FunctionKey" & tt
                            If .DoesFieldExist(TmpStr) AndAlso .Field(TmpStr).ValueLong(1) = 14 Then
                                IsValid = True
                                Exit For
                            End If
                        Next

                        If IsValid = False Then

                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.ItIsRecommendedThatYouAddTheLowPowerTransmitOptionToAFunctionKeyInTheKeySettingsFormThisWillAllowThe

                            tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Information)
                        End If
                    End If
                    '-----END CQ00005914

                Case "RXSEQONEMONITORON"

                    ' MonitorCallReceived is cleared only when both receive sequences have monitor
                    ' off. Turning off one while the other is still on leaves it unchanged.
                    If (value = dsdbm_enable_t.DSDBM_DISABLED And .Field("RxSeqTwoMonitorOn").ValueLong(recordNr) = 0) Then
                        .Field("MonitorCallReceived_t9k").ValueLong(recordNr) = 0
                    End If

                Case "RXSEQTWOMONITORON"
                    ' This mirrors RxSeqOneMonitorOn: MonitorCallReceived is cleared only when
                    ' both monitors end up off.
                    If (value = dsdbm_enable_t.DSDBM_DISABLED And .Field("RxSeqOneMonitorOn").ValueLong(recordNr) = 0) Then
                        .Field("MonitorCallReceived_t9k").ValueLong(recordNr) = 0
                    End If

                Case Is = "GROUPFORMAT"
                    ValidateGroupFormat(tier, value, recordNr)


                Case "NETWORKSIGNALLINGID"
                    TestBln = ValidateSignallingID(tier, value, FilGrid)

                Case UCase("CurrentSelcallNumber") 'When sel-call is changed update filtered grids by this selcall.
                    ' The selcall number changes two sets of filtered grids. Because And is not
                    ' short-circuiting, the second update runs even if the first one fails, and
                    ' the case fails if either does.
                    TestBln = modvalFixedformatBursts.UpdateFilteredGrids(tier.CurrentProvider, tier.Messenger, CInt(value))
                    NewValue = CInt(value)
                    TestBln = TestBln And modvalControlStatus.UpdateFilteredGrids(tier, NewValue)

                Case "BAND_T9K"
                    TestBln = ValidateBandFreqs(tier, uiid, recordNr, value)

                Case "DATASDMOPTIONSENABLED" 'PROJECT MED011
                    If value = dsdbm_enable_t.DSDBM_DISABLED Then
                        ' SDM cannot be disabled while GPS position reporting uses it, and FFSK
                        ' tone blanking needs SDM or transparent mode. Both rejections happen
                        ' before any dependent field is cleared.
                        If .Field("GPSEnabled").ValueLong(1) = 1 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotDisableSdmWhenGpsPositionReportingIsEnabled
                            tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                        If .Field("DataOptionsEnabled").ValueLong(1) = 0 AndAlso .Field("MuteOnFFSKReceiving").ValueLong(1) = 1 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.FfskToneBlankingRequiresTheSdmOptionToBeEnabledOrTheTransparentModeOptionToBeEnabled
                            tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If
                    'JD33.90
                    If value = dsdbm_enable_t.DSDBM_DISABLED Then
                        ' The CCDI SDM output and its text-only option depend on SDM, so disabling
                        ' SDM clears both.
                        .Field("CCDISDMOutputEnabled").ValueLong(1) = 0     'JD33.87
                        .Field("DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED").ValueLong(1) = 0     'JD33.87.02-Defect#17069
                    End If

                    If value = dsdbm_enable_t.DSDBM_DISABLED Then
                        .Field("SDMEncodeCallerIDEnabled").ValueLong(1) = 0
                    End If
                    ' The three text SDM flags copy the new value whether SDM is being enabled or
                    ' disabled, so they always match DataSDMOptionsEnabled after this case.
                    .Field("TextSDMAutoAckTransmission").ValueLong(1) = value
                    .Field("TextSDMAutoAckReception").ValueLong(1) = value
                    .Field("TextSDMIndicator").ValueLong(1) = value

                Case "CCDISDMOUTPUTENABLED"     'JD33.87
                    If value = dsdbm_enable_t.DSDBM_DISABLED Then
                        ' Text-only depends on CCDI SDM output being on, so it is cleared when the
                        ' output is disabled.
                        .Field("DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED").ValueLong(1) = 0
                    End If

                Case "SIGNALLINGTYPE"
                    TestBln = ValidateSignallingType(tier, uiid, value, recordNr)

                Case "TXDURATIONTIMER"
                    ' Any nonzero timer enables duration timing on the current network record, and
                    ' 0 disables it. For example, 30 gives 1.
                    .Field("21.TxDurationTimingEnabled").ValueLong(FilGrid) = If(value <> 0, 1, 0) 'Corrected for CQ00009551: Same issue on 21.TxDurationTimingEnable as seen in CQ00009506
                Case "AUTOOVERBEEP" 'PROJECT MED011-145  JD15.69.10
                    If value = 1 Then
                        If .Field("TrailingANI_t9k").ValueLong(recordNr) = 1 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.Tk0_WillBeDisabledIf_Tk1_IsSetDoYouWishToProceed
                            Test = tier.Messenger.GetFieldLabel("TrailingANI_t9k")
                            Test1 = tier.Messenger.GetFieldLabel("AutoOverBeep")
                            ' The two field labels are passed into the message text:
                            ' TrailingANI_t9k first, then AutoOverBeep. On Yes, trailing ANI is
                            ' cleared.
                            If tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, Test, Test1) = MsgBoxResult.No Then
                                Return False
                            Else
                                .Field("TrailingANI_t9k").ValueLong(recordNr) = 0
                            End If
                        End If
                    End If

                Case "CHANNELID_T9K"
                    TestBln = modvalChannels.ValidateChannelID(tier, uiid, value, recordNr)

                Case "CHANNELNETWORKID_T9K"
                    TestBln = ValidateChannelNetworkID(tier, uiid, value, recordNr)

                Case "RXFREQ_T9K", "TXFREQ_T9K"
                    TestBln = ValidateFrequency(tier, uiid, recordNr, value)

                Case "SCANTYPE_T9K",
                    "PRIORITYSCAN_T9K",
                    "DUALPRIORITYSCAN_T9K",
                    "SCANDEFAULTTXCHANNEL_T9K",
                    "OFFHOOKSCAN_T9K",
                    "SUBAUDSCANPRIORITY_T9K",
                    "CAPTUREDCHANPRISAMPLETIME_T9K",
                    "GROUPTYPE_T9K",
                    "SCANINCLCURRENTCHAN_T9K",
                    "SCANGROUPDISPLAYINDICATOR_T9K",
                    "SCANTXCHANNELSELECT_T9K"
                    TestBln = ValidateScanGroup(tier, uiid, value, recordNr)

                Case "GROUPID_T9K"
                    TestBln = ValidateGroupID(tier, uiid, value, recordNr)

                Case "GROUPCHANNELUI_T9K"
                    TestBln = UpdateGroupMemberRefs(tier, value, recordNr)

                Case "TONESET"
                    TestBln = ValidateToneSets(tier, uiid, value, recordNr)

                Case "GROUPTONE"
                    ' This is the counterpart of the RepeatTone check and is done before
                    ' GroupToneValidation.
                    If .Field("RepeatTone").ValueLong(recordNr) = CInt(value) Then
                        MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotMakeTheGroupToneValueTheSameAsTheRepeatTone
                        tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                    TestBln = GroupToneValidation(tier, "Both", value)

                Case "BASEDONTONESET"
                    TestBln = ValidateBasedOnToneSet(tier, uiid, value, recordNr)

                Case "CUSTOMFREQUENCIES0",
                    "CUSTOMFREQUENCIES1",
                    "CUSTOMFREQUENCIES2",
                    "CUSTOMFREQUENCIES3",
                    "CUSTOMFREQUENCIES4",
                    "CUSTOMFREQUENCIES5",
                    "CUSTOMFREQUENCIES6",
                    "CUSTOMFREQUENCIES7",
                    "CUSTOMFREQUENCIES8",
                    "CUSTOMFREQUENCIES9",
                    "CUSTOMFREQUENCIESA",
                    "CUSTOMFREQUENCIESB",
                    "CUSTOMFREQUENCIESC",
                    "CUSTOMFREQUENCIESD",
                    "CUSTOMFREQUENCIESE",
                    "CUSTOMFREQUENCIESF"
                    ' Only the hex digit after "CUSTOMFREQUENCIES" is converted and passed as the
                    ' table index. For CUSTOMFREQUENCIESB, only "B" is passed.
                    TestBln = ValidateCustomFrequencies(ConvertHexToNumericInteger(Right(uiid, Len6(uiid) - Len6("CUSTOMFREQUENCIES"))), value, recordNr, tier)

                Case Is = "FUNCTIONKEY1",
                        "FUNCTIONKEY2",
                        "FUNCTIONKEY3",
                        "FUNCTIONKEY4",
                        "FUNCTIONKEY5",
                        "FUNCTIONKEY6",
                        "FUNCTIONKEY7",
                        "FUNCTIONKEY8",
                        "FUNCTIONKEY9",
                        "FUNCTIONKEY10",
                        "FUNCTIONKEY11",
                        "FUNCTIONKEY12"
                    TestBln = ValidateFunctionKeys(tier, uiid, CType(value, Integer), recordNr)

                Case Is = "BURSTSEQUENCE0_T9K",
                        "BURSTSEQUENCE1_T9K",
                        "BURSTSEQUENCE2_T9K",
                        "BURSTSEQUENCE2_T9K",
                        "BURSTSEQUENCE3_T9K",
                        "BURSTSEQUENCE4_T9K",
                        "BURSTSEQUENCE5_T9K"     'JD33.58
                    TestBln = ValidateBurstSequence(tier, uiid, value, recordNr)

                Case "FREEFORMBURSTB",
                    "FREEFORMBURSTR1",
                    "FREEFORMBURSTR2",
                    "FREEFORMBURSTR3",
                    "FREEFORMGAP1",
                    "FREEFORMGAP2",
                    "FREEFORMGAP3",
                    "FREEFORMGAP4",
                    "FREEFORMSTATUS"
                    TestBln = ValidateFreeFormatBurst(tier, uiid, value, recordNr, "")

                Case Is = "DIGITALIODIRECTION"
                    TestBln = ValidateDigitalIODirection(tier, uiid, value, recordNr)

                Case Is = "DIGITALIOACTION"
                    TestBln = ValidateDigitalIOAction(tier, uiid, value, recordNr)

                Case Is = "DIGITALIOACTIVESTATE"
                    TestBln = ValidateDigitalIOActiveState(tier, value, recordNr)

                Case Is = "DIGITALIOMIRROREDTO"
                    TestBln = ValidateDigitalIOMirroredTo(tier, uiid, value, recordNr)

                Case "IOPCTS", "IOPRTS"
                    TestBln = ValidateCTSRTS(tier, uiid, value, recordNr)

                Case "DATAXON"
                    ' XON and XOFF are compared as strings against the other character stored in
                    ' record 1. Equal values are rejected.
                    If value = .Field("DataXOff").ValueString(1) Then
                        MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.TheXonAndXoffCharactersMustNotBeTheSame
                        tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                        TestBln = False
                    End If
                Case "DATAXOFF"
                    If value = .Field("DataXOn").ValueString(1) Then
                        MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.TheXoffAndXonCharactersMustNotBeTheSame
                        tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                        TestBln = False
                    End If

                Case "TXFORMAT_T9K"
                    TestBln = ValidateTxFormat9000(tier, uiid, value, recordNr, True)

                Case "RXFORMAT_T9K"
                    TestBln = ValidateRxFormat9000(tier, uiid, value, recordNr)

                Case "RXDECODESEQ1_T9K"
                    TestBln = ValidateRxDecodeRMRSeq9000(tier, uiid, value, recordNr)

                Case "RXDECODESEQ2_T9K", "RMRBURST_T9K"
                    TestBln = True  'JD8968
                    ' These sequences are optional: Nothing or an empty string is accepted without
                    ' validation.
                    If value <> Nothing Then 'JD8968
                        If Not String.IsNullOrEmpty(value) Then 'JD8968
                            TestBln = ValidateRxDecodeRMRSeq9000(tier, uiid, value, recordNr)
                        End If
                    End If

                Case "NETWORKID"
                    TestBln = ValidateNetworkID(tier, uiid, value, recordNr)

                Case "EMCHANNELTYPE"
                    ' A type of 0 needs no channel, so EmChannel is cleared and no lookup is made.
                    If value = 0 Then
                        .Field("EmChannel").ValueLong(recordNr) = 0
                    Else
                        ' The new type is stored before the combo lookup, so the EmChannel list is
                        ' built from this type rather than the one being replaced.
                        .Field(uiid).ValueLong(recordNr) = value
                        SIDsLst = New List(Of String)
                        SIDsLst.Add(String.Empty)
                        tier.ProviderOwner.GetComboItemsByUIID(tier.CurrentProvider, "EmChannel", recordNr, SIDsLst)
                        ' Whatever sits at index 0 of the list after the lookup becomes the new
                        ' EmChannel.
                        .Field("EmChannel").ValueLong(recordNr) = SIDsLst(0)
                        SIDsLst = Nothing
                    End If

                Case "EMCHANNEL"
                    TestBln = ValidateEmChannel(tier, uiid, value, recordNr)

                Case "EMCALLOUTTYPE"
                    TestBln = True
                    Select Case value
                        Case Is = 0    'Single Callout
                            ' For both single and continuous callout, when the callout number is
                            ' 1, the repeat interval and the number are reset to their defaults.
                            If .Field("EmCalloutNumber").ValueLong(recordNr) = 1 Then
                                'Jira FOCUS-5820 Begin
                                .Field("EmCalloutRepeatInterval").ResetToDefault(recordNr)
                                .Field("EmCalloutNumber").ResetToDefault(recordNr)
                                'Jira FOCUS-5820 End
                            End If
                        Case Is = 1    'Continuous Callout
                            ' With DTMF (2) or MDC 1200 (4) signalling and emergency enabled on
                            ' the current network, the user is only informed. The change is still
                            ' accepted.
                            If .Field("SignallingType").ValueLong(recordNr) = 2 Then    'DTMF
                                'JIRA FOC-674 Start
                                If .Field("EmergencyEnabled").ValueLong(FilGrid) = dsdbm_enable_t.DSDBM_ENABLED Then
                                    MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.TheCurrentNetworkIsDtmfAndBecauseDtmfCallsAreNotAcknowledgedTheCalloutSequenceWillBeSentIndefinitely
                                    tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Information)
                                End If
                                'JIRA FOC-674 End
                            ElseIf .Field("SignallingType").ValueLong(recordNr) = 4 Then  'MDC 1200 PROJECT MED011
                                'JIRA FOC-674 Start
                                If .Field("EmergencyEnabled").ValueLong(FilGrid) = dsdbm_enable_t.DSDBM_ENABLED Then
                                    MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.TheCurrentNetworkIsMdc1200AndBecauseMdc1200CallsAreNotAcknowledgedTheCalloutSequenceWillBeSentIndefi
                                    tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Information)
                                End If
                                'JIRA FOC-674 End
                            End If
                            If .Field("EmCalloutNumber").ValueLong(recordNr) = 1 Then
                                .Field("EmCalloutRepeatInterval").ResetToDefault(recordNr)
                                .Field("EmCalloutNumber").ResetToDefault(recordNr)
                            End If
                        Case Is = 2    'Macro Call
                            If .Field("EmCalloutNumber").ValueLong(recordNr) = 1 Then TestBln = ValidateRepeatInterval1(tier, "EmCalloutRepeatInterval", recordNr)
                    End Select

                Case "EMCALLOUTNUMBER"
                    If value = 1 Then
                        ' The repeat interval is checked only when the current network has a
                        ' callout type other than 0.
                        If .Field("EmCalloutType").ValueLong(FilGrid) <> 0 Then
                            TestBln = ValidateRepeatInterval1(tier, "EmCalloutRepeatInterval", recordNr)
                        End If
                    Else
                        ' When the stored number is 1 and the new value is something else, the
                        ' repeat interval returns to its default.
                        If .Field("EmCalloutNumber").ValueLong(recordNr) = 1 Then .Field("EmCalloutRepeatInterval").ResetToDefault(recordNr)
                    End If

                Case "EMCALLOUTREPEATINTERVAL"
                    TestBln = ValidateRepeatInterval(tier, uiid, CType(value, Integer))

                Case "EMCYCLINGTYPE"
                    TestBln = ValidateEmCyclingType(tier, uiid, value, recordNr)

                Case "AUDIOIOTAPIN", "AUDIOIOTAPOUT", "TAPINTYPE", "TAPOUTTYPE"
                    TestBln = ValidateAudioTap(tier, uiid, value, recordNr)

                Case "CONTROLSTATUSTYPE"
                    TestBln = ValidateControlStatusType(tier, uiid, value, recordNr)

                Case "DATAIDENTITY"
                    ' An empty identity is allowed. Any other length than 8 is rejected.
                    If (Len6(value) <> 8) And (Len6(value) <> 0) Then 'FORM0044
                        MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.DataIdentityMustBeEightCharactersInLength
                        tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                        TestBln = False
                    End If

                Case "GPSAVLDESPATCHERADDRESS"
                    ' Unlike DataIdentity, an empty dispatcher address is rejected too.
                    If Len6(value) <> 8 Then
                        MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.DispatcherAddressMustBeEightCharactersInLength
                        tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                        TestBln = False
                    End If

                Case "BACKLIGHTMODE"
                    ' This reads the value already stored in this field, not the incoming one.
                    If .Field(uiid).ValueLong(1) = 1 Then TestBln = ValidateFuncKey(tier)
                    IsValid = CInt(value) = 1
                    If IsMobileTier(tier.CurrentTierInfo.TierName) Then 'NUY-873 JD08095 -only required for tiers 21,26,18... '
                        ' On mobile tiers, rx voice backlight is set to 1 when the new mode is 1
                        ' or 2, and 0 otherwise. For example, mode 2 gives 1 and mode 0 gives 0.
                        tier.CurrentProvider.Field("DSDBM_BACKLIGHT_FOR_RX_VOICE").ValueLong(1) = If(IsValid Or CInt(value) = 2, 1, 0)
                        IsValid = False
                    End If

                Case "CALLMUTE"
                    TestBln = ValidateCallMute(tier, uiid, value, recordNr)

                Case "GAPPERIOD"
                    OnChangeGapPeriod(tier, uiid, value, recordNr)

                Case "TONEPERIOD"
                    OnChangeTonePeriod(tier, uiid, value, recordNr)

                Case "DTMFINTERTONEGAP"
                    OnChangeDTMFGapPeriod(tier, uiid, value, recordNr)

                Case "DTMFSTANDARDTONEPERIOD"
                    OnChangeDTMFTonePeriod(tier, uiid, value, recordNr)

                Case "TXPOWER_T9K"
                    TestBln = ValidateTxPower(tier, uiid, value, recordNr)

                Case "GPSSDMCOMPATIBILITY" 'PROJECT MED011
                    If value = 0 Then
                        If .Field("GPSEnabled").ValueLong(1) = 1 Then
                            ' Format 0 is refused while GPS position reporting is enabled.
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.GpsSdmFormatCanNotBeSetToCcdi2TextWhenGpsPositionReportingIsEnabled
                            tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                            TestBln = False
                        End If
                    End If
                Case "MUTEONFFSKRECEIVING"
                    If value = dsdbm_enable_t.DSDBM_ENABLED Then
                        ' Enabling tone blanking requires SDM or transparent mode. The
                        ' DataOptionsEnabled and DataSDMOptionsEnabled cases enforce the same rule
                        ' from the other side.
                        If .Field("DataSDMOptionsEnabled").ValueLong(1) <> 1 AndAlso .Field("DataOptionsEnabled").ValueLong(1) <> 1 Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.FfskToneBlankingMayOnlyBeEnabledWhenTheSdmOptionIsEnabledOrTheTransparentModeOptionIsEnabled
                            tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If
                Case "RXSIGNALLING_T9K"
                    TestBln = modvalSIBT.ValidateRXSignalling(tier, uiid, value, recordNr)
                Case "TXSIGNALLING_T9K"
                    TestBln = modvalSIBT.ValidateTXSignalling(tier, uiid, value, recordNr)

                Case "SIBTENABLED_T9K"
                    TestBln = modvalSIBT.ValidateEnableDisableSIBT(tier, uiid, value, recordNr)


                Case "T99TABLEFORMAT_T9K"
                    TestBln = OnChangeTableFormat(tier, uiid, value, recordNr)

                Case "T99MINFIRSTTONEPERIOD_T9K"
                    TestBln = ValidateFirstTonePeriodMin(tier, uiid, value, recordNr)

                Case "T99MAXFIRSTTONEPERIOD_T9K"
                    TestBln = ValidateFirstTonePeriodMax(tier, uiid, value, recordNr)

                Case "T99MINGAPPERIOD_T9K"
                    TestBln = ValidateGapPeriodMin(tier, uiid, value, recordNr)

                Case "T99MAXGAPPERIOD_T9K"
                    TestBln = ValidateGapPeriodMax(tier, uiid, value, recordNr)

                Case "T99MINSECONDTONEPERIOD_T9K"
                    TestBln = ValidateSecondTonePeriodMin(tier, uiid, value, recordNr)

                Case "T99MAXSECONDTONEPERIOD_T9K"
                    TestBln = ValidateSecondTonePeriodMax(tier, uiid, value, recordNr)

                Case "T99MINALLCALLTONEPERIOD_T9K"
                    TestBln = ValidateAllCallTonePeriodMin(tier, uiid, value, recordNr)

                Case "T99MAXALLCALLTONEPERIOD_T9K"
                    TestBln = ValidateAllCallTonePeriodMax(tier, uiid, value, recordNr)

                Case Is = "T99CUSTOMTONEA_T9K",
                        "T99CUSTOMTONEA2_T9K",
                        "T99CUSTOMTONEA3_T9K",
                        "T99CUSTOMTONEA4_T9K"
                    TestBln = ValidateCustomTone(tier, uiid, value, recordNr)

                Case Is = "T99CUSTOMTONEB_T9K",
                        "T99CUSTOMTONEB2_T9K",
                        "T99CUSTOMTONEB3_T9K",
                        "T99CUSTOMTONEB4_T9K"
                    TestBln = ValidateCustomTone(tier, uiid, value, recordNr)

                Case Is = "T99CUSTOMTONEC_T9K",
                        "T99CUSTOMTONEC2_T9K",
                        "T99CUSTOMTONEC3_T9K",
                        "T99CUSTOMTONEC4_T9K"
                    TestBln = ValidateCustomTone(tier, uiid, value, recordNr)

                Case Is = "T99CUSTOMTONED_T9K",
                        "T99CUSTOMTONED2_T9K",
                        "T99CUSTOMTONED3_T9K",
                        "T99CUSTOMTONED4_T9K"
                    TestBln = ValidateCustomTone(tier, uiid, value, recordNr)

                Case "DATACCDIPORT"
                    If value = 0 Then
                        ' Hardware flow control is value 2. Choosing data port 0 while any flow
                        ' control field is 2 asks first. On Yes, only the fields set to 2 are
                        ' reset to 0.
                        If (.Field("DataCMFlowControl").ValueLong(recordNr) = 2) Or (.Field("DataTMFlowControl").ValueLong(recordNr) = 2) Or (.Field("DataHSDFlowControl").ValueLong(recordNr) = 2) Then
                            MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.FlowControlCanNotBeSetToHardwareWhenTheDataPortIsSetToMicIfYouContinueTheFlowControlFieldsThatAreSet
                            If tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                                Return False
                            Else
                                If .Field("DataCMFlowControl").ValueLong(recordNr) = 2 Then
                                    .Field("DataCMFlowControl").ValueLong(recordNr) = 0
                                End If
                                If .Field("DataTMFlowControl").ValueLong(recordNr) = 2 Then
                                    .Field("DataTMFlowControl").ValueLong(recordNr) = 0
                                End If
                                If .Field("DataHSDFlowControl").ValueLong(recordNr) = 2 Then
                                    .Field("DataHSDFlowControl").ValueLong(recordNr) = 0
                                End If
                            End If
                        End If
                    End If

                Case "DATATMFLOWCONTROL", "DATACMFLOWCONTROL", "DATAHSDFLOWCONTROL"

                    ' This is the reverse of the DataCCDIPort rule: hardware flow control is
                    ' refused outright while the data port is 0.
                    If (value = 2) AndAlso (.Field("DataCCDIPort").ValueLong(recordNr) = 0) Then
                        MsgTxt = TerminalSupportSoftwareResources.Properties.Resources.FlowControlCanNotBeSetToHardwareWhenTheDataPortIsSetToMicChangeTheDataPortToSomethingOtherThanMicBef
                        tier.Messenger.MsgBox(MsgTxt, MsgBoxStyle.Exclamation)
                        TestBln = False
                    End If

            End Select
        End With
        Return TestBln
    End Function
End Module
