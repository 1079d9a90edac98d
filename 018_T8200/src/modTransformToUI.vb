Option Strict Off
Option Explicit On

Imports Types

Module modTransformToUI

    ''' <summary>
    ''' The reverse of TransformFromUI: fills UI fields from the stored data by MappingID. Listed
    ''' IDs return True and unlisted ones False. No handler result is ever returned here.
    ''' </summary>
    Function TransformToUI( _
        ByVal objTier As ITier, _
        ByVal Provider As IProvider, _
        ByVal objField As IdbField, _
        ByVal RecordNr As Integer _
    ) As Boolean

        ' Description : This function transforms data to be used in the UI ..
        '
        ' Parameters  : objTier - The tier.
        '               Provider - Contains a reference to the progdata provider table in which a specific record
        '                          will be updated.
        '               objField- contains a reference to the field that will be updated.
        '               RecordNr - contains a referece to the record number of the record that will be updated.
        '
        '
        ' 27 May 2008 IR-92493 Added MappingID for field "DSDBM_UI_TDMA_SYNC_RATE"
        ' 21 Jan 2010 IR-150154 TDMA frequency separation not populating correctly
        ' 12 Jan 2010 S5_P4_2011 CQ#4846 fix to enable A6 fields to be built from UI
        ' Apr 7, 2010 New process to build Helper Field Table added.
        '  Apr 23, 2010 removed duplicate ZoneID from Radio Net Programming IR-142584
        '  Oct 27, 2010 IR-195287 Add parameter to constructor to enable receive channels to be updated.
        ' 20 Jan 2012 IR-265511 fix to select default 'All' Zone for channel sort invariant change
        ' May 31,2011 ReIR-224837 Unexpected Information Value Warnings for field (688)DSDBM_RADIO_UNIT_ID New radio's are automatically given a Radio Unit ID as a global value when they are created. These values start at 1 and increase by 1 each time a new radio is added
        ' 28 Nov 2011 IR-241839 Selcall Autotest IDT 36.3 failed
        ' 24 Feb 2012 IR-255827 Multi-Select Status Calls - associated fields for the Tx Group ID are missing from the FORM page
        ' 08 Jan 2012 S5_P4_2012 CQ#4403 Update field 668 to trigger generation of MMI Audio Level Adjust
        ' 09 Jan 2012 S5_P4_2012 CQ#4434 Field 612 AND 616, removed duplicates from SQL query in direct access IDT
        ' 23 Apr 2013 IR-307656 High TDMA Frequency sub-band is greyed out and non-editable on Transmit Standby screen
        ' 2 Feb 2014 Removed obsolete field in the compound match. Fields will be created dynamically.Task:TF20402

        Dim strCompound As String = String.Empty
        Dim lngMappingID As Integer
        Dim Result As Boolean = True

        lngMappingID = objField.MappingID
        ' Same "ItemID.FieldName" key as in TransformFromUI, for example "1119.ZoneID".
        strCompound = objField.ItemID & "." & objField.FieldName

#If DEBUG Then
        ' Trace in debug builds only.
        If strCompound = "1119.ZoneID" Then
            Debug.WriteLine("modTransformToUI.TransformToUI being called: strCompound = " & strCompound)
        End If
