Imports Types
Imports XpaCore.CommonTier
Imports XpaCore.CommonGlobals

Friend Class TM9000PostTransferProcessing

    ''' <summary>
    ''' Cases are tested top to bottom and the first match wins. A transfer within one product
    ''' (TM to TM, or TP to TP) takes no direction-specific step but still runs the common steps
    ''' below.
    ''' </summary>
    Public Overridable Sub PostProcessTransferredTier(ByVal sourceTierInfo As Types.ItierInfo, ByVal destTierInfo As Types.ItierInfo, ByVal destTier As Types.Itier)

        Dim destProvider As Types.Iprovider
        Dim sourceProvider As Types.Iprovider
        Dim TransferDirectionString As String

        sourceProvider = sourceTierInfo.CurrentVersion.Provider
        destProvider = destTierInfo.CurrentVersion.Provider

        PostTransferProcessing.ResetSchemaName(destProvider)

        ' the TM9000 product does not use DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_FIXED_LEVEL
        destProvider.Items(44).Fields("DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL").ValueLong(1) = CPSSTrue

        ' build the direction string used for the Select Case and If statement below.
        TransferDirectionString = String.Format("{0}->{1}", sourceTierInfo.TierName, destTierInfo.TierName)

        ' evaluate the different tier transfer directions
        Select Case True

            ' transfers from a mobile to a portable
            Case TransferDirectionString Like "TM9???->TP9???"

                ' Each ? in Like matches exactly one character, so only six-character tier
                ' names such as TM9400->TP9300 reach this branch.
                PostTransferMobileToPortable(sourceTierInfo, sourceProvider, destTierInfo, destTier, destProvider)

                ' transfers from a portable to a mobile
            Case TransferDirectionString Like "TP9???->TM9???"

                PostTransferPortableToMobile(destTier, destProvider, sourceProvider)

                ' all transfers within the same products
            Case TransferDirectionString Like "TM????->TM????" Or _
                TransferDirectionString Like "TP????->TP????"

            ' Reached for any pair not matched above, such as TM9400->TP8100. The schema reset
            ' and the item 44 write have already been applied to the destination when this
            ' throws.
            Case Else
                ' throw an exception if the transfer combination hasn't been programmed in yet.
                Throw New ArgumentException

        End Select

        ' Perform code common to all directions and product variants.
        modTierSupport.gobjLocalTier.MenuEdit.PostTransferProcessing(destTier, destProvider.HeadPartition, sourceProvider.HeadPartition)
        modTierSupport.gobjLocalTier.KeySettings.KeySettingsPostTransferProcessing(sourceTierInfo.TierName, destTierInfo.TierName, destProvider)

        ' These rebuilds run after the menu and key-setting processing for every direction, so
        ' they replace whatever those steps wrote to items 149 to 151.
        RebuildItem(destProvider, 149)
        RebuildItem(destProvider, 150)
        RebuildItem(destProvider, 151)
        ' Unlike items 149 to 151, item 1149 is left empty with no records re-added.
        destProvider.Items(1149).EmptyItem(True)

    End Sub

    Private Sub PostTransferPortableToMobile(ByVal destTier As Types.Itier, ByVal destProvider As Types.Iprovider, ByVal sourceProvider As Types.Iprovider)

        ' if ( Item 69 Field DSDBM_GPS_SERIAL_PORT_ENABLED == CPSS_TRUE )
        If destProvider.Field("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong(1) = CPSSTrue Then
            ' clear Item 09 Field [DataCCDIPort]    
            destProvider.Field("DataCCDIPort").ValueLong(1) = CPSSFalse
        End If
        modTierSupport.gobjLocalTier.SerialPortSettings.ValidateAllBaudRates(destTier)
        modTierSupport.gobjLocalTier.ControlHead.ResetBacklightWithIncomingCalls(destProvider.HeadPartition)

        modTierSupport.gobjLocalTier.LoneWorker.OnTierTransferToMobile(destTier.CurrentProvider)

    End Sub

    Private Sub PostTransferMobileToPortable(ByVal sourceTierInfo As Types.ItierInfo, ByVal sourceProvider As Types.Iprovider, ByVal destTierInfo As Types.ItierInfo, ByVal destTier As Types.Itier, ByVal destProvider As Types.Iprovider)

        Dim currentRecord As Integer

        ' Records are numbered from 1, and an item with no records skips the loop. Every
        ' record is reset, whereas the fields listed below are reset in record 1 only.
        With destProvider.Items(21)
            For currentRecord = 1 To .RecordCount
                With .Fields("IncludePTTSignallingWithEPTT2")
                    .ValueLong(currentRecord) = .DefaultValueLong
                End With

                With .Fields("HookswitchMonitor")
                    .ValueLong(currentRecord) = .DefaultValueLong
                End With

                With .Fields("HookswitchMoniterOverrides")
                    .ValueLong(currentRecord) = .DefaultValueLong
                End With

            Next
        End With

        With destProvider.Items(5)
            For currentRecord = 1 To .RecordCount
                With .Fields("NoiseBlanker")
                    .ValueLong(currentRecord) = .DefaultValueLong
                End With
            Next
        End With

        Dim fields As String()
        fields = New String() {"34.T2000MicAttached", _
                                "34.PATimer", _
                                "34.PAPresetVolLevel", _
                    "1096.PTTPressCallSetup3", _
                    "1096.De-keyAfterPTTCallSetup3", _
                    "1096.PTTMonitor3", _
                    "1096.De-keyAfterPTTMonitor3", _
                    "1096.PTTInhibitedByEmergency3", _
                    "1096.PTTInhibitedByMicOnHook3", _
                    "1096.PTTInhibitedByExternalControl3", _
                    "1096.PTTInhibitIsIndicatedToUser3", _
                    "1096.DSDBM_PTT_IMPOLITE_ON_2_CLICKS3", _
                    "1096.PTTTransmissionType3", _
                    "1096.PTTStateIsReflected3", _
                    "1096.MicSelect3", _
                    "212.DSDBM_ENABLE_110W_BOOSTER", _
                    "34.PowerOnMode" _
                    }

        ' Each entry has the form "item.field", for example "1096.MicSelect3" for field
        ' MicSelect3 of item 1096.
        For Each field As String In fields
            With destProvider.Field(field)
                .ValueLong(1) = .DefaultValueLong
            End With
        Next

        ' default incoming call monitor scan resume to "computed" for
        ' all records of items 0x010(16) & 0x3F8 (1016)
        Dim currentItem As XpaCore.dsdbm_items_main
        For Each currentItem In New XpaCore.dsdbm_items_main() {Item_Scan, _
                                                                Item_OneKeySystemScan}
            With destProvider.Items(currentItem)
                For currentRecord = 1 To .RecordCount
                    ' OffHookScan
                    With .Fields("OffHookScan")
                        .ValueLong(currentRecord) = .DefaultValueLong
                    End With
                    ' ResumeScanWhenPutOnHook
                    With .Fields("ResumeScanWhenPutOnHook")
                        .ValueLong(currentRecord) = .DefaultValueLong
                    End With
                Next
            End With
        Next

        ' Clears the CTS and RTS options in record 1 only.
        destProvider.Items(1109).Fields("IOPCTS").ValueLong(1) = CPSSFalse
        destProvider.Items(1109).Fields("IOPRTS").ValueLong(1) = CPSSFalse

        modTierSupport.gobjLocalTier.SixteenWaySelector.OnPostTransferToPortable(destTier)

        ' The CCDI option is not available when a Mobile is transferred to a Portable and GPS has the port selected
        If destProvider.Items(69).Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong(1) = CPSSTrue And _
            destProvider.Items(9).Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = CPSSTrue Then

            destProvider.Items(9).Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = CPSSFalse

        End If

        If destProvider.Items(69).Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong(1) = CPSSTrue And _
            destProvider.Items(236).Fields("DSDBM_PPP_SERIAL_PORT_ENABLED").ValueLong(1) = CPSSTrue Then

            destProvider.Items(236).Fields("DSDBM_PPP_SERIAL_PORT_ENABLED").ValueLong(1) = CPSSFalse

        End If

        ' This runs after both GPS checks, so at most one of GPS, CCDI and PPP stays enabled:
        ' GPS wins over both, and CCDI wins over PPP only when GPS is off.
        If destProvider.Items(9).Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = CPSSTrue And _
            destProvider.Items(236).Fields("DSDBM_PPP_SERIAL_PORT_ENABLED").ValueLong(1) = CPSSTrue Then

            destProvider.Items(236).Fields("DSDBM_PPP_SERIAL_PORT_ENABLED").ValueLong(1) = CPSSFalse

        End If

        ' Turn off listen in
        destProvider.Field("DSDBM_LISTEN_IN_ENABLED").ValueLong(1) = CPSSFalse

        ' The PA speaker decision reads the source provider's state, not the destination's.
        If Not IsTriModeProgTier(destTierInfo.TierName) Then

            If modTierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(sourceProvider) Then
                modTierSupport.gobjLocalTier.PASpeaker.OnPASpeakerDisabled(destTier.CurrentProvider)
            End If

        End If
        modTierSupport.gobjLocalTier.ControlHead.ResetBacklightWithIncomingCalls(destProvider.HeadPartition)
        modTierSupport.gobjLocalTier.LoneWorker.ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(destProvider)

    End Sub

    ''' <summary>
    ''' Only a mobile-to-portable transfer does anything here. Any other pair passes silently,
    ''' without the ArgumentException that PostProcessTransferredTier raises.
    ''' </summary>
    Public Sub PreparePostTransferProcessing(ByVal sourceTierInfo As Types.ItierInfo, ByVal destTierInfo As Types.ItierInfo)

        Dim destProvider As Types.Iprovider

        destProvider = destTierInfo.CurrentVersion.Provider

        Dim transferDirectionString As String = String.Format("{0}->{1}", sourceTierInfo.TierName, destTierInfo.TierName)

        Select Case True

            Case transferDirectionString Like "TM9???->TP9???"
                RebuildItem(destProvider, 55)
                RebuildItem(destProvider, 56)

        End Select

    End Sub

    ''' <summary>
    ''' Leaves the item with exactly MaxRecords fresh records, or empty when MaxRecords is 0.
    ''' AddRecord must raise RecordCount on each call, or this loop never ends.
    ''' </summary>
    Friend Overridable Sub RebuildItem(ByVal provider As Types.Iprovider, ByVal itemNum As Integer)
        With provider.Items(itemNum)
            .EmptyItem(True)
            Do While .RecordCount < .MaxRecords
                .AddRecord()
            Loop
        End With
    End Sub

End Class
