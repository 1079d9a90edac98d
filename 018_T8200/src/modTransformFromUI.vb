Option Strict Off
Option Explicit On

Imports Types

Module modTransformFromUI

    ''' <summary>
    ''' Writes a field edited in the UI back into the stored data by passing its MappingID to the
    ''' matching feature handler. Every listed ID returns True, even when its case body is empty and
    ''' the work is done elsewhere. Only an unlisted ID returns False.
    ''' </summary>
    Function TransformFromUI( _
        ByVal objTier As ITier, _
        ByVal Provider As IProvider, _
        ByVal objField As IdbField, _
        ByVal RecordNr As Integer _
    ) As Boolean

        ' Description : This function transforms data from the UI
        '
        ' Parameters  : objTier - The tier.
        '               Provider - Contains a reference to the progdata provider table in which a specific record
        '                          will be updated.
        '               objField- contains a reference to the field that will be updated.
        '               RecordNr - contains a referece to the record number of the record that will be updated.
        '
        ' 27 May 2008 IR-92493 Added MappingID for field "DSDBM_UI_TDMA_SYNC_RATE"
        ' 25 Sept 2008 IR-111736 Changes for MCS2000
        ' 21 Jan 2010 IR-150154 TDMA frequency separation not populating correctly
        ' 08 Feb 2010 IR-155079 Changes prevent A6 might be erroneous unexpected fields
        ' 13 Sep 2010 IR-197701 Allow multiple ANNs on statuses
        ' 26 Oct 2010 IR-204545 A6 might be added Unexpected information value for site range table
        ' Apr 23, 2010 removed duplicate ZoneID from Radio Net Programming IR-142584
        ' Oct 27, 2010 IR-195287 Add parameter to constructor to enable receive channels to be updated.
        ' Jan 12, 2010 IR-217146 Added A6 to assembly
        ' May 31,2011 ReIR-224837 Unexpected Information Value Warnings for field (688)DSDBM_RADIO_UNIT_ID New radio's are automatically given a Radio Unit ID as a global value when they are created. These values start at 1 and increase by 1 each time a new radio is added
        ' May 31, 2011 ReIR-225659 Microcontroller Firmware Upgrade hex file cannot be found - File to end with or .hex, '.SR2', '.SR3' cycle starts
        ' 04 Nov 2011 IR-253117 Unable to open tier after improper setting of Deliquent Measure on Chan 37 Selector 10
        ' 07 Dec 2011 IR-258125 Fix for converting callbacks to status messages
        ' 09 Jan 2012 IR-264751 Wrong Frequency in TDMA UI
        ' 13 Feb 2012 IR-271030 Field 601 Unexpected information
        ' 08 Jan 2012 S5_P4_2012 CQ#4403 Update field 668 to trigger generation of MMI Audio Level Adjust
        ' 10 Jan 2012 S5_P4_2012 CQ#4434 Field 612 AND 616, removed duplicates from SQL query in direct access IDT
        ' 26 Feb 2013 S5_P8 IR-303693 cleaned up code

        Dim strCompound As String = String.Empty
        Dim lngMappingID As Integer
        Dim Result As Boolean = True

        lngMappingID = objField.MappingID
        ' Builds "ItemID.FieldName", for example item 1283 with field Text gives "1283.Text".
        ' Handlers use it to tell which field called them.
        strCompound = objField.ItemID & "." & objField.FieldName

#If DEBUG Then
        ' Trace in debug builds only. It does not change behaviour.
        If strCompound = "1283.Text" Then
            System.Diagnostics.Debug.WriteLine("modTransformFromUI.TransformFromUI: field 1283 being called")
        End If
#End If

        ' Handle the UI mapped and some additional fields
        Select Case lngMappingID

            Case 600
                gobjLocalTier.ProgIO.MapPinModeFromUI(objTier, RecordNr)
            Case 601, 602
                ' 601: a member's channel is set on the page, where record 1 is the group's first member.
                gobjLocalTier.ScanGroups.SetChannelIndex(objTier, Provider, objField, RecordNr)
            Case 603, 612   'When Individual Receive Channel Selected, the ZoneID for zones is set to 0 in Progdata.mdb
            Case 604
                ' Both calls work on the whole provider and ignore RecordNr. Frequencies are set
                ' before the SYNC sequence.
                gobjLocalTier.TDMA.SetChannelFrequencies(Provider) ' IR-109842 separated sub procedure from SetTDMAParameters
                gobjLocalTier.TDMA.SetSYNCSequence(Provider)
            Case 605
                ' Tx Group ID needs to be updated before Channel ID
                ' Handled in modTransformPostUpdate.GetTxGroupIDForStatusPresets
            Case 606
                ' The only case that returns the handler's result. Every other handler's outcome
                ' is dropped, so 606 is the only known ID that can make this return False.
                Return gobjLocalTier.ZoneChannels.SetFilteredChannels(objTier, Provider)
            Case 607
                gobjLocalTier.ScanGroups.SetChannelIndex(objTier, Provider, objField, RecordNr)
            Case 608
                ' Channel index corresponding to the channel ID is set in modTransformPreUpdate.GetIndividualPresetChannel
            Case 609
                gobjLocalTier.ProgIO.SetActionParameters(objTier, Provider, strCompound, RecordNr)
            Case 610
                gobjLocalTier.GPS.SetResponseChannels(objTier, Provider, strCompound, RecordNr)
            Case 611
                gobjLocalTier.ScanGroups.SetGroupID(Provider, objField, RecordNr)
            Case 613
                ' Set the filtered presets.
                ' Handled in SetFilteredPresets in modTransformPostUpdate.vb,
                ' since current record is not applicable during transform

            Case 614
            Case 615
                'Filtered Sequences get are constructed when sequence type is changed in SetCallSequence and IsValidFilteredSequences
            Case 616
                gobjLocalTier.SelcallNetworkPresets.SetChannelSequencePointers(objTier, objField, RecordNr)
            Case 617
                gobjLocalTier.ThreeWaySelector.Set3WaySelectorValues(objTier, strCompound, RecordNr)
            Case 618
                gobjLocalTier.Networks.SetSignallingOnPttPress(objTier, strCompound, RecordNr)
            Case 619
                gobjLocalTier.DTMF.ConvertSequenceToTones(objTier, strCompound, RecordNr)
            Case 620
            Case 621
                gobjLocalTier.Networks.SIBTEnabledFromUI(objTier, RecordNr)
            Case 622
                gobjLocalTier.Networks.SIBTFrequencyFromUI(objTier, RecordNr)
            Case 624
                gobjLocalTier.AudibleIndicators.SetCadence(objTier, strCompound, RecordNr)
            Case 626
                gobjLocalTier.Statuses.SetControlStatusValue(objTier, strCompound, RecordNr)
            Case 627
                gobjLocalTier.TrunkedNetwork.SetSYNCSequence(Provider, RecordNr)
            Case 628, 629
            Case 630
                gobjLocalTier.TrunkedChannelBlocks.SetNonApplicableChannels(Provider, RecordNr)
            Case 631
            Case 632
                ' Passes the FCC compliant value of the same record from item 34 as the switch
                ' setting.
                gobjLocalTier.Compliance.ConvertFccSwitchToApcoStandards(Provider, RecordNr, Provider.Items(34).Fields("DSDBM_FCC_COMPLIANT").ValueLong(RecordNr))
            Case 633
                ' Remaps the call dialling sequences for the whole tier, whatever record was
                ' edited.
                gobjLocalTier.SelcallChannelPresets.MapCallDiallingSequencesFromUI(objTier)
                ' Data mapping now directly to Event PatchCallSequenceID, DTMFCallSequenceID, DTMFGroupCallToneSequenceID
            Case 634
                'Generating BCD events
                gobjLocalTier.ProgIO.SetBCDEvents(objTier)
            Case 635
            Case 636
                Call gobjLocalTier.ExternalAlerts.SetAlerts(objTier, strCompound, RecordNr)
            Case 637
                Call gobjLocalTier.ExternalAlerts.SetExternalAlerts(objTier)
            Case 638
            Case 639
                gobjLocalTier.SelcallNetworkPresets.MapStatusBurstFromUI(objTier, RecordNr)
            Case 640
                gobjLocalTier.UI.SetSecurityPIN(Provider)
            Case 641
                'Map SELCALL Formats information from FORM Page to the DB.
                gobjLocalTier.SelcallUtils.MapFormatsFromUI(objTier)
            Case 642
                gobjLocalTier.UI.SetUIPrefsAudibleMode(Provider, strCompound, RecordNr)
            Case 643
            Case 644
                'moved to SelcallNetworkPresets.SetPresetCallFormData(CurrentProvider, CurrentGroupID, row, review, pkValues)
            Case 645
            Case 650
            Case 646
                'Left this one alone, MPT and SELCALL does not use mapping
            Case 651
                gobjLocalTier.TrunkedChannelBlocks.SetChannelBlockFields(Provider, RecordNr) 'Passes the Provider and RecordNr to this module
            Case 652
            Case 653
                gobjLocalTier.TrunkedChannelBlocks.SetChannelBlockStartFrequencies(Provider, RecordNr)
            Case 654
                gobjLocalTier.TrunkedChannelBlocks.SetChannelBlockSpacing(Provider, RecordNr)
            Case 655, 656
            Case 657
            Case 658
            Case 659
            Case 660
            Case 661
            Case 662, 663
            Case 664
                gobjLocalTier.FleetParameters.SetPrimeEmergencyAddressNumber(Provider, strCompound, RecordNr)
            Case 665
                gobjLocalTier.FleetParameters.SetPrimeEmergencyAddressIdent(Provider, strCompound, RecordNr)
            Case 666
                'used by event processing
            Case 668
                gobjLocalTier.ProgIO.SetAudioIO(Provider)
            Case 669
            Case 670
                ' Rebuilds the filtered groups for the whole tier, not just RecordNr.
                gobjLocalTier.ScanGroups.SetFilteredGroups(objTier)
            Case 671
                gobjLocalTier.TrunkedNetwork.SetTLMinutesAndSeconds(Provider, RecordNr)
            Case 672, 673, 674
            Case 675
                gobjLocalTier.TrunkedChannelBlocks.SetCompanding(Provider, RecordNr)
            Case 676
                gobjLocalTier.TrunkedChannelBlocks.SetHuntChannels(Provider, RecordNr)
            Case 677
                gobjLocalTier.MPT.SetFleetNumberPrefix(Provider, strCompound, RecordNr)
            Case 678
                gobjLocalTier.MPT.SetFleetIndividualNumber(Provider, strCompound, RecordNr)
            Case 679
                gobjLocalTier.MPT.ConvertMPT1343ToMPT1327(Provider, strCompound, RecordNr)
            Case 680
                gobjLocalTier.MPT.SetFleetGroupNumber(Provider, strCompound, RecordNr)
            Case 681
                gobjLocalTier.MPT.SetFleetHighGroupNumber(Provider, strCompound, RecordNr)

                ' RADIO NET ID
            Case 682
                gobjLocalTier.RadioUnitId.SetOwnGroupNumber(Provider, strCompound, RecordNr)
            Case 683
                gobjLocalTier.RadioUnitId.SetOwnGroupPrefix(Provider, strCompound, RecordNr)
            Case 684
                gobjLocalTier.RadioUnitId.SetOwnGroupIdent(Provider, strCompound, RecordNr)

            Case 686
                ' CCS settings
                CopyTierFromUI(Provider, strCompound, RecordNr)
            Case 687
                gobjLocalTier.RadioUnitId.SetANNFields(objTier, strCompound, RecordNr)
            Case 688
                gobjLocalTier.RadioUnitId.SetRadioUnitID(Provider, strCompound, RecordNr)

                'Interfleet Rd Net ID and Radio ID
            Case 689
                gobjLocalTier.ANNInterfleet.SetIFANNPrefix(Provider, strCompound, RecordNr)
            Case 690
                gobjLocalTier.ANNInterfleet.SetIFANNFleet(Provider, strCompound, RecordNr)
            Case 691
            Case 692
                gobjLocalTier.ScanGroups.SetGroupNumber(objTier, strCompound, RecordNr)
            Case 694
                gobjLocalTier.Startup.MapStartupChannelOrGroupFromUi(objTier)
            Case 695
            Case 696
            Case 697
                gobjLocalTier.DataParams.SetSYNDSequence(Provider, RecordNr)
            Case 698
            Case 699
            ' An unlisted MappingID is reported as not handled.
            Case Else
                Result = False

        End Select

        Return Result
    End Function

End Module
