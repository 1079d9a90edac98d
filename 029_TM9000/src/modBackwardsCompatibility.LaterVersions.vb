Imports Types
Imports XpaCore
Imports DorteTia.VB6Library
Imports TerminalSupportSoftwareResources.Properties


Partial Friend Module modBackwardsCompatibility


    ''' <summary>
    ''' Copies only record 1, reading item 210 of the source and writing item 34 of the destination.
    ''' No other record of either item is touched.
    ''' </summary>
    Private Sub MapStandardsComplianceToMrBlue(ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        'Maps the standards compliance element
        'DSDBM_APCO_GLOBAL_STANDARDS_COMPLIANCE -> DSDBM_GLOBAL_STANDARDS_COMPLIANCE
        Dim lngElementValue As Int32

        'Map the standards compliance item
        lngElementValue = objSrcProvider.Items.Item(210).Fields.Item("DSDBM_APCO_GLOBAL_STANDARDS_COMPLIANCE").ValueLong(1)
        objDestProvider.Items.Item(34).Fields.Item("DSDBM_GLOBAL_STANDARDS_COMPLIANCE").ValueLong(1) = lngElementValue

    End Sub

    ''' <summary>
    ''' Adds one record to each of items 230, 231 and 232 for every item 200 record after the first.
    ''' With three item 200 records, profile IDs 2 and 3 get new 231 and 232 records and ID 1 gets
    ''' none.
    ''' </summary>
    Private Sub UpdateTrunkingItems(ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        'Initialise the default trunked profile records
        'If no trunked profiles are present set to default
        Dim i As Int32
        Dim j As Int32

        ' With no item 200 records nothing is added. With one record the loop below runs zero
        ' times.
        If objDestProvider.Items.Item(200).RecordCount = 0 Then Exit Sub

        ' The loop counter doubles as the profile ID written, so IDs follow item 200 record
        ' numbers, not any stored ID field.
        For i = 2 To objDestProvider.Items.Item(200).RecordCount
            'Add a trunked network record for each record of channel profiles
            'Reuse the channel id
            objDestProvider.Items.Item(230).AddRecord()
            'db 302
            j = objDestProvider.Items.Item(231).AddRecord
            ' j is the number of the record just added, so the write lands on the new record
            ' rather than an existing one.
            objDestProvider.Items.Item(231).Fields.Item("DSDBM_CHANNEL_PROFILE_ID").ValueLong(j) = i
            'Reuse the channel id
            j = objDestProvider.Items.Item(232).AddRecord
            objDestProvider.Items.Item(232).Fields.Item("DSDBM_CC_CHANNEL_PROFILE_ID").ValueLong(j) = i
        Next

    End Sub


    ''' <summary>
    ''' Both the read and the write use the destination provider, so item 34 of the destination must
    ''' already hold the value before this runs.
    ''' </summary>
    Private Sub MapStandardsComplianceFromMrBlue(ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        'Maps the standards compliance element
        'DSDBM_GLOBAL_STANDARDS_COMPLIANCE -> DSDBM_APCO_GLOBAL_STANDARDS_COMPLIANCE
        Dim lngElementValue As Int32

        'Map the standards compliance item
        lngElementValue = objDestProvider.Items.Item(34).Fields.Item("DSDBM_GLOBAL_STANDARDS_COMPLIANCE").ValueLong(1)
        objDestProvider.Items.Item(210).Fields.Item("DSDBM_APCO_GLOBAL_STANDARDS_COMPLIANCE").ValueLong(1) = lngElementValue

    End Sub



    ''' <summary>
    ''' Band 9 is rewritten to 8. Band 8 warns and returns False without writing the destination
    ''' band. Every other band value leaves the destination unchanged and returns True.
    ''' </summary>
    Public Function MapBandsToMrBlue( _
       ByVal tier As Itier, _
       ByVal objSrcProv As Iprovider, _
       ByVal objDestProv As Iprovider _
       ) As Boolean
        'Maps the band to allow for the J4 (v8 -> MrBlue) and J3 (MrBlue -> v8) changes
        Select Case objSrcProv.Field("34.Band").ValueLong(1)
            Case 9
                'Source channel is 600-900MHz (J4)
                'Convert to 380-470MHz if possible  (J3)
                objDestProv.Field("34.Band").ValueLong(1) = 8
            Case 8
                'Source channel is 380-420MHz (J3)
                'This database version does not support J4
                tier.Messenger.MsgBox(Resources.ThisRadioDatabaseVersionDoesNotSupportTheJ4Band, MsgBoxStyle.Exclamation)
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' This mirrors MapBandsToMrBlue. Source band 8 becomes 9, band 9 warns and returns False, and
    ''' any other value passes through untouched with True.
    ''' </summary>
    Public Function MapBandsFromMrBlue( _
       ByVal tier As Itier, _
       ByVal objSrcProv As Iprovider, _
       ByVal objDestProv As Iprovider _
       ) As Boolean
        'Maps the band to allow for the J4 - MrBlue -> v8 changes
        Select Case objSrcProv.Field("34.Band").ValueLong(1)
            Case 8
                'Source channel is 380-470 MHz (J3)
                'Convert to 600-900MHz (J4)
                objDestProv.Field("34.Band").ValueLong(1) = 9

            ' The band label text is passed as the third MsgBox argument alongside the resource
            ' message.
            Case 9
                'Source channel is 600-900MHz (J4)
                tier.Messenger.MsgBox(Resources.ThisRadioDatabaseVersionDoesNotSupportThe_Tk0_Band, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "H4 (380-420 MHz)")
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Parameter order is destination first, then source, unlike the other mapping routines here.
    ''' It strips a leading "torso name:" prefix from alpha labels. For example, torso name "ABC"
    ''' gives prefix "ABC:" of length 4, so label "ABC:Zone1" becomes "Zone1".
    ''' </summary>
    Private Sub TrimRadioName(ByVal objDestProv As Iprovider, ByVal objSrcProv As Iprovider)
        'TP9100 and TP9400 radios use "TorsoName" whilst tp9000 tier uses the name (item 34)
        'These names are stored in single quotes when importing the radio
        'When exporting the radio (all tiers) names are exported as text without single quotes. <<<
        'Radio names are stored in item 34 (identity).  Dealers names are stored in item 200 (Dealers).  TM9000 does not support storing dealers info so this needs to be removed from all radio names.
        'Torso names are stored in the DSDBM_SPECS_TORSO_NAME for the TP9x00.tpn tiers.  Legacy info does not go above this level and is removed from it's alpha labels.
        'When exporting for the TP9000 tier we need to check if the torso name is being added and strip it from the labels
        Dim objIdentityBranch As IdbItem
        Dim strTorsoNameTrimmed As String = ""
        Dim lngTrimLength As Int32
        'When exiting a radio in the TP9000 tier the Item no. was coming out as 107 and the TorsoName field was not a field to this item no.
        'Is it correct to look at the TorsoName if it is not a field of the exported item no. (34)
        objIdentityBranch = objSrcProv.Items(34)

        'Slimline and v8
        If objIdentityBranch.Fields.Exists("DSDBM_SPECS_TORSO_NAME") Then

            'Get the torso name and remove any top element used by the radio
            'Top element is ":"
            strTorsoNameTrimmed = (objIdentityBranch.Fields("DSDBM_SPECS_TORSO_NAME").ValueString(1))

            ' Comparing a String to Nothing in VB treats Nothing as an empty string. So an empty
            ' torso name gets no colon, lngTrimLength stays 0 and the label loop is skipped.
            If strTorsoNameTrimmed <> Nothing Then
                strTorsoNameTrimmed = strTorsoNameTrimmed & ":"
            End If

            'Find out the length of the trim text
            lngTrimLength = Len6(strTorsoNameTrimmed)
        End If

        objIdentityBranch = Nothing

        Dim objAlphaLabelItem As IdbItem
        Dim eAlphaType As dsdbm_alphaLabelType_t
        Dim i As Int32
        Dim str As String

        'With Ms dos files torso name length can be >0, alpha label len >0 but torso name = ""
        'it already has the correct torso name and does not need to be trimmed
        If lngTrimLength <> 0 Then

            ' Labels are read from and written to the destination's item 73, while the name came
            ' from the source's item 34.
            objAlphaLabelItem = objDestProv.Items.Item(73)

            For i = 1 To objAlphaLabelItem.RecordCount
                eAlphaType = objAlphaLabelItem.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(i)
                ' Only option mode and option name labels are trimmed; other label types keep any
                ' prefix.
                If eAlphaType = dsdbm_alphaLabelOptionMode Or _
                  eAlphaType = dsdbm_alphaLabelOptionName Then

                    str = objAlphaLabelItem.Fields.Item("DSDBM_ALPHA_LABEL_LABEL").ValueString(i)
                    ' Left returns the whole string when it is shorter than lngTrimLength, so
                    ' short labels simply fail the match.
                    If StrComp(Left(str, lngTrimLength), strTorsoNameTrimmed) = 0 Then
                        ' Mid from lngTrimLength + 1 keeps everything after the colon. A label
                        ' equal to the prefix becomes empty.
                        objAlphaLabelItem.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(i) = Mid(str, (lngTrimLength + 1))
                    End If
                End If

            Next
            objAlphaLabelItem = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Copies the APCO-prefixed selector fields of the source into the unprefixed fields of the
    ''' destination. Zone label refs are copied per record; the item 220 fields are copied only for
    ''' record 1.
    ''' </summary>
    Private Sub MapSelectorsToMrBlue(ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        'Add any selector mapping that is required to enable MR mode
        Dim i As Int32
        Dim objDestPrimarySelectorItem As IdbItem
        Dim objSrcPrimarySelectorItem As IdbItem


        ' The count comes from the source item 219, so the destination item 219 must have at least
        ' as many records.
        For i = 1 To objSrcProvider.Items.Item(219).RecordCount
            'Map DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF to DSDBM_APCO_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF
            objDestProvider.Items.Item(219).Fields.Item("DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF").ValueLong(i) = _
            objSrcProvider.Items.Item(219).Fields.Item("DSDBM_APCO_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF").ValueLong(i)
        Next

        objDestPrimarySelectorItem = objDestProvider.Items.Item(220)
        objSrcPrimarySelectorItem = objSrcProvider.Items.Item(220)
        objDestPrimarySelectorItem.Fields("DSDBM_16WAY_SELECTOR_OPERATION").ValueLong(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_APCO_16WAY_SELECTOR_OPERATION").ValueLong(1)

        objDestPrimarySelectorItem.Fields("DSDBM_3WAY_SELECTOR_OPERATION").ValueLong(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_APCO_3WAY_SELECTOR_OPERATION").ValueLong(1)

        objDestPrimarySelectorItem.Fields("DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT").ValueLong(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_APCO_3WAY_SELECTOR_ZONE_ASSIGNMENT").ValueLong(1)

        objDestPrimarySelectorItem.Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1)

        objDestPrimarySelectorItem.Fields("DSDBM_16WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_APCO_16WAY_SELECTOR_ASSIGNMENT").ValueLong(1)

        ' This field is copied as a number list rather than a single long.
        objDestPrimarySelectorItem.Fields("DSDBM_3WAY_SWITCH_VALUES").ValueNumList(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_APCO_3WAY_SWITCH_VALUES").ValueNumList(1)
    End Sub

    ''' <summary>
    ''' This is the reverse of MapSelectorsToMrBlue, copying unprefixed source fields into
    ''' APCO-prefixed destination fields with the same record rules. Before that, record 16 of
    ''' AnnunciatorNumber in item 3 of the destination head partition is set to 7 whatever the
    ''' source holds.
    ''' </summary>
    Private Sub MapSelectorsFromMrBlue(ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)
        'Add any selector mapping that is required to enable MR mode

        'Map the global annunciator enable field, minor bug so need to do it here
        CType(objDestProvider, IProviderReader(Of IdbPartition)).HeadPartition.Items(3).Fields("AnnunciatorNumber").ValueLong(16) = 7


        Dim i As Int32
        Dim objDestPrimarySelectorItem As IdbItem
        Dim objSrcPrimarySelectorItem As IdbItem

        ' The count comes from the source item 219, so the destination item 219 must have at least
        ' as many records.
        For i = 1 To objSrcProvider.Items.Item(219).RecordCount
            'Map DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF from DSDBM_APCO_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF
            objDestProvider.Items.Item(219).Fields.Item("DSDBM_APCO_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF").ValueLong(i) = _
            objSrcProvider.Items.Item(219).Fields.Item("DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF").ValueLong(i)
        Next

        objDestPrimarySelectorItem = objDestProvider.Items.Item(220)
        objSrcPrimarySelectorItem = objSrcProvider.Items.Item(220)
        objDestPrimarySelectorItem.Fields("DSDBM_APCO_16WAY_SELECTOR_OPERATION").ValueLong(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_16WAY_SELECTOR_OPERATION").ValueLong(1)

        objDestPrimarySelectorItem.Fields("DSDBM_APCO_3WAY_SELECTOR_OPERATION").ValueLong(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_3WAY_SELECTOR_OPERATION").ValueLong(1)

        objDestPrimarySelectorItem.Fields("DSDBM_APCO_3WAY_SELECTOR_ZONE_ASSIGNMENT").ValueLong(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT").ValueLong(1)

        objDestPrimarySelectorItem.Fields("DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1)

        objDestPrimarySelectorItem.Fields("DSDBM_APCO_16WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_16WAY_SELECTOR_ASSIGNMENT").ValueLong(1)

        ' This reaches item 220 through the provider again; it is the same item as
        ' objDestPrimarySelectorItem.
        objDestProvider.Items.Item(220).Fields("DSDBM_APCO_3WAY_SWITCH_VALUES").ValueNumList(1) = _
          objSrcPrimarySelectorItem.Fields("DSDBM_3WAY_SWITCH_VALUES").ValueNumList(1)
    End Sub

    ''' <summary>
    ''' Rescales the contrast level in record 1 of item 38 of each head partition, with the tier
    ''' name choosing the mapping. On other tiers, 0-2 scale by 25 to 0, 25 and 50; 3-10 give 54 to
    ''' 81 in steps of 50/13; and above 10 follows the TP9000 rule. Branches test
    ''' in order, so exactly 2, 5 or 10 falls into the lower branch.
    ''' </summary>
    Private Sub NormaliseConrastLevel(ByVal tier As Itier, _
    ByVal objSrcProvider As Iprovider, _
    ByVal objDestProvider As Iprovider)
        'The v8 contrast levels range from 0-50 with 0 being the lowest contrast.  
        'Edacs contrast levels range from 0-10 with 2 being the lowest.  In addition 0 and 1 do not yield any visible display.
        'Renormalise contrast levels 2-10 to 5-50
        'Renormalise contrast levels 0-1 to 0-2

        'Snowbird (Tp9100) Contrast levels range from 10-50, 0-9 don't yield a visible display
        'so to normalise we to rescale 0-50 

        Dim objSrcIdentityPartition As IdbPartition
        Dim objDestIdentityPartition As IdbPartition

        objSrcIdentityPartition = CType(objSrcProvider, IProviderReader(Of IdbPartition)).HeadPartition
        objDestIdentityPartition = CType(objDestProvider, IProviderReader(Of IdbPartition)).HeadPartition

        'TEST CASE IDM09000001, IDM09000002 and IDM09000003 have contrast levels 0 and 50.  Are these acceptable

        If tier.CurrentTierInfo.TierName = "TP9000" Then
            'map values 6-10 from the TP9000 to 30-50 for the TM9000
            If objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) <= 10 Then
                ' TP9000 levels 0 to 10 scale by 5, so 6 gives 30 and 10 gives 50.
                objDestIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) = CInt(objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) * 5)
                'Otherwise renormalise the contrast levels 
            Else
                ' Above 10 each level adds 50/13 to a base of 50. So 11 gives round(3.85) + 50 =
                ' 54, and 23 gives 100.
                objDestIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) = _
                  CInt(Round((objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) - 10) * (50 / 13), 0) + 50)
            End If
        Else
            'Otherwise map values 2-5 and 10-15 into 10 values between 0 to 2
            'If the requested value is less than 2 then simply scale by a factor of 25
            If objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) <= 2 Then
                objDestIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) = CInt(objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) * 25)
            ElseIf (objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) > 2) And (objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) <= 5) Then
                'The slim line uses the values 2-5
                objDestIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) = _
                  CInt(Round((objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) - 2) * (50 / 13), 0) + 50)
            ElseIf (objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) > 5) And (objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) <= 10) Then
                'Only slimline uses the values 5-10
                objDestIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) = _
                  CInt(Round((objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) - 2) * (50 / 13), 0) + 50)
            Else
                'The slim line uses the values 10-15
                objDestIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) = _
                 CInt(Round((objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) - 10) * (50 / 13), 0) + 50)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the inverse direction; CInt rounds to nearest rather than truncating. On other
    ''' tiers, above 50 the base is 2, so 62 gives round(3.12) + 2 = 5.
    ''' </summary>
    Private Sub DeNormaliseConrastLevel(ByVal tier As Itier, _
 ByVal objSrcProvider As Iprovider, _
 ByVal objDestProvider As Iprovider)
        'The v8 contrast levels range from 0-50 with 0 being the lowest contrast.  
        'Edacs contrast levels range from 0-10 with 2 being the lowest.  In addition 0 and 1 do not yield any visible display.
        'DeNormalise contrast levels 50-2 to 10-2
        'DeNormalise contrast levels 0-1 to 0-1

        'Snowbird (Tp9100) Contrast levels range from 10-50, 0-9 don't yield a visible display
        'so to normalise we to rescale 0-50


        Dim objSrcIdentityPartition As IdbPartition
        Dim objDestIdentityPartition As IdbPartition

        objSrcIdentityPartition = CType(objSrcProvider, IProviderReader(Of IdbPartition)).HeadPartition
        objDestIdentityPartition = CType(objDestProvider, IProviderReader(Of IdbPartition)).HeadPartition

        If tier.CurrentTierInfo.TierName = "TP9000" Then
            'map values 30-50 from the TM9000 to 6-10 for the TP9000
            If objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) <= 50 Then
                ' Values of 50 or below divide by 5 and round, so 27 gives 5 and 28 gives 6.
                objDestIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) = CInt(objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) / 5)
                'Otherwise renormalise the contrast levels 
            Else
                ' Above 50 the step is reversed. For example, 100 gives round(50 × 13/50) + 10 =
                ' 23 and 54 gives 11, matching NormaliseConrastLevel.
                objDestIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) = _
                  CInt(Round((objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) - 50) / (50 / 13), 0) + 10)
            End If
        Else
            'If the requested value is 50 or less then simply scale down by a factor of 25
            If objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) <= 50 Then
                ' Values of 50 or below divide by 25 and round, so 0-12 give 0, 13-37 give 1 and
                ' 38-50 give 2. A level of 30 therefore comes back as 1.
                objDestIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) = CInt(objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) / 25)
            Else
                'The slim line uses the values 2-5 and 10-15
                objDestIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) = _
                  CInt(Round((objSrcIdentityPartition.Items.Item(38).Fields.Item("DSDBM_CONTRAST_LEVEL").ValueLong(1) - 50) / (50 / 13), 0) + 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each network record, the source item 230 permit tone is copied into the destination item
    ''' 200 proceed-to-talk flag when the source protocol is MDC1200. For any other protocol the
    ''' flag is disabled.
    ''' </summary>
    Private Sub MapDatabaseChangesDB266ToDB267(ByVal objSrcProvider As Iprovider, _
        ByVal objDestProvider As Iprovider)

        'Map DB266 -> DB267 (beta 4)
        Dim lngNetworkRecord As Int32

        ' The loop runs over destination item 21 but indexes items 200 and 230 by the same number,
        ' so those items must have at least that many records.
        For lngNetworkRecord = 1 To objDestProvider.Items.Item(21).RecordCount
            'We have moved the proceed to talk tone from the trunked item if protocol is MDC1200 (item 230)
            'into the zone section if protocol is edacs (zone) (item 200)
            'Check for trunked protocol
            If objSrcProvider.Items.Item(200).Fields.Item("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngNetworkRecord) = _
            dsdbm_protocolType_t.dsdbm_protocolTypeMDC1200 Then
                objDestProvider.Items.Item(200).Fields.Item("DSDBM_PROCEED_TO_TALK_TONE_ENABLED").ValueLong(lngNetworkRecord) = _
                    objSrcProvider.Items.Item(230).Fields.Item("DSDBM_APCO_TRUNKED_PERMIT_TONE").ValueLong(lngNetworkRecord)
            Else
                objDestProvider.Items.Item(200).Fields.Item("DSDBM_PROCEED_TO_TALK_TONE_ENABLED").ValueLong(lngNetworkRecord) = dsdbm_proceedToTalkToneEnable_t.dsdbm_proceedToTalkToneDisabled
            End If
        Next

    End Sub

    ''' <summary>
    ''' This is the reverse of DB266 to DB267. It also writes a max slot size of 750 into every
    ''' looped item 230 record, whatever the protocol.
    ''' </summary>
    Private Sub MapDatabaseChangesDB267ToDB266(ByVal objSrcProvider As Iprovider, _
    ByVal objDestProvider As Iprovider)
        'Map DB267 (beta 4) to DB266
        'Extract the proceed to talk tone and map it into the trunked item if protocol is MDC1200 (item 230)
        'Check for trunked protocol
        Dim lngNetworkRecord As Int32

        ' Runs once on the destination before any record is mapped.
        gobjLocalTier.ProgIO.RemoveSpeakerUnmuteTapOut(objDestProvider)

        For lngNetworkRecord = 1 To objDestProvider.Items.Item(21).RecordCount
            If objSrcProvider.Items.Item(200).Fields.Item("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngNetworkRecord) = _
            dsdbm_protocolType_t.dsdbm_protocolTypeMDC1200 Then
                objDestProvider.Items.Item(230).Fields.Item("DSDBM_APCO_TRUNKED_PERMIT_TONE").ValueLong(lngNetworkRecord) = _
                    objSrcProvider.Items.Item(200).Fields.Item("DSDBM_PROCEED_TO_TALK_TONE_ENABLED").ValueLong(lngNetworkRecord)

            Else
                objDestProvider.Items.Item(230).Fields.Item("DSDBM_APCO_TRUNKED_PERMIT_TONE").ValueLong(lngNetworkRecord) = dsdbm_proceedToTalkToneEnable_t.dsdbm_proceedToTalkToneDisabled
            End If

            ' Written for MDC1200 and non-MDC1200 records alike.
            objDestProvider.Items.Item(230).Fields.Item("DSDBM_APCO_TRUNKED_MAX_SLOT_SIZE").ValueLong(lngNetworkRecord) = 750
        Next

    End Sub

    ''' <summary>
    ''' Carries the editable scan group flag into the enabled flag, capping enabled groups at 50.
    ''' For example, with 60 editable groups, records up to the 50th editable one copy their flag
    ''' and every record after it is disabled.
    ''' </summary>
    Private Sub MapDatabaseChangesDB267ToDB268(ByVal objSrcProvider As Iprovider, _
    ByVal objDestProvider As Iprovider)
        Dim i As Int32, lngGroupCount As Int32
        Dim objItem As IdbItem

        lngGroupCount = 0
        objItem = objSrcProvider.Items.Item(dsdbItems_t.dsdbItemProgGroup)
        ' With no records the loop is skipped, but the menu is still rebuilt.
        If objItem.RecordCount > 0 Then
            For i = 1 To objItem.RecordCount
                If objItem.Fields.Item("DSDBM_GROUP_EDITABLE_SCAN_GROUP").ValueLong(i) = dsdbm_enable_t.DSDBM_ENABLED Then
                    lngGroupCount = lngGroupCount + 1
                End If

                'Never set more than 50 groups - TM 9100 limits the total with +1 for radio use.
                If lngGroupCount > 50 Then
                    ' Once the count passes 50, every remaining record is disabled, including ones
                    ' whose editable flag is off.
                    objDestProvider.Items.Item(dsdbItems_t.dsdbItemProgGroup). _
                       Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(i) = dsdbm_enable_t.DSDBM_DISABLED
                Else
                    ' Below the cap the flag value is copied as is, so a disabled editable flag
                    ' gives a disabled group.
                    objDestProvider.Items.Item(dsdbItems_t.dsdbItemProgGroup). _
                        Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(i) = _
                        objSrcProvider.Items.Item(dsdbItems_t.dsdbItemProgGroup). _
                        Fields.Item("DSDBM_GROUP_EDITABLE_SCAN_GROUP").ValueLong(i)
                End If

            Next
        End If
        objItem = Nothing

        ' The menu is rebuilt only after all group records are mapped, so it sees the new enabled
        ' flags.
        gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
    End Sub


    ''' <summary>
    ''' An enabled group-scan record ends editable and disabled. An enabled record of another scan
    ''' type ends with both flags disabled.
    ''' </summary>
    Private Sub MapDatabaseChangesDB268ToDB267(ByVal objSrcProvider As Iprovider, _
    ByVal objDestProvider As Iprovider)
        Dim i As Int32
        Dim objItem As IdbItem

        objItem = objSrcProvider.Items.Item(dsdbItems_t.dsdbItemProgGroup)

        For i = 1 To objItem.RecordCount

            ' ScanType_t9k is read with the same record number i, so that field must be indexed in
            ' step with the group item.
            If (objItem.Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(i) = dsdbm_enable_t.DSDBM_ENABLED) AndAlso _
                (objSrcProvider.Field("ScanType_t9k").ValueLong(i) = dsdbm_scanType_t9k_t.dsdbm_scanType_t9kGroupScan) Then
                'Set this scan group to editable if enabled
                objDestProvider.Items.Item(dsdbItems_t.dsdbItemProgGroup). _
                    Fields.Item("DSDBM_GROUP_EDITABLE_SCAN_GROUP").ValueLong(i) = _
                    objItem.Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(i)
            Else
                'Always disable as this is now being used as an editable flag.
                objDestProvider.Items.Item(dsdbItems_t.dsdbItemProgGroup). _
                    Fields.Item("DSDBM_GROUP_EDITABLE_SCAN_GROUP").ValueLong(i) = dsdbm_enable_t.DSDBM_DISABLED
            End If

            If (objItem.Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(i) = dsdbm_enable_t.DSDBM_ENABLED) Then
                'Disable this scan group if enabled - only the editables are used for DB268 onwards
                objDestProvider.Items.Item(dsdbItems_t.dsdbItemProgGroup). _
                    Fields.Item("DSDBM_PROG_GROUP_ENABLED").ValueLong(i) = _
                    dsdbm_enable_t.DSDBM_DISABLED
            End If

        Next
        objItem = Nothing

        gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
    End Sub

    ''' <summary>
    ''' Same mapping as DB266 to DB267, with the same record-count rule over item 21.
    ''' </summary>
    Private Sub MapDatabaseChangesDB257ToDB260(ByVal objSrcProvider As Iprovider, _
        ByVal objDestProvider As Iprovider)
        Dim lngNetworkRecord As Int32

        For lngNetworkRecord = 1 To objDestProvider.Items.Item(21).RecordCount
            If objSrcProvider.Items.Item(200).Fields.Item("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngNetworkRecord) = _
            dsdbm_protocolType_t.dsdbm_protocolTypeMDC1200 Then
                objDestProvider.Items.Item(200).Fields.Item("DSDBM_PROCEED_TO_TALK_TONE_ENABLED").ValueLong(lngNetworkRecord) = _
                    objSrcProvider.Items.Item(230).Fields.Item("DSDBM_APCO_TRUNKED_PERMIT_TONE").ValueLong(lngNetworkRecord)
            Else
                objDestProvider.Items.Item(200).Fields.Item("DSDBM_PROCEED_TO_TALK_TONE_ENABLED").ValueLong(lngNetworkRecord) = dsdbm_proceedToTalkToneEnable_t.dsdbm_proceedToTalkToneDisabled
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same mapping as DB267 to DB266, including the fixed 750 slot size for every record.
    ''' </summary>
    Private Sub MapDatabaseChangesDB260ToDB257(ByVal objSrcProvider As Iprovider, _
        ByVal objDestProvider As Iprovider)
        'Extract the proceed to talk tone and map it into the trunked item if protocol is MDC1200 (item 230)
        'Check for trunked protocol
        Dim lngNetworkRecord As Int32

        gobjLocalTier.ProgIO.RemoveSpeakerUnmuteTapOut(objDestProvider)

        For lngNetworkRecord = 1 To objDestProvider.Items.Item(21).RecordCount
            If objSrcProvider.Items.Item(200).Fields.Item("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngNetworkRecord) = _
            dsdbm_protocolType_t.dsdbm_protocolTypeMDC1200 Then
                objDestProvider.Items.Item(230).Fields.Item("DSDBM_APCO_TRUNKED_PERMIT_TONE").ValueLong(lngNetworkRecord) = _
                    objSrcProvider.Items.Item(200).Fields.Item("DSDBM_PROCEED_TO_TALK_TONE_ENABLED").ValueLong(lngNetworkRecord)
            Else
                objDestProvider.Items.Item(230).Fields.Item("DSDBM_APCO_TRUNKED_PERMIT_TONE").ValueLong(lngNetworkRecord) = dsdbm_proceedToTalkToneEnable_t.dsdbm_proceedToTalkToneDisabled
            End If

            objDestProvider.Items.Item(230).Fields.Item("DSDBM_APCO_TRUNKED_MAX_SLOT_SIZE").ValueLong(lngNetworkRecord) = 750
        Next

    End Sub


    ''' <summary>
    ''' Returns False on the first blocking condition, and nothing is written to the destination
    ''' either way.
    ''' </summary>
    Private Function MapDatabaseChangesDB315ToDB302(ByVal tier As Itier, _
    ByVal objSrcProvider As Iprovider, _
    ByVal objDestProvider As Iprovider) As Boolean
        '2 Tone uSb added to the trunking item
        'Profile is 2 tone signalling 99/2tone signalling 99 is not supported 
        Dim lngSignallingIndex As Int32
        Dim sMessage As String
        Dim lngProIndex As Int32
        '-Protocol type
        'Check the function key assignment item for the silent key. If the silent key has
        'been assigned as a function then present a dialog warning the backlighting will 
        'be lost.

        If gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, _
            pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_LEVEL) = True Then

            ' The backlight key check reads tier.CurrentProvider, not objSrcProvider.
            sMessage = Resources.BacklightingLevelOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeContinu
            tier.Messenger.MsgBox(sMessage, MsgBoxStyle.Exclamation)
            Return False
        End If

        ' The record number found in item 21 is reused to index item 200.
        lngSignallingIndex = objSrcProvider.Items(21).Fields("SignallingType").FindLong(dsdbm_signalingType_t.dsdbm_signalingTypeDualToneSingleFrequency)
        lngProIndex = objSrcProvider.Items(200).Fields.Item("DSDBM_NETWORK_APCO_PROFILE_ID").ValueLong(lngSignallingIndex)

        If (lngSignallingIndex > 0) And _
            (objSrcProvider.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngSignallingIndex) = _
             dsdbm_protocolType_t.dsdbm_protocolTypeTwoToneSignalling99_2_2Tone) Then
            'Message prompt and exit. 
            sMessage = Resources.Profile_Tk0_IsUsing2ToneSignallingtype992ToneSignallingtype99IsNotSupportedInThisDatabaseVersion
            ' The profile ID goes in as the third MsgBox argument.
            tier.Messenger.MsgBox(sMessage, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, CStr(lngProIndex))
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' For every network record, the inhibit source IDs in item 209 whose profile ID matches the
    ''' record's APCO profile ID are written to the four fixed fields. Only the first four matches
    ''' are kept.
    ''' </summary>
    Private Function MapDatabaseChangesDB316ToDB315(ByVal tier As Itier, _
    ByVal objSrcProvider As Iprovider, _
    ByVal objDestProvider As Iprovider) As Boolean
        'Prior to DB316 we restricted the number of IDs in the inhibit uninhibit rx id list to 4.  
        'This limit has been removed in DB316 however the database does not support greater than 4 so
        'in order to provide backwards compatibility in the database generator we only allow the export of 4 rx ids per channel
        'from DB316 to lower versions.  We achieve this by taking the first four ids from the list.
        'Map the ingest profile 'DSDBM_NETWORK_APCO_INHIBIT_SRC_ID' based on the 
        'the network zone profile 'DSDBM_NETWORK_APCO_INHIBIT_PROFILE_ID'  
        Dim lngNetworkRecord As Int32
        Dim lngProFileId As Int32
        Dim lngInhibitRecords() As Int32
        Dim strMessage As String

        For lngNetworkRecord = 1 To objSrcProvider.Items.Item(200).RecordCount
            lngProFileId = objSrcProvider.Items.Item(200).Fields.Item("DSDBM_NETWORK_APCO_PROFILE_ID").ValueLong(lngNetworkRecord)
            'Find the appropriate zone profile
            If objSrcProvider.Items.Item(209).FindMatchesLong("DSDBM_APCO_INHIBIT_PROFILE_ID", lngProFileId, lngInhibitRecords) Then
                ' The prompt appears once per network record with more than four matches. No
                ' returns False with earlier records already written; Yes drops the fifth match
                ' onward.
                If lngInhibitRecords.Length > 4 Then
                    strMessage = Resources.OnlyTheFirst4IdsInTheInhibitUninhibitRxIdListCanBeSavedForThisVersionDoYouWishToContinue
                    If tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Return False
                    End If
                End If
                ' lngInhibitRecords is zero-based and holds item 209 record numbers, so index 0 is
                ' the first match.
                objDestProvider.Items.Item(200).Fields.Item("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_1").ValueLong(lngNetworkRecord) = _
                    objSrcProvider.Items.Item(209).Fields.Item("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID").ValueLong(lngInhibitRecords(0))
                If lngInhibitRecords.Length > 1 Then objDestProvider.Items.Item(200).Fields.Item("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_2").ValueLong(lngNetworkRecord) = _
                    objSrcProvider.Items.Item(209).Fields.Item("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID").ValueLong(lngInhibitRecords(1))
                If lngInhibitRecords.Length > 2 Then objDestProvider.Items.Item(200).Fields.Item("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_3").ValueLong(lngNetworkRecord) = _
                    objSrcProvider.Items.Item(209).Fields.Item("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID").ValueLong(lngInhibitRecords(2))
                If lngInhibitRecords.Length > 3 Then objDestProvider.Items.Item(200).Fields.Item("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_4").ValueLong(lngNetworkRecord) = _
                    objSrcProvider.Items.Item(209).Fields.Item("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID").ValueLong(lngInhibitRecords(3))

            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Fails before any change if the digital output action list contains 50. The menu is rebuilt
    ''' only on success.
    ''' </summary>
    Private Function MapDatabaseChangesDB323ToDB320(ByVal tier As Itier, _
   ByVal objSrcProvider As Iprovider, _
   ByVal objDestProvider As Iprovider) As Boolean
        'The converted front panel sets include the speaker unmute in the digital programmable DSDBM_TX_AUDIO which are already in the database
        'Earlier versions do not support it, we do not want to get into versioning for two FP sets, so need to remove the speaker
        'unmute from the FP strings so they do not try and download and exist in the FP set.

        Dim objAction As Types.IdbField
        Dim sMessage As String
        ' The check runs on the destination's item 56, not the source.
        objAction = objDestProvider.Items.Item(56).Fields.Item("DigitalIOOutputAction")
        'dsdbs_speakerUnmuteStatus = 50'txAudio      
        If objAction.FindLong(50) <> -1 Then 'Spk unmute included in the bitmask
            'Prompt the user with the parameter names
            sMessage = Resources.ThisRadioDatabaseVersionDoesNotSupportSpeakerUnmuteStatusAsADigitalProgrammableIoOutput

            ' Returning here skips the menu rebuild below.
            tier.Messenger.MsgBox(sMessage, MsgBoxStyle.Exclamation)
            Return False
        End If

        gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

        Return True
    End Function

End Module
