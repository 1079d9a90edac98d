Option Explicit On

Imports XpaCore
Imports DorteTia.VB6Library.VB6Methods

''' <summary>
''' Moves GPS settings between the stored database view and the screen view, and checks them before
''' saving. Values are read from and written to record 1 unless a record number is passed in.
''' </summary>
Public Class clsGps
    Inherits XpaCore.CommonTier.LocationServices

    Public Sub New(ByVal labelUtil As XpaCore.CommonTier.LabelUtil)
        MyBase.New(labelUtil)
    End Sub

    ''' <summary>
    ''' Fills the screen's channel ID, zone and hardware channel from the stored response channel
    ''' index.
    ''' </summary>
    Public Sub GetResponseChannels(provider As Types.Iprovider, derivedFieldId As String, recordNumber As Integer)
        ' When the response channel type is 0, only the derived field is cleared. The zone and
        ' channel number fields are left untouched.
        If provider.Field("69.GPSPollResponseChannelType").ValueLong(1) = 0 Then
            provider.Field(derivedFieldId).ValueLong(1) = 0
        Else
            Dim iChannelId As Integer
            Dim iTemp As Integer

            ' 69 - Response channel
            ' 8 - Channel index
            ' This field should be of widget type ID

            iChannelId = provider.Field("69.GPSPollResponseChannel").ValueLong(recordNumber)
            ' The stored response channel is used as a zero-based index into the item 7 channel
            ' records, so 1 is added to get the record number. For example, a stored channel 0
            ' reads record 1 and channel 4 reads record 5.
            iTemp = iChannelId + 1
            iChannelId = provider.Field("7.CibChannelID").ValueLong(iTemp)

            ' Place Channel ID into 109.L143
            ' Place channel ID into 69.GPSPollResponseChannel -- DataParameters(P), 109-69.189.L0
            provider.Field(derivedFieldId).ValueLong(1) = iChannelId


            ' 69 - Response channel
            ' 7 - Zone nbr (-1)
            ' --- This field should be of widget type ID
            Dim iZone As Integer
            ' The hardware channel and the zone are read from the same item 7 record as the
            ' channel ID, so all three come from one channel entry.
            Dim iHardwareChannelNumber As Integer = provider.Items(7).Fields("CibChannelBlockRec").ValueLong(iTemp)

            ' Place the assoc. zone into 69.L75
            iZone = provider.Items(7).Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(iTemp)
            provider.Field("DSDBM_GPSPOLL_RESPONSE_ZONE_ID").ValueLong(1) = iHardwareChannelNumber

            ' Place the HW channel into DataParams(S), 109-69.96.L1
            provider.Field("DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR").ValueLong(1) = iZone
        End If
    End Sub

    ''' <summary>
    ''' Converts the zone and channel ID chosen on screen back into a stored response channel
    ''' record.
    ''' </summary>
    Public Sub SetResponseChannels(tier As Types.Itier, provider As Types.Iprovider, derivedFieldId As String, recordNumber As Integer)
        If provider.Field("69.GPSPollResponseChannelType").ValueLong(1) = 0 Then
            provider.Field("69.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR").ValueLong(1) = 0
            provider.Field("69.GPSPollResponseChannel").ValueLong(1) = 0
        Else
            Dim iZone As Integer
            Dim iChannelId As Integer
            Dim iRecNo As Integer

            ' Set the appropriate zone number in 69.L75
            ' Place DataParameters(S), 109-69.L96 into -69.L75
            iZone = provider.Field("DSDBM_GPSPOLL_RESPONSE_ZONE_ID").ValueLong(1)

            ' Set appropriate channel id in 109.L143
            ' Place the LStoreElementKeyName into iChannelId (109.L143) -- DataParameters(S), 109-69.189.L0
            iChannelId = provider.Field(derivedFieldId).ValueLong(1)

            ' Maps the zone and channel ID back to a channel table record number, which becomes
            ' the stored response channel.
            iRecNo = gobjLocalTier.CibTable.FindCibRec(tier, iZone, iChannelId, CType(0, ComVectorLib1.CVOptBase))
            provider.Field("69.GPSPollResponseChannel").ValueLong(1) = iRecNo
        End If
    End Sub

    Private Function TransEllipsoidToUI(tier As Types.Itier, destPart As Types.IdbPartition) As Boolean
        Dim lngCount As Integer
        Dim srcPart As Types.IdbPartition
        Dim srcItem As Types.IdbItem
        Dim dstItem As Types.IdbItem
        Dim dstSemi As Types.IdbField
        Dim dstInverse As Types.IdbField
        Dim dstEllipsoidKey As Types.IdbField

        srcPart = tier.CurrentProvider.HeadPartition
        srcItem = srcPart.Items(1102)
        ' Item 1102 is padded up to its minimum record count before the preset table is scanned.
        Do While srcItem.RecordCount < srcItem.MinRecords
            srcItem.AddRecord()
        Loop

        dstItem = destPart.Items(102)
        dstSemi = dstItem.Fields("DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE")
        dstInverse = dstItem.Fields("DSDBM_UTM_INVERSE_FLATTENING_VALUE")
        dstEllipsoidKey = dstItem.Fields("DSDBM_ELIPSOID_DEFINITION")
        dstItem = Nothing

        ' The key is cleared first so that a semi-major axis and flattening pair with no matching
        ' preset shows as 0. The comparison is on strings, so numerically equal values written
        ' differently do not match.
        dstEllipsoidKey.ValueLong(1) = 0
        For lngCount = 1 To srcItem.RecordCount
            If dstSemi.ValueString(1) = srcItem.Fields("DSDBM_ELLIPSOID_SEMI_MAJOR_AXIS_VALUE").ValueString(lngCount) And _
               dstInverse.ValueString(1) = srcItem.Fields("DSDBM_ELLIPSOID_INVERSE_FLATTENING_VALUE").ValueString(lngCount) Then
                dstEllipsoidKey.ValueLong(1) = srcItem.Fields("DSDBM_ELLIPSOID_KEY").ValueLong(lngCount)
                ' The first matching preset wins.
                Exit For
            End If
        Next lngCount

        Return True
    End Function

    Private Function TransMercatorToUI(tier As Types.Itier, destPart As Types.IdbPartition) As Boolean
        Dim lngItemRecnum As Integer
        Dim uiItem As Types.IdbItem
        Dim uiScale As Types.IdbField
        Dim uiNorthing As Types.IdbField
        Dim uiEasting As Types.IdbField
        Dim uiMeridian As Types.IdbField
        Dim uiKey As Types.IdbField
        Dim uiZone As Types.IdbField
        Dim db32Item As Types.IdbItem

        db32Item = tier.CurrentProvider.HeadPartition.Items(1103)
        ' Item 1103 is padded up to its minimum record count before the preset table is scanned.
        Do While db32Item.RecordCount < db32Item.MinRecords
            db32Item.AddRecord()
        Loop

        uiItem = destPart.Items(102)
        uiScale = uiItem.Fields("DSDBM_UTM_CENTRAL_SCALE_FACTOR")
        uiNorthing = uiItem.Fields("DSDBM_UTM_FALSE_NORTHING")
        uiEasting = uiItem.Fields("DSDBM_UTM_FALSE_EASTING")
        uiMeridian = uiItem.Fields("DSDBM_UTM_CENTRAL_MERIDIAN")
        uiKey = uiItem.Fields("DSDBM_TRANSVERSE_MERCATOR")
        uiZone = uiItem.Fields("DSDBM_UTM_ZONE_WIDTH")
        uiItem = Nothing

        ' MR23131: At Gps, when you swap from Ut32 to Db33, the TransverseMercator Enum value changes for "Royal Australian Navy" from 173 to 14
        If uiMeridian.ValueLong(1) = -173 And uiZone.ValueLong(1) = 2 And _
           uiScale.ValueString(1) = "0.9996" And uiEasting.ValueLong(1) = 1600000 And uiNorthing.ValueLong(1) = 10000000 Then
            uiMeridian.ValueLong(1) = 173
            uiZone.ValueLong(1) = 14
        End If

        ' The key is cleared first so that parameters matching no preset leave the key at 0. The
        ' scale factor is compared as a string, the other values as numbers.
        uiKey.ValueLong(1) = 0
        For lngItemRecnum = 1 To db32Item.RecordCount
            If uiScale.ValueString(1) = db32Item.Fields("DSDBM_MERCATOR_CENTRAL_SCALE_FACTOR").ValueString(lngItemRecnum) And _
                uiNorthing.ValueLong(1) = db32Item.Fields("DSDBM_MERCATOR_FALSE_NORTHING").ValueLong(lngItemRecnum) And _
                uiEasting.ValueLong(1) = db32Item.Fields("DSDBM_MERCATOR_FALSE_EASTING").ValueLong(lngItemRecnum) And _
                uiMeridian.ValueLong(1) = db32Item.Fields("DSDBM_MERCATOR_CENTRAL_MERIDIAN").ValueLong(lngItemRecnum) And _
                uiZone.ValueLong(1) = db32Item.Fields("DSDBM_MERCATOR_ZONE_WIDTH").ValueLong(lngItemRecnum) Then
                uiKey.ValueLong(1) = db32Item.Fields("DSDBM_MERCATOR_KEY").ValueLong(lngItemRecnum)
                ' The first matching preset wins.
                Exit For
            End If
        Next lngItemRecnum

        Return True
    End Function

    Public Function OnChangeEllipsoidDefinition(tier As Types.Itier, value As pcapps_gpsEllipsoidType_t) As Boolean
        'Takes a UI style ellipsoid key and moves the semi major axis value
        '  and the inverse flattening factor to the DB32 view (so that upon
        '  SDM write conversion the database validates)
        Dim lngItemRecnum As Integer
        Dim srcPart As Types.IdbPartition
        Dim srcItem As Types.IdbItem
        Dim dstItem As Types.IdbItem

        ' A key of 0 means no preset, so the axis values are left as they are.
        If value = 0 Then Return True

        srcPart = tier.CurrentProvider.HeadPartition

        srcItem = srcPart.Items(1102)
        For lngItemRecnum = 1 To srcItem.RecordCount
            If srcItem.Fields("DSDBM_ELLIPSOID_KEY").ValueLong(lngItemRecnum) = value Then
                dstItem = srcPart.Items(102)
                dstItem.Fields("DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE").ValueString(1) = srcItem.Fields("DSDBM_ELLIPSOID_SEMI_MAJOR_AXIS_VALUE").ValueString(lngItemRecnum)
                dstItem.Fields("DSDBM_UTM_INVERSE_FLATTENING_VALUE").ValueString(1) = srcItem.Fields("DSDBM_ELLIPSOID_INVERSE_FLATTENING_VALUE").ValueString(lngItemRecnum)
                dstItem = Nothing
                Exit For
            End If
        Next lngItemRecnum
        srcPart = Nothing

        Return True
    End Function

    Public Function OnChangeTransverseMercator(tier As Types.Itier, value As pcapps_gpsMercatorType_t) As Boolean
        Dim lngItemRecnum As Integer
        Dim srcPart As Types.IdbPartition
        Dim srcItem As Types.IdbItem
        Dim dstItem As Types.IdbItem

        ' A key of 0 means no preset, so the projection values are left as they are.
        If value = 0 Then Return True

        srcPart = tier.CurrentProvider.HeadPartition
        srcItem = srcPart.Items(1103)
        ' There is no Exit For, so every record with this key is copied in turn. If keys repeat,
        ' the last matching record's values win.
        For lngItemRecnum = 1 To srcItem.RecordCount
            If srcItem.Fields("DSDBM_MERCATOR_KEY").ValueLong(lngItemRecnum) = value Then
                dstItem = srcPart.Items(102)
                dstItem.Fields("DSDBM_UTM_CENTRAL_SCALE_FACTOR").ValueString(1) = srcItem.Fields("DSDBM_MERCATOR_CENTRAL_SCALE_FACTOR").ValueString(lngItemRecnum)
                dstItem.Fields("DSDBM_UTM_FALSE_EASTING").ValueLong(1) = srcItem.Fields("DSDBM_MERCATOR_FALSE_EASTING").ValueLong(lngItemRecnum)
                dstItem.Fields("DSDBM_UTM_FALSE_NORTHING").ValueLong(1) = srcItem.Fields("DSDBM_MERCATOR_FALSE_NORTHING").ValueLong(lngItemRecnum)
                dstItem.Fields("DSDBM_UTM_CENTRAL_MERIDIAN").ValueLong(1) = srcItem.Fields("DSDBM_MERCATOR_CENTRAL_MERIDIAN").ValueLong(lngItemRecnum)
                dstItem.Fields("DSDBM_UTM_ZONE_WIDTH").ValueLong(1) = srcItem.Fields("DSDBM_MERCATOR_ZONE_WIDTH").ValueLong(lngItemRecnum)
                dstItem = Nothing
            End If
        Next lngItemRecnum
        srcPart = Nothing

        Return True
    End Function

    Public Function OnChangeGPSPositionReportingEnabled(tier As Types.Itier, value As dsdbm_enable_t, recordNumber As Integer) As Boolean
        Dim provider As Types.Iprovider

        provider = tier.CurrentProvider

        If value = dsdbm_enable_t.DSDBM_ENABLED Then
            ' data sdms must be enabled
            If (provider.Items(9).Fields("DataSDMOptionsEnabled").ValueLong(recordNumber) = 0) Then
                ' Display the enabling of data sdms message
                If tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.EnablingReportingWillEnableSdms, _
                                         MsgBoxStyle.YesNo Or MsgBoxStyle.Information) <> MsgBoxResult.Yes Then
                    Return False
                End If
                ' user has confirmed that they want to enable Sdms
                If Not tier.Validator.ValidatingByUIID("DataSDMOptionsEnabled", CObj(dsdbm_enable_t.DSDBM_ENABLED), recordNumber) Then
                    Return False
                End If
                ' Data SDMs are switched on here, before the compatibility check below. If that
                ' check then returns False, data SDMs stay enabled even though reporting was not.
                provider.Items(9).Fields("DataSDMOptionsEnabled").ValueLong(recordNumber) = 1
            End If

            ' the sdm compatability file must be set to "Motorola Legacy".
            If (provider.Items(69).Fields("GPSSDMCompatibility").ValueLong(recordNumber) = 0) Then
                ' Display an error
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.GpsPositionReportingCanNotBeEnabledWhenGpsSdmFormatIsSetToCcdi2Text, MsgBoxStyle.Exclamation)
                Return False
            End If

        End If

        ' Set the field value
        provider.Items(69).Fields("GPSEnabled").ValueLong(1) = value

        Dim blnEnabled As Boolean

        blnEnabled = (value = dsdbm_enable_t.DSDBM_ENABLED)

        ' If Disabled, reset on PTT to Ignore
        If Not blnEnabled Then
            ' When item 45 exists, every profile record is reset. Otherwise the single
            ' send-on-emergency field is cleared instead.
            If provider.Items.Exists(45) Then
                Dim itemProfile As Types.IdbItem = provider.Items(45)
                For Each record As Integer In itemProfile.RecordNumbers
                    itemProfile.Fields("DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR").ValueLong(record) = 0
                    itemProfile.Fields("DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT").ValueLong(record) = 0
                Next

            Else
                tier.CurrentProvider.Field("GPSSendOnEmergencyCallout").ValueLong(1) = 0
            End If
        End If
        provider = Nothing

        Return True
    End Function

    Public Function ValidateConvDataForm(tier As Types.Itier) As Boolean
        With tier.CurrentProvider.Items(9)
            ' An identity that is blank or only whitespace counts as missing.
            If Len6(Trim(.Fields("DataIdentity").ValueString(1))) = 0 And _
                .Fields("SDMEncodeCallerIDEnabled").ValueLong(1) = 1 Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AUnitDataIdentityMustBeDefinedForSdmCallerIdToBeEnabledSpecifyAUnitDataIdentityOrUncheckSdmCallerId, _
                             MsgBoxStyle.Exclamation)
                Return False
            End If
        End With
        Return True
    End Function

    Public Sub Db32ToDb33(tier As Types.Itier, destProvider As Types.Iprovider)
        ' Both return values are ignored, but each method always returns True.
        TransEllipsoidToUI(tier, destProvider.HeadPartition)
        TransMercatorToUI(tier, destProvider.HeadPartition)
    End Sub

    Public Sub OnPostReadProcessing(tier As Types.Itier)

        Dim item69SDM18 As Types.IdbField = tier.CurrentProvider.Field("GPSAVLDespatcherAddress")
        ' Spaces become zeros and the address is left-padded to eight characters. For example, "
        ' 12AB" becomes "0012AB" and then "000012AB". Values already eight or more characters long
        ' are only space-replaced.
        item69SDM18.ValueString(1) = item69SDM18.ValueString(1).Replace(" "c, "0"c).PadLeft(8, "0"c)

        ' The TM8200 tier skips all of the steps below, including the hex address display. The
        ' TM9300 tier skips only the forced data SDM enable.
        If tier.TierName <> "TM8200" Then
            If tier.TierName <> "TM9300" Then
                ' MR19796 -> GPS DataSDM support to always be enabled
                With tier.CurrentProvider
                    ' MR22422: GPS S Address becomes Unknown8 after v.22 upgrade
                    .Items(9).Fields("DataSDMOptionsEnabled").ValueLong(1) = 1
                End With
            End If

            TransformLocationServicesDestToUi(tier.CurrentProvider)
            UpdateBroadcastCheckboxState(tier.CurrentProvider)
        End If
    End Sub

    ''<exclude/>
    Public Overridable Sub TransformLocationServicesDestToUi(provider As Types.Iprovider)
        Dim item As Types.IdbItem = provider.Items(69)
        Dim addressField As Types.IdbField = item.Fields("DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS")

        ' Convert 24bit C address to hex string for display on UI.
        Dim intAddress As Integer = addressField.ValueLong(1)
        ' X6 pads to at least six hex digits, for example 4660 gives "001234". Values that do not
        ' fit in 24 bits, including negatives, give more than six digits.
        Dim hexAddress As String = String.Format("{0:X6}", intAddress)

        item.Fields("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX").ValueString(1) = hexAddress
    End Sub

    ''<exclude/>
    Public Overridable Sub TransformLocationServicesDestFromUi(provider As Types.Iprovider)
        Dim item As Types.IdbItem = provider.Items(69)
        Dim hexField As Types.IdbField = item.Fields("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX")

        ' Convert hex address from UI to 24bit C binary address to store in database.
        Dim hexAddress As String = hexField.ValueString(1)
        Dim intAddress As Integer
        intAddress = XpaCore.CommonGlobals.ConvertHexToNumericInteger(hexAddress)
        item.Fields("DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS").ValueLong(1) = intAddress
    End Sub

    ''<exclude/>
    Public Overridable Sub LocationServicesBroadcastValidated(provider As Types.Iprovider)
        If IsLocationServicesBroadcastEnabled(provider) Then
            ' Set the 24 bit address field to FFFFFF using the hex field.  This will automatically update the DB field.
            provider.Items(69).Fields("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX").ValueString(1) = "FFFFFF"
            TransformLocationServicesDestFromUi(provider)
        End If
    End Sub

    ''<exclude/>
    Public Overridable Function IsLocationServicesBroadcastEnabled(provider As Types.Iprovider) As Boolean
        Return provider.Items(69).Fields("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED").ValueLong(1) = 1
    End Function

    ''<exclude/>
    Public Overridable Sub LocationServicesDestAddressValidated(provider As Types.Iprovider)
        TransformLocationServicesDestToUi(provider)
        UpdateBroadcastCheckboxState(provider)
    End Sub

    ''<exclude/>
    Public Overridable Sub LocationServicesDestAddressHexValidated(provider As Types.Iprovider)
        ' Updating the checkbox before the padding below gives the same result as updating it
        ' after. Padding only adds leading zeros, so a padded value equals FFFFFF only if the
        ' entry already did.
        UpdateBroadcastCheckboxState(provider)
        ' ensure the address has at least 6 digits
        Dim item As Types.IdbItem = provider.Items(69)
        Dim hexString As String = item.Fields("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX").ValueString(1)

        ' ensure that the address input has 6 characters
        item.Fields("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX").ValueString(1) = hexString.PadLeft(6, "0"c)

        ' Convert the hex string to an integer, so we can validate and set the value
        TransformLocationServicesDestFromUi(provider)
    End Sub

    Private Sub UpdateBroadcastCheckboxState(provider As Types.Iprovider)
        Dim item As Types.IdbItem = provider.Items(69)

        ' The comparison is exact and case-sensitive, so "ffffff" clears the broadcast flag.
        If item.Fields("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX").ValueString(1) = "FFFFFF" Then
            item.Fields("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED").ValueLong(1) = 1
        Else
            item.Fields("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED").ValueLong(1) = 0
        End If
    End Sub

    Public Function AreAllSendOnPttBehaviorSetToIgnore(tier As Types.Itier) As Boolean
        Dim profileItem As Types.IdbItem = tier.CurrentProvider.Items(45)

        ' All returns True on an empty sequence, so a codeplug with no GPS profile records counts
        ' as all set to Ignore.
        Return profileItem.RecordNumbers.All(Function(r) profileItem.Fields("DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR").ValueLong(r) = 0)
    End Function

    ''' <summary>
    ''' Passes only when the Send On PTT menu action is enabled exactly when at least one profile is
    ''' not Ignore. With no profile records and the action enabled, this fails.
    ''' </summary>
    Public Function FinalValidateSendOnPttMode(tier As Types.Itier) As Boolean
        Dim allIgnore As Boolean = AreAllSendOnPttBehaviorSetToIgnore(tier)
        If gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_GPS_DISPLAY_OPTIONS, 1,
                                                      uichwm_menuActionId_t.uichwm_menuAction_gpsSendOnPtt, uichwm_menuActionId_t.uichwm_menuAction_gpsDontSendOnCarrier) Then
            If allIgnore Then
                ' Send On Ptt menu is action is enabled and mode set to ignore is invalid
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheSendOnPttMenuItemMustBeDisabledIfSendOnPttModeSetToIgnoreMenuOption,
                                        MsgBoxStyle.Exclamation)
                Return False
            End If
        Else
            If Not allIgnore Then
                ' Send On Ptt menu is action is disabled and mode set to anything other than ignore is invalid
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheSendOnPttMenuItemMustBeEnabledIfTheSendOnPttModeSetToStartupActivatedOrStartupDeact,
                                        MsgBoxStyle.Exclamation)
                Return False
            End If
        End If

        ' Send On Ptt menu action and send on ptt mode behaviour agrees
        Return True
    End Function

    Public Function ShouldEnabledGPSSupplementaryDataFields(tier As Types.Itier, recordNumber As Integer) As Boolean
        ' These fields only apply when we are using serial port, and/or simulation
        If GpsSerialPortOrGpsSimulationEnabled(tier.CurrentProvider) = False Then
            Return False
        End If

        Dim networkType As dsdbm_dmrNetworkType_t = gobjLocalTier.MPT.GetNetworkType(tier.CurrentProvider, recordNumber)
        ' MPT1327 networks never use these fields, even when the serial port or simulation is on.
        If networkType = dsdbm_dmrNetworkType_t.DSDBM_MPT Then
            Return False
        End If

        Return True
    End Function

    Public Function ShouldEnableMPTDataFields(tier As Types.Itier, recordNumber As Integer) As Boolean
        If GpsSerialPortOrGpsSimulationEnabled(tier.CurrentProvider) = False Then
            Return False
        End If

        Dim networkType As Integer = gobjLocalTier.MPT.GetNetworkType(tier.CurrentProvider, recordNumber)
        ' TMS networks get both these fields and the supplementary data fields. MPT1327 networks
        ' get only these.
        If networkType = dsdbm_dmrNetworkType_t.DSDBM_DMR_TRUNKED Or networkType = dsdbm_dmrNetworkType_t.DSDBM_MPT Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub BackwardsCompatibilityValidateEmergencyCallout(provider As Types.Iprovider)
        Dim gpsSettings As Types.IdbItem = provider.Items(69)
        ' Location services being off forces send on emergency callout off.
        If gpsSettings.Fields("DSDBM_GPS_LOCATION_SERVICES_ENABLED").ValueLong(1) = 0 Then
            gpsSettings.Fields("GPSSendOnEmergencyCallout").ValueLong(1) = 0
        End If
        gpsSettings = Nothing
    End Sub

    Public Sub SwitchMeaningOfLocationServices(objProvider As Types.Iprovider)
        Dim fldLocationServices As Types.IdbField
        fldLocationServices = objProvider.Items(69).Fields("DSDBM_GPS_LOCATION_SERVICES_ENABLED")
        ' Any value other than 1 becomes 1, so applying this twice restores only values that were
        ' 0 or 1.
        fldLocationServices.ValueLong(1) = If(fldLocationServices.ValueLong(1) = 1, 0, 1)
        fldLocationServices = Nothing
    End Sub

    Public Function ValidateGpsSerialPort399To398(tier As Types.Itier) As Boolean
        Dim objItem As Types.IdbItem = tier.CurrentProvider.Items(69)
        ' Reporting that is enabled requires the GPS serial port to be enabled.
        If objItem.Fields("GPSEnabled").ValueLong(1) = 1 And objItem.Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong(1) = 0 Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisDatabaseVersionRequiresTheGpsModemToBeEnabledIfLocationReportingIsEnabled,
                                  MsgBoxStyle.Exclamation)
            Return False
        End If
        objItem = Nothing

        Return True
    End Function

    Public Function ValidateReportingIntervalValue(tier As Types.Itier) As Boolean
        Dim itemReportingParams As Types.IdbItem = tier.CurrentProvider.Items(125)
        Dim itemDataGpsProfile As Types.IdbItem = tier.CurrentProvider.Items(45)

        For Each recNum As Integer In itemReportingParams.RecordNumbers
            Dim reportProfileRec As Integer
            Dim dataProfileRec As Integer
            ' Get the report profile record number
            reportProfileRec = itemReportingParams.Fields("DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID").ValueLong(recNum)

            ' A profile ID of 0 means no profile is assigned, and the record is skipped.
            If reportProfileRec <> 0 Then
                ' Get the report rates
                dataProfileRec = GetProfileRecordById(tier.CurrentProvider, reportProfileRec)
                Dim dataProfileReportRate As Integer = itemDataGpsProfile.Fields("DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL").ValueLong(dataProfileRec)

                ' Get the reporting parameters
                Dim paramsMaxRetries As Integer
                Dim paramsGpsTimeout As Integer = itemReportingParams.Fields("DSDBM_MPT_GPS_ERROR_RETRY_PERIOD").ValueLong(recNum)
                paramsMaxRetries = itemReportingParams.Fields("DSDBM_MPT_GPS_RETRY_ATTEMPTS").ValueLong(recNum)

                ' Check the Reporting Interval vs. Retry Attempts * Retry Period
                If dataProfileReportRate < (paramsGpsTimeout * paramsMaxRetries) Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.DataParamsReportingIntervalFailValidation, MsgBoxStyle.Exclamation)
                    Return False
                End If
            End If
        Next recNum

        Return True
    End Function

    Public Overridable Function IsConnectionTimeoutEditable(tier As Types.Itier) As Boolean
        Dim gpsSettings As Types.IdbItem = tier.CurrentProvider.Items(69)

        If gpsSettings.Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong(1) = 0 Then
            ' If the GPS serial port isn't enabled ignore the logic.
            Return False
        End If

        ' Serial port 2 makes the timeout editable only on mobile tiers.
        If gpsSettings.Fields("GPSSerialPort").ValueLong(1) = 2 _
           AndAlso Not XpaCore.CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName) Then
            Return False
        End If

        Return True
    End Function

End Class
