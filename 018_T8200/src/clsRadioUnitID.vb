Option Strict Off
Option Explicit On
Imports System.Math
Imports Garteno.Utilities
Imports Types
Imports XpaCore

''' <summary>
''' Derived-field getters, setters and validators for radio unit IDs and group addresses. Group rows
''' live in item 121 keyed by DSDBM_MPT_GROUPS_NETWORK_ID, and the dialling scheme per network lives
''' in item 115.
''' </summary>
Friend Class clsRadioUnitID
    ''' <summary>
    ''' These are compared as exact strings against DerivedFieldID to tell the individual field from
    ''' the group address field.
    ''' </summary>
    Const cANN_INDIVIDUAL As String = "120.DSDBM_ANN_LEAD"
    Const cANN_GROUP As String = "121.DSDBM_ANN_GRP_LEAD"

    Public Sub GetOwnGroupNumber(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)

        Dim lngValue As Integer
        With Provider.Items(115)
            ' The dialling scheme comes from the item 115 record whose
            ' DSDBM_MPT_FLEET_ID_NETWORK_ID matches this group's network ID, not from the active
            ' network.
            lngValue = .Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(.Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").FindLong(Provider.Items(121).Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(RecordNr), 0))
        End With
        If lngValue <> dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then

            If Provider.Items(121).Fields("DSDBM_MPT_GROUP_USES_PREFIX_IDENT").ValueLong(RecordNr) = 0 Then
                ' Without prefix/ident addressing the group number is shown, and the prefix and
                ' ident UI fields are zeroed so only one addressing form is populated.
                gobjLocalTier.MPT.GetFleetHighGroupNumber(Provider, DerivedFieldID, RecordNr)
                Provider.Items(121).Fields("DSDBM_MPT_GROUP_PREFIX_UI").ValueLong(RecordNr) = 0
                Provider.Items(121).Fields("DSDBM_MPT_GROUP_IDENT_UI").ValueLong(RecordNr) = 0
            End If
        Else
            ' Under ANN this derived field is not used, so it is held at its default.
            Provider.Field(DerivedFieldID).ValueLong(RecordNr) = Provider.Field(DerivedFieldID).DefaultValueLong
        End If
    End Sub
    Public Sub SetOwnGroupNumber(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)

        Dim lngGroupPrefixIdent As Integer
        Dim lngValue As Integer
        With Provider.Items(115)
            lngValue = .Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(.Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").FindLong(Provider.Items(121).Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(RecordNr), 0))
        End With

        If lngValue <> dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then
            lngGroupPrefixIdent = Provider.Field(DerivedFieldID).ValueLong(RecordNr)

            ' A zero group number is ignored, so clearing the number does not change the
            ' prefix/ident flag. A nonzero number clears the flag before the number is stored.
            If lngGroupPrefixIdent <> 0 Then
                ' Set the UsesPrefix flag to false
                Provider.Items(121).Fields("DSDBM_MPT_GROUP_USES_PREFIX_IDENT").ValueLong(RecordNr) = 0
                ' Group number is OK, so assign it
                gobjLocalTier.MPT.SetFleetHighGroupNumber(Provider, DerivedFieldID, RecordNr)
            End If
        End If
    End Sub
    Public Sub GetOwnGroupPrefix(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)

        Dim lngValue As Integer
        With Provider.Items(115)
            lngValue = .Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(.Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").FindLong(Provider.Items(121).Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(RecordNr), 0))
        End With
        If lngValue <> dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then
            ' If the prefix is being used, get the prefix
            If Provider.Items(121).Fields("DSDBM_MPT_GROUP_USES_PREFIX_IDENT").ValueLong(RecordNr) = 1 Then
                Provider.Field(DerivedFieldID).ValueLong(RecordNr) = Provider.Items(121).Fields("DSDBM_MPT_GROUP_PREFIX").ValueLong(RecordNr)
                ' Number and prefix/ident addressing are exclusive, so showing the prefix clears
                ' the group number.
                Provider.Items(121).Fields("DSDBM_MPT_GROUP_NUMBER").ValueLong(RecordNr) = 0
            End If
        Else
            Provider.Field(DerivedFieldID).ValueLong(RecordNr) = Provider.Field(DerivedFieldID).DefaultValueLong
        End If
    End Sub
    Public Sub SetOwnGroupPrefix(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)

        Dim groupNumber As Integer
        Dim groupPrefix As Integer
        Dim fleetDialingScheme As Integer
        Dim mptNumberAndPrefixID As Integer
        Dim fleetID As Integer

        Dim mptNumberAndPrefix As IdbItem = Provider.Items(115)
        Dim mptGroup As IdbItem = Provider.Items(121)

        'Group addressing has to reference the record in the DSDB_MPT_FLEET_NUMBER_AND_PREFIX key/index
        'with the same value as the DSDBM_MPT_GROUPS_NETWORK_ID key/index on the DSDB_MPT_GROUPS item.
        fleetID = mptGroup.Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(RecordNr)

        'Only when using group prefix idents will we need to set the prefix
        mptNumberAndPrefixID = mptNumberAndPrefix.Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").FindLong(fleetID)
        fleetDialingScheme = mptNumberAndPrefix.Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(mptNumberAndPrefixID)
        If fleetDialingScheme <> dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then
            ' If no group number, use the entered group prefix, else derive it from the fleet prefix.
            groupNumber = mptGroup.Fields("DSDBM_MPT_GROUP_NUMBER").ValueLong(RecordNr)
            ' With no group number, the entered prefix is stored as it stands, including zero, and
            ' DSDBM_MPT_GROUP_USES_PREFIX_IDENT is not touched here.
            If groupNumber = 0 Then
                groupPrefix = Provider.Field(DerivedFieldID).ValueLong(RecordNr)
                mptGroup.Fields("DSDBM_MPT_GROUP_PREFIX").ValueLong(RecordNr) = groupPrefix
            Else
                ' When a group number exists, the entered prefix is ignored and the stored prefix
                ' is derived from the fleet's number prefix through PFIX1327.
                mptGroup.Fields("DSDBM_MPT_GROUP_PREFIX").ValueLong(RecordNr) = gobjLocalTier.MPT.PFIX1327(mptNumberAndPrefix.Fields("DSDBM_MPT_FLEET_NUMBER_PREFIX").ValueLong(mptNumberAndPrefixID))
            End If
        End If
    End Sub
    Public Sub GetOwnGroupIdent(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)

        Dim lngValue As Integer
        With Provider.Items(115)
            lngValue = .Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(.Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").FindLong(Provider.Items(121).Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(RecordNr), 0))
        End With
        If lngValue <> dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then
            Dim MPTGroup As IdbItem
            MPTGroup = Provider.Items(121)
            If MPTGroup.Fields("DSDBM_MPT_GROUP_USES_PREFIX_IDENT").ValueLong(RecordNr) = 1 Then
                Provider.Field(DerivedFieldID).ValueLong(RecordNr) = MPTGroup.Fields("DSDBM_MPT_GROUP_IDENT").ValueLong(RecordNr)
                MPTGroup.Fields("DSDBM_MPT_GROUP_NUMBER").ValueLong(RecordNr) = 0
            End If
            MPTGroup = Nothing
        Else
            Provider.Field(DerivedFieldID).ValueLong(RecordNr) = Provider.Field(DerivedFieldID).DefaultValueLong
        End If
    End Sub
    Public Sub SetOwnGroupIdent(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)
        Dim lngGroupPrefixIdent As Integer

        Dim lngValue As Integer
        With Provider.Items(115)
            lngValue = .Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(.Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").FindLong(Provider.Items(121).Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(RecordNr), 0))
        End With
        If lngValue <> dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then
            lngGroupPrefixIdent = Provider.Field(DerivedFieldID).ValueLong(RecordNr)
            ' A nonzero ident switches the group to prefix/ident addressing. Zero leaves both the
            ' flag and the stored ident as they were.
            If lngGroupPrefixIdent <> 0 Then
                ' Set the UsesPrefix flag to true
                Provider.Items(121).Fields("DSDBM_MPT_GROUP_USES_PREFIX_IDENT").ValueLong(RecordNr) = 1

                ' Group ident is OK, so assign it
                Provider.Items(121).Fields("DSDBM_MPT_GROUP_IDENT").ValueLong(RecordNr) = lngGroupPrefixIdent
            End If
        Else
            Provider.Field(DerivedFieldID).ValueLong(RecordNr) = Provider.Field(DerivedFieldID).DefaultValueLong
        End If
    End Sub
    Public Function ValidateRadioUnitID(ByVal objTier As Itier, ByVal lngValue As Integer, ByVal lngRecordNr As Integer) As Boolean

        Dim lngResentActiveNetworkId As Integer
        Dim Country As dsdbm_diallingScheme_t
        ' Record 1 of item 1107 gives the active network's record number, which then indexes item
        ' 115.
        lngResentActiveNetworkId = objTier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        Country = objTier.CurrentProvider.Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngResentActiveNetworkId)
        If Country = DSDBM_DIALLING_SCHEME_CHINA Then
            ' The China scheme accepts 1 to 8100 inclusive: 8100 passes, while 0 and 8101 fail.
            ' Other schemes defer to the MPT1343 check against the fleet's high individual number.
            If lngValue > 8100 OrElse lngValue < 1 Then
                Return False
            Else
                Return True
            End If
        Else
            Return gobjLocalTier.MPT.ValidateMPT1343Number(objTier, lngValue, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", False)
        End If

    End Function

    Public Function ValidateIndCallMin(ByVal tier As Itier, ByVal value As Integer, ByVal recordNr As Integer) As Boolean

        Dim domDSDBM As IdbItem
        Dim rc As Boolean
        Dim Country As Integer

        domDSDBM = tier.CurrentProvider.Items(1216)
        rc = True

        ' If call min set to zero then max must be zero
        If value = 0 Then
            Call gobjLocalTier.MPT.ValidateZeroDependency(tier, recordNr, "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI", False)
            Return rc
        End If

        ' recordNr is used directly as the item 115 record. Schemes other than ANN and 1327 skip
        ' the scheme check and go straight to ValidateMin.
        Country = tier.CurrentProvider.Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNr)
        If Country = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then

            rc = gobjLocalTier.ANN.ValidateANNCallMinMax(tier, domDSDBM, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI", value, recordNr)

        ElseIf Country = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327 Then

            rc = gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", True)

        End If

        ' Exit Function here returns False, the default for a Boolean result.
        If rc = False Then Exit Function

        ' This is run only after the scheme check passes, and it compares the value against the
        ' max field on the same record.
        Return gobjLocalTier.MPT.ValidateMin(tier, value, recordNr, "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI")

    End Function

    Public Function ValidateIndCallMax(ByVal tier As Itier, ByVal value As Integer, ByVal recordNr As Integer) As Boolean

        Dim domDSDBM As IdbItem
        Dim rc As Boolean
        Dim Country As Integer

        domDSDBM = tier.CurrentProvider.Items(1216)
        rc = True

        ' If call max set to zero then min must be zero
        If value = 0 Then
            Call gobjLocalTier.MPT.ValidateZeroDependency(tier, recordNr, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI", False)
            Return rc
        End If

        Country = tier.CurrentProvider.Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNr)
        If Country = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then

            rc = gobjLocalTier.ANN.ValidateANNCallMinMax(tier, domDSDBM, "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI", value, recordNr)

        ElseIf Country = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327 Then

            rc = gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", True)

        End If

        If rc = False Then Exit Function

        ' This is the mirror of ValidateIndCallMin: the value is compared against the min field on
        ' the same record.
        Return gobjLocalTier.MPT.ValidateMax(tier, value, recordNr, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI")

    End Function

    Public Function ValidateGroupCallMin(ByVal tier As Itier, ByVal value As Integer, ByVal lngRecordNr As Integer) As Boolean

        Dim domDSDBM As IdbItem
        Dim rc As Boolean
        Dim Country As Integer

        domDSDBM = tier.CurrentProvider.Items(1216)
        rc = True

        ' If call min set to zero then max must be zero
        If value = 0 Then
            Call gobjLocalTier.MPT.ValidateZeroDependency(tier, lngRecordNr, "DSDBM_MPT_GROUP_CALL_MAX_UI", False)
            Return rc
        End If

        Country = tier.CurrentProvider.Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngRecordNr)
        If Country = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then

            rc = gobjLocalTier.ANN.ValidateANNCallMinMax(tier, domDSDBM, "DSDBM_MPT_GROUP_CALL_MIN_UI", value, lngRecordNr)

        ElseIf Country = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327 Then

            ' Group limits are checked against the fleet's high group number rather than the
            ' individual number.
            rc = gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", True)

        End If

        If rc = False Then Exit Function

        Return gobjLocalTier.MPT.ValidateMin(tier, value, lngRecordNr, "DSDBM_MPT_GROUP_CALL_MAX_UI")

    End Function

    Public Function ValidateGroupCallMax(ByVal tier As Itier, ByVal value As Integer, ByVal recordNr As Integer) As Boolean

        Dim domDSDBM As IdbItem
        Dim rc As Boolean
        Dim Country As Integer

        domDSDBM = tier.CurrentProvider.Items(1216)
        rc = True

        ' If call max set to zero then min must be zero
        If value = 0 Then
            Call gobjLocalTier.MPT.ValidateZeroDependency(tier, recordNr, "DSDBM_MPT_GROUP_CALL_MIN_UI", False)
            Return rc
        End If

        Country = tier.CurrentProvider.Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNr)
        If Country = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then

            rc = gobjLocalTier.ANN.ValidateANNCallMinMax(tier, domDSDBM, "DSDBM_MPT_GROUP_CALL_MAX_UI", value, recordNr)

        ElseIf Country = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327 Then

            rc = gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", True)

        End If

        If rc = False Then Exit Function

        Return gobjLocalTier.MPT.ValidateMax(tier, value, recordNr, "DSDBM_MPT_GROUP_CALL_MIN_UI")

    End Function

    Public Function FormIsValid(ByVal tier As Itier) As Boolean

        Dim domDSDBM_RADIO_UNITS As IdbItem
        Dim dsdbScanLabel As IdbItem
        Dim GroupPrefix As Integer
        Dim GroupIdent As Integer
        Dim MptNetworkId As Integer
        Dim lngActiveNetworkID As Integer
        Dim strMainMessage As String = String.Empty
        Dim FieldError As String = String.Empty
        Dim ErrorGrpIdent As String = String.Empty
        Dim ErrorParameters() As String
        Dim blnResult As Boolean
        Dim provider As Iprovider
        Dim MPT1327 As IdbItem
        Dim MPTGroups As IdbItem
        Dim dsdbMain As IdbItem
        Dim overwriteScanLabels As Boolean
        Dim lastGroupScanRecord As Integer
        Dim groupNumber As Integer
        Dim i As Integer
        Dim scanGroupName As String
        Dim scanLabelsCopy As IdbItem
        Dim group As Integer

        provider = tier.CurrentProvider
        domDSDBM_RADIO_UNITS = provider.Items(1221)
        MPTGroups = provider.Items(121)
        MPT1327 = provider.Items(1107)
        'Get the MPT1327ID which is on the current MPT1327 item

        lngActiveNetworkID = MPT1327.Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        ' MptNetworkId is the tracker value stored on the active network record. It is the key
        ' used to filter group and scan label rows, and it differs from the record number
        ' lngActiveNetworkID.
        MptNetworkId = provider.Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngActiveNetworkID)

        '***Start of Validation Code
        blnResult = gobjLocalTier.MPT.BothZeroCheck(tier, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI", "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI")

        If blnResult = True Then
            blnResult = gobjLocalTier.MPT.BothZeroCheck(tier, "DSDBM_MPT_GROUP_CALL_MIN_UI", "DSDBM_MPT_GROUP_CALL_MAX_UI")
        End If

        If provider.Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngActiveNetworkID) = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then
            'Validate every item in group address individual numbers
            If blnResult Then blnResult = gobjLocalTier.ANN.ValidateLEADOnRadioUnitID(tier, lngActiveNetworkID)

            If blnResult Then blnResult = gobjLocalTier.ANN.ValidateRadioUnitIDForm(tier, domDSDBM_RADIO_UNITS, lngActiveNetworkID)
        Else
            ' Do not have LeadOnRadio ID checking for 1327 countries
            With domDSDBM_RADIO_UNITS
                For group = 1 To .RecordCount
                    GroupPrefix = .Fields("DSDBM_MPT_GROUP_PREFIX_UI").ValueLong(group)
                    GroupIdent = .Fields("DSDBM_MPT_GROUP_IDENT_UI").ValueLong(group)

                    FieldError = tier.Messenger.GetFieldLabel("DSDBM_MPT_GROUP_PREFIX_UI")
                    ErrorGrpIdent = tier.Messenger.GetFieldLabel("DSDBM_MPT_GROUP_IDENT_UI")

                    ' A prefix without an ident is rejected, and only the first offending row is
                    ' reported. The row shown in the message is the 1-based record number.
                    If GroupPrefix <> 0 And GroupIdent = 0 Then

                        strMainMessage = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustBe0BecauseThe_Tk1_Is0OnRow_Tk2_

                        ErrorParameters = New String() {FieldError, ErrorGrpIdent, group.ToString}
                        Call tier.Messenger.MsgBox(strMainMessage, MsgBoxStyle.Exclamation, ErrorParameters)

                        blnResult = False
                        Exit For
                    End If
                Next group
            End With
        End If

        dsdbMain = tier.CurrentProvider.Items(148)
        overwriteScanLabels = True
        ' Models without this field always overwrite the groups. A value of 1 keeps the zone
        ' workgroup groups as they are.
        If dsdbMain.Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI") Then
            If dsdbMain.Fields("DSDBM_MPT_USE_ZONE_WORKGROUP_UI").ValueLong(1) = 1 Then overwriteScanLabels = False
        End If
        'Copy the groups back unless zone workgroups are in use
        If overwriteScanLabels Then
            ' The copy-back runs whatever blnResult is, so the group rows are rewritten even when
            ' validation has failed.
            MPTGroups.EmptyItemByFilterLong("DSDBM_MPT_GROUPS_NETWORK_ID", MptNetworkId, True)
            ' This must be read after the network's rows are emptied and before the copy, so that
            ' it marks where the newly copied rows begin.
            lastGroupScanRecord = MPTGroups.RecordCount
            domDSDBM_RADIO_UNITS.CopyToItem(MPTGroups)

            'Copy the Scan List Labels into their real home
            If domDSDBM_RADIO_UNITS.Fields.Exists("DSDBM_DMR_GROUP_SCAN_GROUP_NAME") Then
                groupNumber = 1
                ' The loop relies on the copied rows landing after lastGroupScanRecord in the same
                ' order as in item 1221, so target row i takes its scan name from source row
                ' groupNumber. For example, with 5 rows left after emptying and 3 copied, i runs 6
                ' to 8 while groupNumber runs 1 to 3.
                For i = lastGroupScanRecord + 1 To MPTGroups.RecordCount
                    scanGroupName = domDSDBM_RADIO_UNITS.Fields("DSDBM_DMR_GROUP_SCAN_GROUP_NAME").ValueString(groupNumber)
                    MPTGroups.Fields("DSDBM_MPT_GROUP_SCAN_GROUP").ValueLong(i) = gobjLocalTier.ScanLabels.GetIdFromVirtual(provider, scanGroupName)
                    groupNumber += 1
                Next i
            End If
        End If

        'Update DSDB_MPT_GROUP_SCAN_LABELS item with the one loaded from the File
        dsdbScanLabel = provider.Items(1329)
        scanLabelsCopy = provider.Items(136)
        ' The scan labels are refreshed whether or not the group rows were overwritten, and
        ' whether or not validation passed.
        scanLabelsCopy.EmptyItemByFilterLong("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID", MptNetworkId, True)
        dsdbScanLabel.CopyToItem(scanLabelsCopy)

        FormIsValid = blnResult
    End Function

    Public Function ValidateGroupNum(ByVal tier As Itier, ByVal value As Integer, ByVal recordNumber As Integer) As Boolean

        ' Is the prefix in use?
        Dim groupPrefix As Integer = CType(tier.CurrentProvider.Field("DSDBM_MPT_GROUP_PREFIX_UI"), IdbField).ValueLong(recordNumber)
        Dim groupIdent As Integer = CType(tier.CurrentProvider.Field("DSDBM_MPT_GROUP_IDENT_UI"), IdbField).ValueLong(recordNumber)

        ' The number must not be set alongside a prefix or ident, and it must then be within the
        ' fleet's high group number.
        If Not (gobjLocalTier.FleetIdentity.ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, value, groupPrefix, groupIdent)) Then
            ValidateGroupNum = False
            Exit Function
        End If

        ValidateGroupNum = gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", True)

    End Function

    Public Function ValidateGroupPrefix(ByVal tier As Itier, ByVal value As Integer, ByVal recordNumber As Integer) As Boolean

        ' Is the Group Number in use?
        Dim groupNum As Integer = CType(tier.CurrentProvider.Field("DSDBM_MPT_GROUP_NUMBER"), IdbField).ValueLong(recordNumber)


        ' The ident is passed as 0, so the prefix is checked only against the group number.
        Return gobjLocalTier.FleetIdentity.ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, groupNum, value, 0)

    End Function

    Public Function ValidateGroupIdent(ByVal tier As Itier, ByVal value As Integer, ByVal recordNumber As Integer) As Boolean

        Dim groupNum As Integer = CType(tier.CurrentProvider.Field("DSDBM_MPT_GROUP_NUMBER"), IdbField).ValueLong(recordNumber)


        ' The prefix is passed as 0, so the ident is checked only against the group number.
        Return gobjLocalTier.FleetIdentity.ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, groupNum, 0, value)
    End Function

    Public Function ValidateGroupAttributes(ByVal tier As Itier, ByVal value As Integer, ByVal recordNr As Integer) As Boolean
        'This validates that if the user group select field is set to 0 (off) the group attributes must be
        ' Set to permanent (0).

        Dim message As String = String.Empty
        Dim networkId As Integer

        networkId = tier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        Dim retCode As Boolean = True

        ' User group select is read on the active network record. While it is 0, any nonzero
        ' (non-permanent) attribute is rejected.
        If tier.CurrentProvider.Field("DSDBM_MPT_USER_GROUP_SELECT").ValueLong(networkId) = 0 Then
            If value <> 0 Then
                message = TerminalSupportSoftwareResources.Properties.Resources.TheGroupAttributesMustBePermanentWhenUserGroupSelectIsDisabled
                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation)
                Return False
            End If
        End If

        Return retCode

    End Function

    Public Function ValidateUserGroupSelect(ByVal tier As Itier, ByVal value As Integer, ByVal recordNr As Integer) As Boolean

        ' if user group select is disabled, the group attributes list must be Permanent
        ' Prompt if user wants to do this and set group attributes = permanent if they say yes.

        Dim allGroupsPermanent As Boolean = True
        Dim answer As MsgBoxResult = MsgBoxResult.No

        ' Disabling is accepted without any prompt when every group is already permanent.
        If value = 0 Then 'User Group Select is Disabled

            ' Check that the group attributes on all records are 0, i.e. permanent - same as group select is off
            Dim GroupAttributes As IdbField = tier.CurrentProvider.Field("DSDBM_MPT_GROUP_SELECT")
            Dim grp As Integer

            For grp = 1 To GroupAttributes.RecordCount
                ' If any are set to programmable then
                If GroupAttributes.ValueLong(grp) <> 0 Then
                    ' Prompt user 'Yes will set all programmable groups to permanent'
                    If allGroupsPermanent Then
                        answer = tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheGroupAttributesMustBePermanentWhenUserGroupSelectIsDisabledSelectingYesWillSetThemToPermanent, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
                    End If
                    ' If yes is selected set all programmable groups to 0, i.e. permanent
                    If answer = MsgBoxResult.Yes Then
                        ' Make this group permanent
                        GroupAttributes.ValueLong(grp) = 0
                        allGroupsPermanent = False
                        ' If no is selected, return false - no change to user group Select
                    Else
                        ' A No can only come from the first prompt, so returning here leaves every
                        ' group attribute unchanged.
                        Return False
                    End If
                End If
            Next grp
            GroupAttributes = Nothing
        End If

        Return True

    End Function

    Public Sub SetANNFields(ByVal tier As Itier, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)
        Dim indCalledGroupANN As Boolean
        Dim individualNumber As Integer
        Dim annPrefix As Integer
        Dim annFleet As Integer
        Dim annUIID As Integer
        Dim mptUIID As Integer
        Dim recordNumber As Integer
        Dim currentCountry As Integer
        Dim mptNetworkID As Integer
        Dim dsdbMain As IdbItem
        Dim provider As Iprovider
        Dim annString As String

        provider = tier.CurrentProvider
        dsdbMain = tier.CurrentProvider.Items(121)
        If DerivedFieldID = cANN_GROUP Then
            mptNetworkID = provider.Items(121).Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(RecordNr)
            ' For a group field, the network record is found by matching the group's network ID in
            ' DSDBM_MPT_NETWORK_IDTRACKER, and the dialling scheme is read there.
            recordNumber = provider.Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").FindLong(mptNetworkID)
        Else
            recordNumber = RecordNr
        End If
        currentCountry = CType(provider.Field("DSDBM_MPT_DIALLING_SCHEME"), IdbField).ValueLong(recordNumber)

        ' Only ANN group addresses are converted here. The individual field and non-ANN schemes
        ' leave the group record untouched.
        If currentCountry <> dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN OrElse DerivedFieldID = cANN_INDIVIDUAL Then Exit Sub

        indCalledGroupANN = False
        individualNumber = CType(provider.Field(DerivedFieldID), IdbField).ValueLong(RecordNr)
        annString = dsdbMain.Fields("DSDBM_ANN_GRP_PREFIX").ValueString(RecordNr)
        ' A non-numeric prefix, such as an empty one from numbering model 0, is treated as 0.
        If IsNumeric(annString) Then
            annPrefix = System.Convert.ToInt32(annString)
        Else
            annPrefix = 0
        End If
        ' The fleet string is converted without a numeric check. "00" gives 0, and a non-numeric
        ' string throws FormatException.
        annFleet = System.Convert.ToInt32(dsdbMain.Fields("DSDBM_ANN_GRP_FLEET").ValueString(RecordNr))
        annUIID = dsdbMain.Fields("DSDBM_ANN_GRP_UIID").ValueLong(RecordNr)
        mptUIID = gobjLocalTier.ANN.ConvertANNToMPT1327Ident(tier, individualNumber, annPrefix, annFleet, annUIID, recordNumber, indCalledGroupANN)

        provider.Items(121).Fields("DSDBM_MPT_GROUP_PREFIX").ValueLong(RecordNr) = annPrefix
        provider.Items(121).Fields("DSDBM_MPT_GROUP_IDENT").ValueLong(RecordNr) = mptUIID
        ' The converted ANN address is stored as prefix plus ident with the flag cleared, so the
        ' own-group getters do not show it as prefix/ident addressing.
        provider.Items(121).Fields("DSDBM_MPT_GROUP_USES_PREFIX_IDENT").ValueLong(RecordNr) = 0


    End Sub

    Public Sub GetANNFields(ByRef tier As Itier, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)
        Dim mptPrefix As Integer
        Dim mptUIID As Integer
        Dim fleetNumber As String = String.Empty
        Dim prefix As String = String.Empty
        Dim fleet As String = String.Empty
        Dim uiid As String = String.Empty
        Dim isIndividualNumber As Boolean
        Dim numberingModel As Integer
        Dim recordNumber As Integer
        Dim currentCountry As Integer
        Dim mptNetworkID As Integer
        Dim provider As Iprovider
        Dim dsdbMain As IdbItem

        provider = tier.CurrentProvider
        dsdbMain = provider.Items(121)
        If DerivedFieldID = cANN_GROUP Then
            mptNetworkID = dsdbMain.Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(RecordNr)
            ' The group's network ID is matched against DSDBM_MPT_NETWORK_IDTRACKER of item 106 to
            ' find the network record that supplies the scheme and numbering model.
            recordNumber = tier.CurrentProvider.Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").FindLong(mptNetworkID)
        Else
            recordNumber = RecordNr
        End If
        currentCountry = provider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNumber)
        numberingModel = provider.Field("DSDBM_MPT_ANN_NUMBERING_MODEL").ValueLong(recordNumber)

        If currentCountry = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then
            ' The individual number lives on the network record, so both reads and writes use
            ' recordNumber rather than RecordNr.
            If DerivedFieldID = cANN_INDIVIDUAL Then
                ' This is an ANN IndCalledGroup field
                isIndividualNumber = True
                mptPrefix = provider.Field("115.DSDBM_MPT_FLEET_PREFIX").ValueLong(recordNumber)
                mptUIID = provider.Field("120.DSDBM_MPT_RADIO_UNIT_ID").ValueLong(recordNumber)
                Call gobjLocalTier.ANN.ConvertMPT1327ToANN(tier, mptPrefix, mptUIID, numberingModel, fleetNumber, prefix, fleet, uiid, recordNumber, isIndividualNumber)
                ' CInt and Integer.Parse throw if the conversion returns non-numeric text.
                provider.Field(DerivedFieldID).ValueLong(recordNumber) = CInt(fleetNumber)
                provider.Field("DSDBM_ANN_PREFIX").ValueString(recordNumber) = prefix
                provider.Field("DSDBM_ANN_FLEET").ValueString(recordNumber) = fleet
                provider.Field("DSDBM_ANN_UIID").ValueLong(recordNumber) = Integer.Parse(uiid)
            Else
                ' This is an ANN Group Address field
                isIndividualNumber = False
                mptPrefix = provider.Items(121).Fields("DSDBM_MPT_GROUP_PREFIX").ValueLong(RecordNr)
                mptUIID = provider.Items(121).Fields("DSDBM_MPT_GROUP_IDENT").ValueLong(RecordNr)
                Call gobjLocalTier.ANN.ConvertMPT1327ToANN(tier, mptPrefix, mptUIID, numberingModel, fleetNumber, prefix, fleet, uiid, recordNumber, isIndividualNumber)
                provider.Field(DerivedFieldID).ValueLong(RecordNr) = CInt(fleetNumber)
                dsdbMain.Fields("DSDBM_ANN_GRP_PREFIX").ValueString(RecordNr) = prefix
                dsdbMain.Fields("DSDBM_ANN_GRP_FLEET").ValueString(RecordNr) = fleet
                dsdbMain.Fields("DSDBM_ANN_GRP_UIID").ValueLong(RecordNr) = Integer.Parse(uiid)
            End If
        Else
            If DerivedFieldID = cANN_INDIVIDUAL Then
                'This is a radio unit ID on a non-ANN country
                With CType(provider.Field(DerivedFieldID), IdbField)
                    .ValueLong(recordNumber) = .DefaultValueLong
                End With
                ' For non-ANN schemes the ANN fields are reset. The individual prefix is cleared
                ' to Nothing, while the group prefix is set to "00".
                provider.Field("DSDBM_ANN_PREFIX").ValueString(recordNumber) = Nothing
                provider.Field("DSDBM_ANN_FLEET").ValueString(recordNumber) = "00"
                With CType(provider.Field("DSDBM_ANN_UIID"), IdbField)
                    .ValueLong(recordNumber) = .DefaultValueLong
                End With
            Else
                'This is an ANN Group Address field on a non-ANN country
                With CType(provider.Field(DerivedFieldID), IdbField)
                    .ValueLong(RecordNr) = .DefaultValueLong
                End With
                dsdbMain.Fields("DSDBM_ANN_GRP_PREFIX").ValueString(RecordNr) = "00"
                dsdbMain.Fields("DSDBM_ANN_GRP_FLEET").ValueString(RecordNr) = "00"
                With dsdbMain.Fields("DSDBM_ANN_GRP_UIID")
                    .ValueLong(RecordNr) = .DefaultValueLong
                End With
            End If
        End If
    End Sub
    Public Sub SetRadioUnitID(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)
        gobjLocalTier.MPT.ConvertMPT1343ToMPT1327(Provider, DerivedFieldID, RecordNr)
    End Sub

    Public Sub GetRadioUnitID(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)
        gobjLocalTier.MPT.ConvertMPT1327ToMPT1343(Provider, DerivedFieldID, RecordNr)
    End Sub

    Public Function AddGroupAddress(ByVal tier As Itier, ByVal Provider As Iprovider) As Boolean
        Dim rc As Boolean
        Dim ANNNumberingModel As Integer
        Dim ANNPrefixSent As Integer
        Dim ANNFleetSent As Integer
        Dim tempMPTGroups As IdbItem
        Dim MPT1327Network As IdbItem
        Dim currentPtr As Integer
        Dim mptNetworksID As Integer
        Dim tempCountry As Integer
        Dim lngresentActiveNetwordID As Integer

        tempMPTGroups = tier.CurrentProvider.Items(1221)
        MPT1327Network = tier.CurrentProvider.Items(1216)

        rc = True

        'Set up the group key from the appropriate MPT1327Network fields
        With tier.CurrentProvider

            lngresentActiveNetwordID = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

            mptNetworksID = .Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngresentActiveNetwordID)
        End With
        With tempMPTGroups.Fields("DSDBM_MPT_GROUPS_NETWORK_ID")
            ' The new row is taken to be the last record of item 1221 and is tagged with the
            ' active network's tracker value.
            .ValueLong(.RecordCount) = mptNetworksID
        End With
        currentPtr = tempMPTGroups.RecordCount

        tempCountry = Provider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngresentActiveNetwordID)

        If tempCountry = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN Then
            'Set up the ANN group address fields
            ANNNumberingModel = Provider.Field("DSDBM_MPT_ANN_NUMBERING_MODEL").ValueLong(lngresentActiveNetwordID)
            ' Model 0 leaves the prefix empty, model 1 uses "0", and models 2 and 3 use "00". Any
            ' other model leaves the prefix as it was.
            Select Case ANNNumberingModel
                Case Is = 0
                    Provider.Field("DSDBM_ANN_GRP_PREFIX").ValueString(currentPtr) = Nothing
                Case Is = 1
                    Provider.Field("DSDBM_ANN_GRP_PREFIX").ValueString(currentPtr) = "0"
                Case Is = 2, 3
                    Provider.Field("DSDBM_ANN_GRP_PREFIX").ValueString(currentPtr) = "00"
            End Select
            Call gobjLocalTier.ANN.GetFPPMEP(tier.CurrentProvider, ANNPrefixSent, ANNFleetSent, MPT1327Network, lngresentActiveNetwordID, 0, False)
            ' When GetFPPMEP reports a prefix greater than zero, the fleet is "0" and the UIID is
            ' preset to 900. Otherwise the fleet is "00" and the UIID is left alone.
            If ANNPrefixSent > 0 Then
                Provider.Field("DSDBM_ANN_GRP_FLEET").ValueString(currentPtr) = "0"
                Provider.Field("DSDBM_ANN_GRP_UIID").ValueLong(currentPtr) = 900
            Else
                Provider.Field("DSDBM_ANN_GRP_FLEET").ValueString(currentPtr) = "00"
            End If
        End If
        ' rc is never changed, so this always returns True.
        AddGroupAddress = rc
    End Function

End Class