#End If

        '   Handle the UI mapped fields
        Select Case lngMappingID

            Case 600
                gobjLocalTier.ProgIO.MapPinModeToUI(objTier, RecordNr)
            ' One getter serves all three IDs, including record 1 of 601.
            Case 601, 602, 607
                gobjLocalTier.ScanGroups.GetChannelIndex(Provider, strCompound, RecordNr)
            Case 603
                ' Only the 1119.ZoneID field is touched for 603. Other fields mapped to 603 do
                ' nothing here.
                If strCompound = "1119.ZoneID" Then
                    Dim objZoneID As IdbField = Provider.Field(strCompound)
                    ' A ZoneID of -1 is given a non-zero value through the field object before
                    ' display, so loading the UI can alter that field.
                    If objZoneID.ValueLong(RecordNr) = -1 Then
                        objZoneID.ValueLong(RecordNr) = 1 ' Any non zero value will do.
                    End If
                    objZoneID = Nothing

                End If

            Case 604

            Case 605
                ' Map To UI
                '
                ' Moved, The Group ID is set to the first after shortlisting the Group ID's
                ' The relevent data is mapped in field 644

            Case 606, 608, 615, 628, 629, 635, 638, 644, 669
                ' Handled in modTransformPostUpdate.vb
            Case 609
                gobjLocalTier.ProgIO.GetActionParameters(Provider, strCompound, RecordNr)
            Case 610
                gobjLocalTier.GPS.GetResponseChannels(Provider, strCompound, RecordNr)
            Case 611
                gobjLocalTier.ScanGroups.GetGroupID(Provider, strCompound, RecordNr)
            Case 612
                gobjLocalTier.ZoneChannels.GetChannelID(Provider, strCompound, RecordNr)
                'CQ#4317 Scans and zones now uses this method in ConstructFilteredChannelList
            Case 613
                gobjLocalTier.SelcallNetworkPresets.ConstructFilteredPresetCalls(objTier)
            Case 614
                gobjLocalTier.SelcallChannelPresets.ConstructFilteredFixedFormatCalls(objTier)
            Case 616
                gobjLocalTier.SelcallNetworkPresets.GetChannelSequence(objTier, strCompound, RecordNr)
            Case 617
                gobjLocalTier.ThreeWaySelector.Get3WaySelectorValues(objTier, strCompound, RecordNr)
            Case 618
                gobjLocalTier.Networks.GetSignallingOnPttPress(objTier, strCompound, RecordNr)
            Case 619
                gobjLocalTier.DTMF.ConvertTonesToSequence(objTier, strCompound, RecordNr)
            Case 620
            Case 621
                gobjLocalTier.Networks.SIBTEnabledToUI(objTier, RecordNr)
            Case 622
                gobjLocalTier.Networks.SIBTFrequencyToUI(objTier, RecordNr)
            Case 624
                gobjLocalTier.AudibleIndicators.GetCadence(objTier, strCompound, RecordNr)
            Case 626
                gobjLocalTier.Statuses.GetControlStatusValue(objTier, strCompound, RecordNr)
            Case 627
                gobjLocalTier.TrunkedNetwork.GetSYNCSequence(Provider, RecordNr)
            Case 630
                gobjLocalTier.TrunkedChannelBlocks.GetNonApplicableChannels(Provider, RecordNr)
            Case 631
            Case 632
                gobjLocalTier.Compliance.ConvertApcoStandardsToFccSwitch(Provider, RecordNr)
            Case 633
                gobjLocalTier.SelcallChannelPresets.MapCallDiallingSequencesToUI(objTier)
            Case 634
                ' BCD events are generated before the ProgIO data, both for the whole tier. Saving
                ' through 634 only sets the BCD events.
                gobjLocalTier.ProgIO.GenerateBCDEvents(objTier)
                gobjLocalTier.ProgIO.GenerateProgIOData(objTier)
            Case 636
                gobjLocalTier.ExternalAlerts.GetAlerts(objTier, strCompound, RecordNr)
            Case 637
                gobjLocalTier.ExternalAlerts.GetExternalAlerts(objTier)
            Case 639
                gobjLocalTier.SelcallNetworkPresets.MapStatusBurstToUI(objTier, RecordNr)
            Case 640
                gobjLocalTier.UI.GetSecurityPIN(Provider)
            Case 641
                'Map Formats
                'The Selcall utility is the preferred place to put your SELCALLformat programming.
                gobjLocalTier.SelcallUtils.MapFormatsToUI(objTier)

            Case 642
                gobjLocalTier.UI.GetUIPrefsAudibleMode(Provider, strCompound, RecordNr)
            Case 643
                ' 643, 650 and 660 only build labels for display. TransformFromUI has no handler
                ' for them.
                gobjLocalTier.MDCAniList.GetChannelProfileANIListLabel(objTier, Provider, strCompound, RecordNr)

            Case 645
            Case 646
                ' Only read for display. Saving through 646 does nothing in TransformFromUI.
                gobjLocalTier.Selectors.GetSelectorZoneID(objTier, strCompound, RecordNr)
            Case 650
                gobjLocalTier.MDCAniList.GetANIListLabel(objTier, Provider, strCompound, RecordNr)

            Case 651
                gobjLocalTier.TrunkedChannelBlocks.GetChannelBlockFields(Provider, RecordNr)

            Case 652
            Case 653
                gobjLocalTier.TrunkedChannelBlocks.GetChannelBlockStartFrequencies(Provider, RecordNr)
            Case 654
                gobjLocalTier.TrunkedChannelBlocks.GetChannelBlockSpacing(Provider, RecordNr)
            Case 655, 656
            Case 657
            Case 658
            Case 659
            Case 660
                gobjLocalTier.MDCAniList.GetANIIDLabel(objTier, Provider, strCompound, RecordNr)
            Case 661
            Case 662, 663
            Case 664
            Case 665
                ' The prime emergency ident getter takes no compound key. 664 is set when saving
                ' but is empty here.
                gobjLocalTier.FleetParameters.GetPrimeEmergencyAddressIdent(Provider, RecordNr)
            Case 666
            Case 668
                ' The only getter that is given the tier's Messenger.
                gobjLocalTier.ProgIO.GetAudioIO(Provider, strCompound, RecordNr, objTier.Messenger)
            Case 670
            Case 671
                gobjLocalTier.TrunkedNetwork.GetTLMinutesAndSeconds(Provider, RecordNr)
            Case 672, 673, 674
            Case 675
                gobjLocalTier.TrunkedChannelBlocks.GetCompanding(Provider, RecordNr)
            Case 676
                gobjLocalTier.TrunkedChannelBlocks.GetHuntChannels(Provider, RecordNr)
            Case 677
                ' The prefix is read through FleetIdentity but saved through
                ' MPT.SetFleetNumberPrefix, so a change to its format needs both places.
                gobjLocalTier.FleetIdentity.GetFleetPrefix(Provider, strCompound, RecordNr)
            Case 678
                gobjLocalTier.MPT.GetFleetIndividualNumber(Provider, strCompound, RecordNr)
            Case 679
                gobjLocalTier.MPT.ConvertMPT1327ToMPT1343(Provider, strCompound, RecordNr)
            Case 680
                gobjLocalTier.MPT.GetFleetGroupNumber(Provider, strCompound, RecordNr)
            Case 681
                gobjLocalTier.MPT.GetFleetHighGroupNumber(Provider, strCompound, RecordNr)

                ' RADIO NET ID
            Case 682
                gobjLocalTier.RadioUnitId.GetOwnGroupNumber(Provider, strCompound, RecordNr)
            Case 683
                gobjLocalTier.RadioUnitId.GetOwnGroupPrefix(Provider, strCompound, RecordNr)
            Case 684
                gobjLocalTier.RadioUnitId.GetOwnGroupIdent(Provider, strCompound, RecordNr)

            Case 686
                ' CCS Settings
                CopyTierToUI(Provider, strCompound, RecordNr)
                'The only place that uses 687 is the windows UI.... 687 is not used
                'anywhere else in the IUIL/Opsware
            Case 687
                gobjLocalTier.RadioUnitId.GetANNFields(objTier, strCompound, RecordNr)

                ' RADIO UNIT TID
            Case 688
                gobjLocalTier.RadioUnitId.GetRadioUnitID(Provider, strCompound, RecordNr)

                'Interfleet Rd Net ID and Radio ID
            Case 689
                gobjLocalTier.ANNInterfleet.GetIFANNPrefix(Provider, strCompound, RecordNr)
            Case 690
                ' The getter takes the tier, while SetIFANNFleet takes the provider.
                gobjLocalTier.ANNInterfleet.GetIFANNFleet(objTier, strCompound, RecordNr)
            Case 691
                ' 691 is filled only on load. TransformFromUI does nothing for it.
                gobjLocalTier.ZoneChannels.GetChannelNumber(objTier, strCompound, RecordNr)
            Case 692
                gobjLocalTier.ScanGroups.GetGroupNumber(objTier, strCompound, RecordNr)
            Case 694
                gobjLocalTier.Startup.MapStartupChannelOrGroupToUi(objTier)
            Case 695
                ' 695 acts only when loading the UI, and this call is a Set method. Saving through
                ' 695 does nothing in TransformFromUI.
                gobjLocalTier.Networks.SetEmergencyMaximumCyclingTime(objTier, RecordNr)
            Case 696
            Case 697
                gobjLocalTier.DataParams.GetSYNDSequence(Provider, RecordNr)
            Case 698
            Case 699
            Case Else
                ' An unlisted MappingID is reported as not handled.
                Result = False
            End Select

        Return Result
    End Function

End Module
