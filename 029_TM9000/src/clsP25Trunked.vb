Imports Types
Imports XpaCore
Imports XpaCore.CommonGlobals
Imports T8200
Imports TerminalSupportSoftwareResources.Properties
Imports DorteTia.VB6Library
Imports Garteno.Utilities

''' <summary>
''' Handles trunked P25 profile data: control channel lists, system and WACN IDs, dynamic
''' regrouping, anti-cloning tamper checks and checks before a write.
''' </summary>
Public Class clsP25Trunked

    Inherits P25TrunkedBase

    ''' <summary>
    ''' Copies one control channel list record from raw Hz fields into the UI strings. The base
    ''' frequency is shown in MHz, spacing in kHz and the Tx offset in MHz.
    ''' </summary>
    Public Sub GetChannelIDListFrequencies(ByVal provider As Iprovider, ByVal recordNumber As Integer)

        Dim CID As Integer
        Dim BaseFrequency As Double

        With provider.Items(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST)
            CID = .Fields(DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER).ValueLong(recordNumber)
            ' The label always follows the identifier. For example, ID 3 becomes "CID 3".
            .Fields(DSDBM_APCO_TRUNKED_CHANNEL_LABEL).ValueString(recordNumber) = "CID " & CID

            'Get value for base frequency
            BaseFrequency = .Fields(DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY).ValueDouble(recordNumber)
            ' Only the first record falls back to the band default when its base frequency is 0.
            ' Other records show 0.
            If recordNumber = 1 And BaseFrequency = 0 Then
                .Fields(DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI).ValueString(recordNumber) = ConvertHzToMHz(GetDefaultValue(provider, DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI))
            Else
                .Fields(DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI).ValueString(recordNumber) = ConvertHzToMHz(BaseFrequency)
            End If

            .Fields(DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI).ValueString(recordNumber) = ConvertHzTokHz(.Fields(DSDBM_APCO_TRUNKED_CHANNEL_SPACING).ValueLong(recordNumber))
            .Fields(DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI).ValueString(recordNumber) = ConvertHzToMHzNoFormat(.Fields(DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET).ValueLong(recordNumber))

        End With
    End Sub

    ''' <summary>
    ''' This is the inverse of GetChannelIDListFrequencies. The UI strings are parsed back into Hz.
    ''' </summary>
    Public Sub SetChannelIDListFrequencies(ByVal provider As Iprovider, ByVal recordNumber As Integer)

        With provider.Items(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST)
            .Fields(DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY).ValueLong(recordNumber) = ConvertMHzToHz(.Fields(DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI).ValueString(recordNumber))
            .Fields(DSDBM_APCO_TRUNKED_CHANNEL_SPACING).ValueLong(recordNumber) = ConvertkHzToHz(.Fields(DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI).ValueString(recordNumber))
            .Fields(DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET).ValueLong(recordNumber) = ConvertMHzToHz(.Fields(DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI).ValueString(recordNumber))
        End With

    End Sub


    ''' <summary>Display the value as hex value in the UI</summary>
    Public Sub DisplayVirtualFields(ByVal provider As Iprovider, ByVal recordNumber As Integer)
        Dim hexValue As String = String.Empty

        With provider.Items(DSDBM_APCO_TRUNKED)
            hexValue = Hex(.Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID).ValueLong(recordNumber))
            ' Character code 48 is '0'. Three zeros are prepended and the last three characters
            ' kept, so 26 becomes "1A" and then "01A". Digits above the third are dropped.
            hexValue = Right(VB6Methods.String6(3, 48) & hexValue, 3) 'Prepend leading zeros.
            .Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX).ValueString(recordNumber) = hexValue
            hexValue = Hex(.Fields(DSDBM_APCO_TRUNKED_HOME_WACN_ID).ValueLong(recordNumber))
            ' WACN keeps five hex digits, padded the same way.
            hexValue = Right(VB6Methods.String6(5, 48) & hexValue, 5) 'Prepend leading zeros.
            .Fields(DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX).ValueString(recordNumber) = hexValue
        End With

    End Sub


    ''' <summary>Saves data to real fields that has been edited on the UI</summary>
    Public Sub SaveVirtualFields(ByVal provider As Iprovider, ByVal recordNumber As Integer)
        With provider.Items(DSDBM_APCO_TRUNKED)

            ' This is the inverse of DisplayVirtualFields. The hex strings are parsed back into
            ' the numeric fields.
            .Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID).ValueLong(recordNumber) = CInt(ConvertHexToNumeric(.Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX).ValueString(recordNumber)))
            .Fields(DSDBM_APCO_TRUNKED_HOME_WACN_ID).ValueLong(recordNumber) = CInt(ConvertHexToNumeric(.Fields(DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX).ValueString(recordNumber)))

        End With
    End Sub


    ''' <summary>
    ''' Defaults are in different units: the base frequency is in Hz and the Tx offset is in MHz, as
    ''' AddTrunkChannel shows. Any other uiid returns 0.
    ''' </summary>
    Public Function GetDefaultValue(ByVal provider As Iprovider, ByVal uiid As String) As Integer
        ' The band comes from record 1 of the radio item.
        Dim limits As T9000.ChanBandLimits = T9000.mod9000BandLimits.GetBandLimitsByBandEnum(provider.Items(DSDBM_ITEMS_RADIO).Fields("Band").ValueLong(1)).Clone()
        Select Case uiid
            Case DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI
                    If (limits.BandType = pcapps_radiobands_t.PCAPPS_K5) Then
                        ' 851006250 Hz shows as 851.00625 MHz.
                        Return 851006250
                    Else
                        ' For example, a band minimum of 400000000 Hz gives 430000000 Hz, which is
                        ' 430 MHz.
                        Return limits.FreqMin + 30000000 ' 30000000 = 30MHz
                    End If
            Case DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI
                    If (limits.BandType = pcapps_radiobands_t.PCAPPS_K5) Then
                        ' The value is in MHz and is written straight into the MHz UI field.
                        Return -45
                    Else
                        Return -1
                    End If
        End Select
    End Function

    ''' <summary>
    ''' After a read from the radio this checks the anti-cloning data and resets all APCO profiles
    ''' if any check fails. It then fills the UI fields for dynamic regrouping and the announcement
    ''' ID, decrypts the control channel lists, and loads the channel list view for the current
    ''' network.
    ''' </summary>
    Public Sub OnPostReadProcessing(ByVal tier As Itier)
        Dim recordNumberInNetwork As Integer
        Dim recordNumber As Integer
        Dim IsAllAntiCloningSettingsAreValid As Boolean
        Dim indexes() As Integer
        Dim employeeIDInProvider As String
        Dim decryptString As String = String.Empty
        Dim employeeIDFromDecryption As String = String.Empty
        Dim antiCloningEnabled As String = String.Empty

        Dim apcoVirtualProtectedTrunked As IdbItem
        Dim newRecordNumberIdx As Integer
        Dim currentNetworkNr As Integer
        Dim networkId As Integer
        Dim currentProvider As Iprovider
        Dim encryptedString As Integer

        Dim employeeId As String = String.Empty

        currentProvider = tier.CurrentProvider
        apcoVirtualProtectedTrunked = currentProvider.Items(DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILES)
        employeeId = currentProvider.SerialNumber.ToString()

        ' Check all the records that are trunked and anti-cloning enabled. If there is a regular employee ID and the new secret key
        ' provided by TEA is the same as the regular employee ID and the Kind ID returned is for all radios, this trunked profile
        ' is a protected profile.
        With currentProvider.Items(DSDBM_APCO_TRUNKED)
            ' Find the profile with network type is trunked APCO P25 Phase 1 or 2
            If currentProvider.Items(DSDBM_CHANNEL_PROFILES).FindMatchesLong(DSDBM_NETWORK_MODULATION_TYPE, DSDBM_NETWORK_MODULATION_TYPE_APCO, indexes) AndAlso employeeId <> Nothing Then
                ' Compare each trunked profile for the values above
                For recordNumber = 0 To indexes.Length - 1
                    'Anti-cloning is enabled, both trunked profile and the tamper check string needs to be validated
                    employeeIDInProvider = .Fields(DSDBM_DATA_TAMPER_CHECK).ValueString(indexes(recordNumber))
                    ' The stored tamper check string decrypts to the layout built in
                    ' OnPrewriteProcessing: one anti-cloning flag digit, then the radio serial
                    ' number, then one key type digit. For example, flag 1, serial 12345678 and
                    ' key type 2 give "1123456782".
                    decryptString = tier.Messenger.TEADecryptString(employeeIDInProvider, "", True)

                    ' A stored tamper value of "A" skips the key type comparison. Any other value
                    ' must decrypt to a string whose last character parses as a digit equal to
                    ' this profile's key type.
                    If employeeIDInProvider = "A" OrElse (Int32.TryParse(decryptString.Substring(decryptString.Length - 1, 1), encryptedString) AndAlso encryptedString = .Fields(DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE).ValueLong(indexes(recordNumber))) Then
                        employeeIDFromDecryption = Mid(decryptString, 1, 1)
                        If employeeIDFromDecryption = CStr(DSDBM_ENABLE_YES) Then

                            ' This takes the eight characters after the flag digit, so the
                            ' comparison below only matches when the serial number is exactly
                            ' eight characters long.
                            antiCloningEnabled = decryptString.Substring(1, 8)
                            ' Only accept if the matches the employee id of the employee on the radio. Else we reset 
                            If antiCloningEnabled = employeeId Then ' This trunked profile is protected Anti-Cloning Enabled
                                ' The profile only counts as protected when the decrypted flag
                                ' equals the stored anti-cloning field. It is then listed with its
                                ' talkgroup, call and site list IDs so FinalValidation and
                                ' OnChangeAntiCloningField can check those lists for sharing.
                                Select Case employeeIDFromDecryption
                                    Case currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_ANTI_CLONING_ENABLED).ValueLong(indexes(recordNumber)).ToString()
                                        IsAllAntiCloningSettingsAreValid = True
                                        newRecordNumberIdx = apcoVirtualProtectedTrunked.AddRecord()
                                        ' The same record number indexes the profile list, the
                                        ' network item and the trunked item, so these items must
                                        ' keep their records aligned.
                                        apcoVirtualProtectedTrunked.Fields(DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID).ValueLong(newRecordNumberIdx) = currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_PROFILE_ID).ValueLong(indexes(recordNumber))
                                        apcoVirtualProtectedTrunked.Fields(DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID).ValueLong(newRecordNumberIdx) = currentProvider.Items(DSDBM_NETWORK).Fields(DSDBM_NETWORK_TALKGROUP_SET_ID).ValueLong(indexes(recordNumber))
                                        apcoVirtualProtectedTrunked.Fields(DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID).ValueLong(newRecordNumberIdx) = currentProvider.Items(DSDBM_NETWORK).Fields(DSDBM_NETWORK_CALLID_SET_ID).ValueLong(indexes(recordNumber))
                                        apcoVirtualProtectedTrunked.Fields(DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID).ValueLong(newRecordNumberIdx) = currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_SITE_LIST_ID).ValueLong(indexes(recordNumber))
                                    Case Else
                                        IsAllAntiCloningSettingsAreValid = False
                                End Select
                            Else
                                IsAllAntiCloningSettingsAreValid = False
                            End If
                        Else
                            ' The flag digit says anti-cloning is off, so the serial does not need
                            ' to match and the profile is accepted.
                            IsAllAntiCloningSettingsAreValid = True
                        End If
                    Else
                        IsAllAntiCloningSettingsAreValid = False
                    End If

                    ' The first invalid profile stops the scan. Protected rows already added for
                    ' earlier profiles stay in the virtual list.
                    If Not IsAllAntiCloningSettingsAreValid Then
                        Exit For
                    End If
                Next
            Else
                IsAllAntiCloningSettingsAreValid = True
            End If
        End With
        currentProvider = tier.CurrentProvider

        ' Any single failed profile resets every APCO profile, not only the failing one. Each
        ' profile's control channel rows and trunked record are emptied and replaced by one blank
        ' record that carries only the network ID. Phase 2 records are reset too when that item
        ' exists.
        If Not IsAllAntiCloningSettingsAreValid Then
            Dim ValidationStr As String = Resources.AnticloningInformationIsNotValidOrCorrupttheLoadedDataShallNotBehaveAsExpected
            tier.Messenger.MsgBox(ValidationStr, MsgBoxStyle.Exclamation)
            If currentProvider.Items(DSDBM_CHANNEL_PROFILES).FindMatchesLong(DSDBM_NETWORK_MODULATION_TYPE, DSDBM_NETWORK_MODULATION_TYPE_APCO, indexes) Then
                For recordNumberInNetwork = 0 To indexes.Length - 1
                    networkId = currentProvider.Items(DSDBM_NETWORK).Fields("NetworkIdTracker").ValueLong(indexes(recordNumberInNetwork))
                    'Clears it.
                    currentProvider.Items(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST).EmptyItemByFilterLong(DSDBM_CHANNEL_PROFILE_ID, networkId, True)
                    newRecordNumberIdx = currentProvider.Items(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST).AddRecord()
                    currentProvider.Items(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST).Fields(DSDBM_CHANNEL_PROFILE_ID).ValueLong(newRecordNumberIdx) = networkId

                    currentProvider.Items(DSDBM_APCO_TRUNKED).EmptyItemByFilterLong(DSDBM_APCO_TRUNKED_PROFILE_ID, networkId, True)
                    newRecordNumberIdx = currentProvider.Items(DSDBM_APCO_TRUNKED).AddRecord()
                    currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_PROFILE_ID).ValueLong(newRecordNumberIdx) = networkId
                    'Deletes the record of APCOPhase2 profile
                    If currentProvider.Items.Exists(DSDBM_APCO_PHASE2_TRUNKED) Then
                        currentProvider.Items(DSDBM_APCO_PHASE2_TRUNKED).EmptyItemByFilterLong(DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID, networkId, True)
                        newRecordNumberIdx = currentProvider.Items(DSDBM_APCO_PHASE2_TRUNKED).AddRecord()
                        currentProvider.Items(DSDBM_APCO_PHASE2_TRUNKED).Fields(DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID).ValueLong(newRecordNumberIdx) = networkId
                    End If
                Next
                ' Sort the records stored in Item DSDBM_APCO_TRUNKED just incase if they are not in order
                currentProvider.Items(DSDBM_APCO_TRUNKED).SortValuesByField(DSDBM_APCO_TRUNKED_PROFILE_ID)
                If currentProvider.Items.Exists(DSDBM_APCO_PHASE2_TRUNKED) Then
                    currentProvider.Items(DSDBM_APCO_PHASE2_TRUNKED).SortValuesByField(DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID)
                End If
                ' Sort the records stored in item DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST just incase if they are not in order
                currentProvider.Items(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST).SortValuesByField(DSDBM_CHANNEL_PROFILE_ID)
            End If
        End If

        For recordNumberInNetwork = 1 To currentProvider.Items(DSDBM_APCO_TRUNKED).RecordCount()
            If currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE).ValueLong(recordNumberInNetwork) = DSDBM_ENABLE_YES Then
                ' The stored regrouping channel is a ZONE_CHANNELS record number minus
                ' GlobalIdRecordOffset. OnPrewriteProcessing stores it the same way, so stored
                ' value n refers to record n + GlobalIdRecordOffset.
                recordNumber = currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL).ValueLong(recordNumberInNetwork) + GlobalIdRecordOffset
                'Update DYN_REGROUP_ZONE
                currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(recordNumberInNetwork) = currentProvider.Items(DSDBM_ZONE_CHANNELS).Fields(ZoneId).ValueLong(recordNumber).ToString()
                ' Update DYN_REGROUP_CHANNEL
                currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(recordNumberInNetwork) = currentProvider.Items(DSDBM_ZONE_CHANNELS).Fields(DSDBM_CHANNEL_CHANNEL_NUMBER).ValueLong(recordNumber).ToString()
            End If

            'Set the Announcement ID Hex Field.
            Dim announcementIDDec As Integer = currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID).ValueLong(recordNumberInNetwork)
            ' Pads to four hex digits. For example, 255 becomes "FF" and then "00FF".
            currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX).ValueString(recordNumberInNetwork) = Right(VB6Methods.String6(4, 48) & ConvertNumericToHex(CStr(announcementIDDec), True), 4) 'Prepend leading zeros.
            ' An ID of 0 is shown as empty. OnPrewriteProcessing turns an empty field back into 0.
            If announcementIDDec = 0 Then
                currentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX).ValueString(recordNumberInNetwork) = String.Empty
            End If
        Next

        ' Call CCL OnPostRead to decrypt the string
        gobjLocalTier.ControlChannelLists.OnPostRead(tier)

        currentNetworkNr = tier.CurrentProvider.Field(FieldIdentifier.CurrentNetworkNr).ValueLong(1)
        networkId = tier.CurrentProvider.Field(FieldIdentifier.NetworkId).ValueLong(currentNetworkNr)

        Me.GetVirtualTrunkedChannelIDListView(tier, networkId)

    End Sub

    ''' <summary>
    ''' The virtual list is rebuilt from the raw list. Rows not yet copied back by
    ''' CopyTrunkedChannelIDListToRaw are dropped.
    ''' </summary>
    Public Sub OnChangeChannelProfile(ByVal tier As Itier, ByVal newProfileRecordNumber As Integer)
        Dim networkId As Integer

        networkId = tier.CurrentProvider.Field(FieldIdentifier.NetworkId).ValueLong(newProfileRecordNumber)
        GetVirtualTrunkedChannelIDListView(tier, networkId)

    End Sub

    ''' <summary>
    ''' The offset is given in MHz. It must be numeric and nonzero, lie between -70 and 70, and be a
    ''' whole multiple of 6.25 kHz once converted to Hz.
    ''' </summary>
    Public Function OnChangeChannelOffset(ByVal tier As Itier, ByVal newValue As Object) As Boolean
        Dim errorMsg As String = String.Empty
        Dim isOffsetMultiple As Boolean

        OnChangeChannelOffset = False
        If Not IsNumeric(newValue) Then
            errorMsg = Resources.OffsetMustBeANumericValue
            tier.Messenger.MsgBox(errorMsg, MsgBoxStyle.Exclamation)
            Return OnChangeChannelOffset
        ElseIf CDbl(newValue) = 0 Then
            errorMsg = Resources.ValueOf0IsNotAllowedForOffset
            tier.Messenger.MsgBox(errorMsg, MsgBoxStyle.Exclamation)
            Return OnChangeChannelOffset
        ElseIf Not (-70 <= CDbl(newValue) And CDbl(newValue) <= 70) Then
            errorMsg = Resources.OffsetCanHaveAValueBetween_Tk0_And_Tk1_Mhz
            tier.Messenger.MsgBox(errorMsg, MsgBoxStyle.Exclamation, "-70", "70")
            Return OnChangeChannelOffset
        Else
            ' For example, 0.0125 MHz is 12500 Hz, which passes. 0.001 MHz is 1000 Hz, which
            ' fails. -45 MHz is -45000000 Hz, which passes.
            isOffsetMultiple = ConvertMHzToHz(CStr(newValue)) Mod 6250 = 0
            ' Only this failure uses an Information box. The others use Exclamation.
            If Not isOffsetMultiple Then
                errorMsg = Resources.TheOffsetValueMustBeAMultipleOf625Khz
                tier.Messenger.MsgBox(errorMsg, MsgBoxStyle.Information)
            End If
            Return (isOffsetMultiple)
        End If
    End Function

    ''' <summary>
    ''' Control channel rows go by profile ID. The trunked and Phase 2 records go by record number,
    ''' so they stay aligned with the profile list. It always returns True.
    ''' </summary>
    Public Function OnDeleteChannelProfile(ByVal tier As Itier, ByVal recordNumber As Integer, ByVal profileId As Integer) As Boolean
        Dim provider As Iprovider = tier.CurrentProvider

        With provider
            .Items(DSDBM_APCO_VIRTUAL_TRUNKED_CHANNEL_ID_LIST).EmptyItemByFilterLong(DSDBM_CHANNEL_PROFILE_ID, profileId, True)
            .Items(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST).EmptyItemByFilterLong(DSDBM_CHANNEL_PROFILE_ID, profileId, True)
            .Items(DSDBM_APCO_TRUNKED).DeleteRecord(recordNumber)
            If .Items.Exists(DSDBM_APCO_PHASE2_TRUNKED) Then
                .Items(DSDBM_APCO_PHASE2_TRUNKED).DeleteRecord(recordNumber)
            End If
        End With
        Return True

    End Function

    ''' <summary>
    ''' Before a write this rebuilds the stored fields from the UI fields of every profile. The
    ''' tamper check, announcement ID and dynamic regrouping are handled only for APCO profiles. The
    ''' KMF profile ID is handled for all profiles.
    ''' </summary>
    Public Sub OnPrewriteProcessing(ByVal tier As Itier)
        Dim networkNr As Integer
        Dim kmfRecordNumber As Integer
        Dim trunkedChannelList As IdbItem
        Dim items As IdbItem
        Dim dynamicChannelRecordNumber As Integer
        Dim validated As Boolean

        Dim dynRegroupZone As String = String.Empty
        Dim dynRegroupChannel As String = String.Empty
        Dim announcementID As String = String.Empty
        Dim kmfID As String = String.Empty
        Dim employeeID As String = String.Empty
        Dim key As String = String.Empty
        Dim currentProvider As Iprovider

        currentProvider = tier.CurrentProvider
        items = currentProvider.Items(DSDBM_CHANNEL_PROFILES)
        trunkedChannelList = currentProvider.Items(DSDBM_APCO_TRUNKED)
        employeeID = currentProvider.SerialNumber().ToString()

        With currentProvider
            For networkNr = 1 To items.RecordCount
                If items.Fields(DSDBM_NETWORK_MODULATION_TYPE).ValueLong(networkNr) = DSDBM_NETWORK_MODULATION_TYPE_APCO Then
                    ' The tamper check string must keep the same layout that OnPostReadProcessing
                    ' parses: flag digit, serial, key type digit. Changing the order or width here
                    ' makes every protected profile fail on the next read. Record networkNr is
                    ' used across the profile, trunked and network items, so their records must
                    ' stay aligned one to one.
                    key = CStr(trunkedChannelList.Fields(DSDBM_ANTI_CLONING_ENABLED).ValueLong(networkNr)) & employeeID & CStr(trunkedChannelList.Fields(DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE).ValueLong(networkNr))
                    trunkedChannelList.Fields(DSDBM_DATA_TAMPER_CHECK).ValueString(networkNr) = tier.Messenger.TEAEncryptString(key, "", True)
                    ' Set the Announcement Group ID from the hex value
                    announcementID = trunkedChannelList.Fields(DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX).ValueString(networkNr)
                    If String.IsNullOrEmpty(announcementID) Then
                        trunkedChannelList.Fields(DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID).ValueLong(networkNr) = 0
                    Else
                        trunkedChannelList.Fields(DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID).ValueLong(networkNr) = ConvertHexToNumericInteger(announcementID)
                    End If
                    ' Save virtual DynamicRegroupChannel and DynamicRegroupZone fields
                    dynRegroupZone = trunkedChannelList.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(networkNr)
                    ' An empty zone turns dynamic regrouping off. A zone with an empty channel
                    ' leaves the stored enable flag and channel as they were.
                    If String.IsNullOrEmpty(dynRegroupZone) Then
                        trunkedChannelList.Fields(DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE).ValueLong(networkNr) = 0
                        trunkedChannelList.Fields(DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL).ValueLong(networkNr) = 0
                    Else
                        dynRegroupChannel = trunkedChannelList.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(networkNr)
                        If Not String.IsNullOrEmpty(dynRegroupChannel) Then
                            trunkedChannelList.Fields(DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE).ValueLong(networkNr) = DSDBM_ENABLE_YES
                            dynamicChannelRecordNumber = tier.CurrentProvider.Items(DSDBM_ITEMS_MAIN_CHANNELS).FindMatch(New String() {ZoneId, DSDBM_CHANNEL_CHANNEL_NUMBER}, New Object() {CInt(dynRegroupZone), CInt(dynRegroupChannel)}, MatchType.mtFirst)
                            ' This is the inverse of the offset added in OnPostReadProcessing, so
                            ' the stored value is the record number minus GlobalIdRecordOffset.
                            trunkedChannelList.Fields(DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL).ValueLong(networkNr) = dynamicChannelRecordNumber - GlobalIdRecordOffset
                        End If
                    End If

                    ' Code added to avoid SU Cai Ip Address Error Warning
                    validated = ValidateIPAddress(tier, networkNr)
                    ' A failed IP check returns at once. Later profiles are then not processed,
                    ' and ControlChannelLists.OnPreWrite is not called.
                    If Not validated Then
                        Exit Sub
                    End If
                Else
                    ' Non-APCO profiles never keep dynamic regrouping settings.
                    trunkedChannelList.Fields(DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE).ValueLong(networkNr) = 0
                    trunkedChannelList.Fields(DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL).ValueLong(networkNr) = 0
                End If

                ' Save OTAR KMF profile ID
                kmfID = items.Fields(DSDBM_VIRTUAL_KMF_PROFILE_ID).ValueString(networkNr)
                If String.IsNullOrEmpty(kmfID) Then
                    items.Fields(DSDBM_NETWORK_APCO_KMF_PROFILE_ID).ValueLong(networkNr) = 0
                    items.Fields(DSDBM_NETWORK_APCO_OTAR_ENABLE).ValueLong(networkNr) = 0
                Else
                    ' The stored KMF value is a record number minus GlobalIdRecordOffset, not the
                    ' KMF profile ID itself. GetKMFProfileID reverses this.
                    kmfRecordNumber = currentProvider.Items(DSDBM_APCO_KMF).Fields(DSDBM_APCO_KMF_PROFILE_ID).FindLong(CInt(kmfID))
                    items.Fields(DSDBM_NETWORK_APCO_KMF_PROFILE_ID).ValueLong(networkNr) = kmfRecordNumber - GlobalIdRecordOffset
                    items.Fields(DSDBM_NETWORK_APCO_OTAR_ENABLE).ValueLong(networkNr) = DSDBM_ENABLE_YES
                End If
            Next
        End With

        gobjLocalTier.ControlChannelLists.OnPreWrite(tier.CurrentProvider)

    End Sub

    Public Function ValidateFieldForStepSize(ByVal objTier As Itier, ByVal value As Double, ByVal strUIID As String, ByVal dblMax As Double, ByVal dblStep As Double) As Boolean

        Dim fieldLabel As String

        fieldLabel = objTier.Messenger.GetFieldLabel(strUIID)
        If value > dblMax Then
            objTier.Messenger.MsgBox(Resources.MaximumAllowedValueFor_Tk0_Is_Tk1_, MsgBoxStyle.Exclamation, fieldLabel, dblMax.ToString())
            Return False
        ElseIf (value - dblStep * Fix(value / dblStep)) <> 0 Then
            objTier.Messenger.MsgBox(Resources.Tk0_MustHaveValuesInStepOf_Tk1_, MsgBoxStyle.Exclamation, fieldLabel, dblStep.ToString())
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' All checks run before CopyTrunkedChannelIDListToRaw. When validation fails, the raw control
    ''' channel list stays untouched and the edits remain in the virtual list.
    ''' </summary>
    Public Function ValidateForm(ByVal objTier As Itier) As Boolean
        Dim recordNumberForMultipleNetwork As Integer
        Dim recordNumberForSingleNetwork As Integer

        With objTier.CurrentProvider
            recordNumberForSingleNetwork = .Field("CURRENTNETWORKNR").ValueLong(1)
            ' Check the encryption key field if the patch key group is enable
            If .Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE).ValueLong(recordNumberForSingleNetwork) <> 0 And .Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL).ValueString(recordNumberForSingleNetwork) = String.Empty Then
                objTier.Messenger.MsgBox(Resources.EncryptionKeyNotSetForPatchKey, MsgBoxStyle.Exclamation)
                Return False
            End If
            ' Check the encryption key field if the supergroup key is enable
            If .Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE).ValueLong(recordNumberForSingleNetwork) <> 0 And .Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL).ValueString(recordNumberForSingleNetwork) = String.Empty Then
                objTier.Messenger.MsgBox(Resources.EncryptionKeyNotSetForPatchKey, MsgBoxStyle.Exclamation)
                Return False
            End If
        End With

        recordNumberForSingleNetwork = objTier.CurrentProvider.Items(1107).Fields(FieldIdentifier.CurrentNetworkNr).ValueLong(1)
        ' This holds the network ID of the current network, which is used to filter the channel
        ' list. It is not a record number.
        recordNumberForMultipleNetwork = objTier.CurrentProvider.Field(FieldIdentifier.NetworkId).ValueLong(recordNumberForSingleNetwork)

        If Not ValidateIPAddress(objTier, recordNumberForSingleNetwork) Then
            Return False
        End If

        UpdateDynamicRegroupZoneChannelForMatchingSystems(objTier.CurrentProvider, recordNumberForSingleNetwork)
        CopyTrunkedChannelIDListToRaw(objTier, recordNumberForMultipleNetwork)

        Return True

    End Function

    ' Should be called when SysId or WACN change occurs.
    Public Sub OnChangeSystemIdOrWacn(ByVal tier As Itier, ByVal newSystemId As String, ByVal newWacn As String, ByVal oldSystemId As String, ByVal oldWacn As String, ByVal recordNr As Integer)
        Dim recordsMatchingOldSystemWacn As IEnumerable(Of Integer)
        Dim currentDynamicRegroupingZone As String
        Dim currentDynamicRegroupingChannel As String
        Dim apcoTrunked As IdbItem
        Dim recordFromSystemAndWacnId As IEnumerable(Of Integer)
        Dim currentRecord As Integer
        Dim isNewDRMatched As Boolean

        apcoTrunked = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED)

        currentDynamicRegroupingZone = apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(recordNr)
        currentDynamicRegroupingChannel = apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(recordNr)

        ' The edited record is excluded, so the result is the same whether its hex fields already
        ' hold the new IDs or still hold the old ones.
        recordFromSystemAndWacnId = CType(apcoTrunked.FindMatches( _
            New String() {DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX, DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX}, _
            New String() {newSystemId, newWacn}), IEnumerable(Of Integer)).Where(Function(r) r <> recordNr)
        ' Set the new dynamic regroup to record with matching SysId/Wacn
        If recordFromSystemAndWacnId.Count > 0 Then
            currentRecord = recordFromSystemAndWacnId.First()
            apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(recordNr) = apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(currentRecord)
            apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(recordNr) = apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(currentRecord)
        Else
            ' Reset the current dynamic regroup for the original SysId/Wacn
            apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(recordNr) = apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).DefaultValueString()
            apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(recordNr) = apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).DefaultValueString()
        End If

        ' Records still matching the original SysId/Wacn
        recordsMatchingOldSystemWacn = CType(apcoTrunked.FindMatches( _
            New String() {DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX, DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX}, _
            New String() {oldSystemId, oldWacn}), IEnumerable(Of Integer)).Where(Function(r) r <> recordNr)
        ' If the current dynamic regrouping zone/channel is valid for the New SysId/Wacn it remains unchanged.
        isNewDRMatched = DynamicRegroupChannelInProfile(tier, recordNr, currentDynamicRegroupingZone, currentDynamicRegroupingChannel)
        ' The old zone and channel belong to this profile's network, so they cannot stay with the
        ' records left on the old system ID and WACN. Those records are reset.
        If (isNewDRMatched) Then
            ' Reset the dynamic regroup for the original SysId
            For Each record As Integer In recordsMatchingOldSystemWacn
                apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(record) = apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).DefaultValueString()
                apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(record) = apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).DefaultValueString()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns true only when zone and channel are both non-blank, the pair exists in
    ''' ZONE_CHANNELS, and that channel's network ID equals the profile's network ID. CInt requires
    ''' both strings to be numeric.
    ''' </summary>
    Friend Function DynamicRegroupChannelInProfile(ByVal tier As Itier, _
        ByVal profileRecordNumber As Integer, _
        ByVal zone As String, _
        ByVal channel As String) As Boolean

        If String.IsNullOrWhiteSpace(zone) OrElse String.IsNullOrWhiteSpace(channel) Then
            Return False
        End If

        Dim recordInZoneChannels As Integer
        Dim zoneChannelNetworkId As Integer
        Dim profileNetworkId As Integer
        recordInZoneChannels = tier.CurrentProvider.Items(DSDBM_ZONE_CHANNELS).FindMatch( _
            New String() { _
                ZoneId, _
                DSDBM_CHANNEL_CHANNEL_NUMBER _
            }, New Object() {CInt(zone), CInt(channel)}, MatchType.mtFirst)
        ' FindMatch returns 0 when no record matches.
        If recordInZoneChannels = 0 Then
            Return False
        End If
        With tier.CurrentProvider
            profileNetworkId = .Items(DSDBM_NETWORK).Fields(NetworkIDTracker).ValueLong(profileRecordNumber)
            zoneChannelNetworkId = .Items(DSDBM_ZONE_CHANNELS).Fields(ChannelNetworkIdUI).ValueLong(recordInZoneChannels)
            Return (zoneChannelNetworkId = profileNetworkId)
        End With
    End Function

    Public Overridable Function IsDynamicRegroupChannel(ByVal provider As Iprovider, ByVal recordNumber As Integer) As Boolean
        Dim zoneRecord As IdbItem
        Dim apcoVirtualTrunkedRecord As IdbItem
        Dim zoneValue As String
        Dim channel As String
        Dim apcoTrunkedRecordNumber As Integer

        zoneRecord = provider.Items(DSDBM_ITEMS_MAIN_CHANNELS)
        apcoVirtualTrunkedRecord = provider.Items(DSDBM_APCO_TRUNKED)
        zoneValue = zoneRecord.Fields(ZoneId).ValueLong(recordNumber).ToString()
        channel = zoneRecord.Fields(DSDBM_CHANNEL_CHANNEL_NUMBER).ValueLong(recordNumber).ToString()
        apcoTrunkedRecordNumber = gobjLocalTier.Channels.GetChannelProfileRecord(provider, recordNumber, DSDBM_ITEMS_MAIN_CHANNELS)

        ' The virtual fields are written with Long.ToString in OnPostReadProcessing, so comparing
        ' strings here matches without padding. A value such as "05" would not match.
        If Not (apcoVirtualTrunkedRecord.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(apcoTrunkedRecordNumber) = zoneValue AndAlso apcoVirtualTrunkedRecord.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(apcoTrunkedRecordNumber) = channel) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Copies this record's dynamic regroup zone and channel to every other record with the same
    ''' system ID and WACN hex strings. It always returns True.
    ''' </summary>
    Private Function UpdateDynamicRegroupZoneChannelForMatchingSystems(ByVal provider As Iprovider, ByVal RecordNr As Integer) As Boolean

        Dim recordsMatchingSystemAndWacn As Integer()
        Dim thisRecordNumber As Integer
        Dim item As IdbItem
        Dim systemID As String
        Dim wacn As String
        Dim dynRegroupChannel As String
        Dim dynRegroupZone As String

        item = provider.Items(DSDBM_APCO_TRUNKED)

        systemID = item.Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX).ValueString(RecordNr)
        wacn = item.Fields(DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX).ValueString(RecordNr)

        dynRegroupZone = item.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(RecordNr)
        dynRegroupChannel = item.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(RecordNr)

        ' Update all other matching System ID and WACN 
        If item.FindMatches(New String() {DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX, DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX}, New String() {systemID, wacn}, recordsMatchingSystemAndWacn) Then
            For thisRecordNumber = 0 To recordsMatchingSystemAndWacn.Length - 1
                If Not (recordsMatchingSystemAndWacn(thisRecordNumber) = RecordNr) Then
                    item.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(recordsMatchingSystemAndWacn(thisRecordNumber)) = dynRegroupZone
                    item.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(recordsMatchingSystemAndWacn(thisRecordNumber)) = dynRegroupChannel
                End If
            Next
        End If
        item = Nothing

        Return True
    End Function


    ''' <summary>
    ''' Fills the last row of the virtual list, so a row must already have been added. The ID comes
    ''' from GenerateID, and the defaults come from GetDefaultValue.
    ''' </summary>
    Public Function AddTrunkChannel(ByVal objProvider As Iprovider) As Boolean

        Dim objAPCOChan As IdbItem
        Dim objNewField As IdbField
        Dim lngRecordNr As Integer
        Dim lngCNR As Integer
        Dim lngProfileId As Integer
        Dim lngNetworkProfileId As Integer

        objAPCOChan = objProvider.Items(DSDBM_APCO_VIRTUAL_TRUNKED_CHANNEL_ID_LIST)
        lngRecordNr = objAPCOChan.RecordCount

        lngCNR = objProvider.Items(1107).Fields(FieldIdentifier.CurrentNetworkNr).ValueLong(1)
        lngNetworkProfileId = objProvider.Field(FieldIdentifier.NetworkId).ValueLong(lngCNR)
        objAPCOChan.Fields(DSDBM_CHANNEL_PROFILE_ID).ValueLong(lngRecordNr) = lngNetworkProfileId

        objNewField = objAPCOChan.Fields(DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER)
        lngProfileId = GenerateID(objNewField)
        objAPCOChan.Fields(DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER).ValueLong(lngRecordNr) = lngProfileId
        objAPCOChan.Fields(DSDBM_APCO_TRUNKED_CHANNEL_LABEL).ValueString(lngRecordNr) = "CID " & lngProfileId

        objAPCOChan.Fields(DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI).ValueString(lngRecordNr) = ConvertHzToMHz(GetDefaultValue(objProvider, DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI).ToString)
        ' The offset default is already in MHz, so no conversion is needed.
        objAPCOChan.Fields(DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI).ValueString(lngRecordNr) = GetDefaultValue(objProvider, DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI).ToString

        Return True

    End Function

    ''' <summary>
    ''' The virtual list holds only the rows of one profile, copied from the raw control channel
    ''' list.
    ''' </summary>
    Public Sub GetVirtualTrunkedChannelIDListView(ByVal objTier As Itier, ByVal lngProfileId As Integer)

        Dim APCOVirtualTrunkedChannel As IdbItem
        Dim APCOTrunkedChannel As IdbItem

        APCOTrunkedChannel = objTier.CurrentProvider.Items(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST)
        APCOVirtualTrunkedChannel = objTier.CurrentProvider.Items(DSDBM_APCO_VIRTUAL_TRUNKED_CHANNEL_ID_LIST)

        'Clear the virtual channel list
        APCOVirtualTrunkedChannel.EmptyItem(True)

        'Copy to virtual list matching profile id
        APCOTrunkedChannel.CopyToItemByFilterLong(APCOVirtualTrunkedChannel, DSDBM_CHANNEL_PROFILE_ID, lngProfileId)
        objTier.Messenger.RefreshGridByUIID(DSDBM_APCO_TRUNKED_CHANNEL_LABEL)
    End Sub

    ''' <summary>
    ''' The order matters. The raw rows for the profile being edited are cleared, then every virtual
    ''' row is copied in, then the virtual list is rebuilt for lngNewProfileId. The edited profile
    ''' is taken from the first virtual row.
    ''' </summary>
    Private Sub CopyTrunkedChannelIDListToRaw(ByVal objTier As Itier, ByVal lngNewProfileId As Integer)
        Dim APCOTrunkedChannel As IdbItem
        Dim APCOVirtualTrunkedChannel As IdbItem
        Dim lngProfileId As Integer

        APCOTrunkedChannel = objTier.CurrentProvider.Items(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST)
        APCOVirtualTrunkedChannel = objTier.CurrentProvider.Items(DSDBM_APCO_VIRTUAL_TRUNKED_CHANNEL_ID_LIST)
        ' All virtual rows are assumed to carry the same profile ID as the first one, because
        ' GetVirtualTrunkedChannelIDListView fills the list from a single ID.
        lngProfileId = APCOVirtualTrunkedChannel.Fields(DSDBM_CHANNEL_PROFILE_ID).ValueLong(FIRST_RECORD)

        ' Clear DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST matching ProfileId (First Record)
        APCOTrunkedChannel.EmptyItemByFilterLong(DSDBM_CHANNEL_PROFILE_ID, lngProfileId, False)

        ' Copy DSDBM_APCO_VIRTUAL_TRUNKED_CHANNEL_ID_LIST to DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST
        APCOVirtualTrunkedChannel.CopyToItem(APCOTrunkedChannel)

        ' Empty DSDBM_APCO_VIRTUAL_TRUNKED_CHANNEL_ID_LIST
        APCOVirtualTrunkedChannel.EmptyItem(True)

        ' Copy DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST to DSDBM_APCO_VIRTUAL_TRUNKED_CHANNEL_ID_LIST mathing current selected ProfileId
        APCOTrunkedChannel.CopyToItemByFilterLong(APCOVirtualTrunkedChannel, DSDBM_CHANNEL_PROFILE_ID, lngNewProfileId)
    End Sub

    ''' <summary>
    ''' With checkForCloning, every APCO profile with anti-cloning on needs a connected trunking key
    ''' for its system ID and WACN. Without it, only the given network, or the current one when 0 is
    ''' passed, is checked.
    ''' </summary>
    Public Overridable Function ValidateForTrunkingKey(ByVal tier As Itier, Optional ByVal checkForCloning As Boolean = False, Optional ByVal networkToValidate As Integer = 0) As Boolean
        Dim i As Integer
        Dim validForTrunkingKey As Boolean
        Dim strNumericId As String = String.Empty
        Dim strWacnId As String = String.Empty
        Dim recordNumberForMultipleNetwork As Integer

        If checkForCloning Then
            For i = 1 To tier.CurrentProvider.Items(DSDBM_NETWORK).RecordCount
                ' The loop bound comes from the network item, while the records come from the
                ' profile and trunked items, so all three are assumed to have aligned record
                ' counts.
                If tier.CurrentProvider.Items(DSDBM_CHANNEL_PROFILES).Fields(DSDBM_NETWORK_MODULATION_TYPE).ValueLong(i) = DSDBM_NETWORK_MODULATION_TYPE_APCO And tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_ANTI_CLONING_ENABLED).ValueLong(i) = DSDBM_ENABLE_YES Then
                    strNumericId = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX).ValueString(i)
                    strWacnId = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX).ValueString(i)
                    If Not String.IsNullOrEmpty(strNumericId) Then
                        validForTrunkingKey = tier.Messenger.IsValidTrunkingKeyConnected(strNumericId, strWacnId)
                    End If

                    If Not validForTrunkingKey Then Return False
                End If
            Next
            validForTrunkingKey = True
        Else
            recordNumberForMultipleNetwork = If(networkToValidate = 0, tier.CurrentProvider.Field(FieldIdentifier.CurrentNetworkNr).ValueLong(1), networkToValidate)
            strNumericId = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX).ValueString(recordNumberForMultipleNetwork)
            strWacnId = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX).ValueString(recordNumberForMultipleNetwork)

            ' A profile with both a blank system ID and a blank WACN needs no key.
            validForTrunkingKey = (strNumericId = String.Empty) And (strWacnId = String.Empty)
            If Not validForTrunkingKey Then
                ' A TEA keying profile asks for a key of that type. Other key types accept any
                ' matching key.
                If tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE).ValueLong(recordNumberForMultipleNetwork) = DSDBM_TRUNKING_KEY_VALUE_TEA_KEYING Then
                    validForTrunkingKey = tier.Messenger.IsValidTrunkingKeyConnected(strNumericId, strWacnId, DSDBM_TRUNKING_KEY_VALUE_TEA_KEYING)
                Else
                    validForTrunkingKey = tier.Messenger.IsValidTrunkingKeyConnected(strNumericId, strWacnId)
                End If
            End If
        End If
        Return validForTrunkingKey
    End Function

    Public Function ValidateForAntiCloning(ByVal objTier As Itier) As Boolean

        ' When no profile's modulation type field holds 3, this passes without checking keys.
        If Not objTier.CurrentProvider.Items(DSDBM_CHANNEL_PROFILES).Fields(DSDBM_NETWORK_MODULATION_TYPE).FindLong(3) > 0 _
        OrElse ValidateForTrunkingKey(objTier, True, 0) Then
            ValidateForAntiCloning = True
        Else
            ValidateForAntiCloning = False
        End If
    End Function

    ''' <summary>
    ''' Only an exact 4095 changes. The hex UI fields are not refreshed here.
    ''' </summary>
    Public Sub SystemIDBackCompat254to253(ByVal objDestProvider As Iprovider)
        Dim item As IdbItem
        Dim i As Integer

        'Change all System ID values of 4095 to 4094
        item = objDestProvider.Items(DSDBM_APCO_TRUNKED)
        With item.Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID)
            For i = 1 To objDestProvider.Items(DSDBM_APCO_TRUNKED).RecordCount()
                If .ValueLong(i) = 4095 Then .ValueLong(i) = 4094
            Next 'i
        End With

        item = Nothing

    End Sub

    ''' <summary>
    ''' A blank field needs both a stored value of 0 and OTAR off. Otherwise the stored value n
    ''' shows the KMF profile ID of record n + GlobalIdRecordOffset.
    ''' </summary>
    Public Sub GetKMFProfileID(ByVal objTier As Itier, ByVal lngRecordNr As Integer)

        Dim item As IdbItem
        Dim lngKMFProfileId As Integer

        item = objTier.CurrentProvider.Items(DSDBM_CHANNEL_PROFILES)
        lngKMFProfileId = item.Fields(DSDBM_NETWORK_APCO_KMF_PROFILE_ID).ValueLong(lngRecordNr)
        If lngKMFProfileId = 0 And item.Fields(DSDBM_NETWORK_APCO_OTAR_ENABLE).ValueLong(lngRecordNr) = DSDBM_ENABLE_NO Then
            item.Fields(DSDBM_VIRTUAL_KMF_PROFILE_ID).ValueString(lngRecordNr) = String.Empty
        Else
            item.Fields(DSDBM_VIRTUAL_KMF_PROFILE_ID).ValueString(lngRecordNr) = objTier.CurrentProvider.Items(DSDBM_APCO_KMF).Fields(DSDBM_APCO_KMF_PROFILE_ID).ValueLong(lngKMFProfileId + GlobalIdRecordOffset).ToString
        End If
        item = Nothing

    End Sub

    ''' <summary>
    ''' Offers only zones that hold a channel for a trunked profile on the same system ID and WACN.
    ''' The profile IDs are computed once, when the relationship is created.
    ''' </summary>
    Public Function GetDynamicZonesRelationship(ByVal provider As Iprovider, ByVal foreignRecordNumber As Integer) As ForeignKeyRelationship
        Dim trunkedProfileIds As IEnumerable(Of Integer) = Me.GetTrunkedProfileIdsMatchingSystem(provider, foreignRecordNumber)
        Return New ForeignKeyRelationship( _
            DSDBM_ZONE, _
            ZoneId, _
            "ZoneLabel", _
            True, _
            Function(providerParam As Iprovider, recordNumber As Integer) gobjLocalTier.Zones.HasChannelForProfiles(providerParam, providerParam.Items(DSDBM_ZONE).Fields(ZoneId).ValueLong(recordNumber), trunkedProfileIds))
    End Function

    Public Function GetDynamicChannelsRelationship(ByVal provider As Iprovider, ByVal foreignRecordNumber As Integer) As ForeignKeyRelationship
        Dim trunkedProfileIds As IEnumerable(Of Integer) = Me.GetTrunkedProfileIdsMatchingSystem(provider, foreignRecordNumber)
        ' The zone is captured now, so the channel filter follows the zone chosen at call time.
        Dim zoneValue As String = provider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(foreignRecordNumber)
        Return New ForeignKeyRelationship( _
            DSDBM_ZONE_CHANNELS, _
            DSDBM_CHANNEL_CHANNEL_NUMBER, _
            "ChannelLabel", _
            True, _
            Function(providerParam As Iprovider, recordNumber As Integer)
                Dim item As IdbItem = providerParam.Items(DSDBM_ZONE_CHANNELS)
                Return (item.Fields(ZoneId).ValueLong(recordNumber).ToString() = zoneValue AndAlso trunkedProfileIds.Contains(item.Fields(ChannelNetworkIdUI).ValueLong(recordNumber)))
            End Function)
    End Function

    Public Sub OnDynamicRegroupingZoneChanged(ByVal tier As Itier, ByVal oldZone As String, ByVal recordNumber As Integer)
        Dim apcoTrunked As IdbItem = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED)
        Dim currentZone As String = apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(recordNumber)
        Dim resetChannelString As String = String.Empty
        ' If we switch to another zone
        If Not String.IsNullOrEmpty(currentZone) Then
            ' A non-empty zone resets the channel to the first channel allowed for that zone. An
            ' empty zone clears the channel.
            resetChannelString = GetDynamicChannelsRelationship(tier.CurrentProvider, recordNumber).GetItems(tier.CurrentProvider).First().Key.ToString()
        End If
        apcoTrunked.Fields(DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(recordNumber) = resetChannelString
    End Sub

    Public Function ValidateIPAddress(ByVal objTier As Itier, ByVal lngProfileRecNr As Integer) As Boolean

        ValidateIPAddress = True
        Dim errorMsg As String = String.Empty

        With objTier.CurrentProvider.Items(DSDBM_CHANNEL_PROFILES)
            ' Validate IP Address values
            If .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1).ValueLong(lngProfileRecNr) = 0 AndAlso .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2).ValueLong(lngProfileRecNr) = 0 AndAlso .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3).ValueLong(lngProfileRecNr) = 0 AndAlso .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4).ValueLong(lngProfileRecNr) = 0 Then
                errorMsg = Resources.IpAddress0000IsInvalid
                ValidateIPAddress = False

            ElseIf .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1).ValueLong(lngProfileRecNr) = 255 AndAlso .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2).ValueLong(lngProfileRecNr) = 255 AndAlso .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3).ValueLong(lngProfileRecNr) = 255 AndAlso .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4).ValueLong(lngProfileRecNr) = 255 Then
                errorMsg = Resources.IpAddress255255255255IsInvalid
                ValidateIPAddress = False

            ElseIf .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1).ValueLong(lngProfileRecNr) >= 224 AndAlso .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1).ValueLong(lngProfileRecNr) <= 239 Then
                errorMsg = Resources.TheFirstPartOfTheIpAddressShouldNotBeInTheRangeOf224239Inclusive
                ValidateIPAddress = False
            End If
        End With

        If Not ValidateIPAddress Then
            objTier.Messenger.MsgBox(errorMsg, MsgBoxStyle.Exclamation)
        End If

    End Function

    Private Function ValidateControlChannelListAssigned(ByVal tier As Itier, ByVal profileRecord As Integer) As Boolean
        If tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID).ValueLong(profileRecord) = 0 Then
            tier.Messenger.MsgBox(Resources.TrunkedProfileIsMissingControlChannelList, MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Public Function FinalValidation(ByVal tier As Itier) As Boolean
        Dim networkVn As IdbItem
        Dim channelProfiles As IdbItem
        Dim headProfiles As IdbItem
        Dim isPhoneCallEnabledInTrunked As Boolean
        Dim networkNr As Integer
        networkVn = tier.CurrentProvider.Items(DSDBM_NETWORK)
        channelProfiles = tier.CurrentProvider.Items(DSDBM_CHANNEL_PROFILES)

        Dim trunkingItem As IdbItem = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED)

        For networkNr = 1 To channelProfiles.RecordCount
            If Me.IsProfileTrunked(tier.CurrentProvider, networkNr) AndAlso Not (FinalValidateTrunkedProfile(tier, networkNr)) Then
                Return False
            End If
        Next

        ' Trunked record numbers are used directly as profile and network record numbers, which
        ' relies on the records being aligned.
        Dim affectedTrunkedProfiles As IEnumerable(Of Integer) = trunkingItem.RecordNumbers.Where(Function(recordNumber) trunkingItem.Fields(DSDBM_ANTI_CLONING_ENABLED).ValueLong(recordNumber) = DSDBM_ENABLE_YES)
        For Each trunkedProfile As Integer In affectedTrunkedProfiles
            If ValueInUseByOtherP25Profile(channelProfiles, networkVn, DSDBM_NETWORK_TALKGROUP_SET_ID, trunkedProfile) Then
                tier.Messenger.MsgBox(Resources.OneOfTheProtectedP25TrunkingProfilesIsAssignedASharedTalkgroupList, MsgBoxStyle.Exclamation)
                Return False
            End If
            If ValueInUseByOtherP25Profile(channelProfiles, networkVn, DSDBM_NETWORK_CALLID_SET_ID, trunkedProfile) Then
                tier.Messenger.MsgBox(Resources.OneOfTheProtectedP25TrunkingProfilesIsAssignedASharedCallList, MsgBoxStyle.Exclamation)
                Return False
            End If
            If ValueInUseByOtherP25TrunkedProfile(channelProfiles, trunkingItem, DSDBM_APCO_TRUNKED_SITE_LIST_ID, trunkedProfile) Then
                tier.Messenger.MsgBox(Resources.OneOfTheProtectedP25TrunkingProfilesIsAssignedASharedSiteList, MsgBoxStyle.Exclamation)
                Return False
            End If
        Next

        headProfiles = tier.CurrentProvider.HeadPartition.Items(DSDBM_ITEMS_DC_MORE_MENU_MAIN)
        isPhoneCallEnabledInTrunked = IsTrunkedPhoneCallEnabled(tier)
        ' The phone call key, the menu action and the menu values tested below are only allowed
        ' when at least one trunked profile has phone call enabled.
        If Not isPhoneCallEnabledInTrunked Then
            If gobjLocalTier.KeySettings.IsFunctionSet(tier, DSDBM_TRUNKED_PHONE_CALL_FUNCTION_VALUE) _
            OrElse gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider, DSDBM_ITEMS_DCKEY, APPLICATION_PACKAGE_2, uichwm_menuActionId_t.PhoneCall) _
            OrElse headProfiles.Fields(DSDBM_CONV_QUICK_ACCESS_MENU).ValueLong(1) = 15 _
            OrElse headProfiles.Fields(DSDBM_CONV_LSK_ACCESS_MENU).ValueLong(1) = 16 Then
                tier.Messenger.MsgBox(Resources.TheMenuAndFunctionKeysCannotBeSetToPhoneCallUnlessOneTrunkedNetworkHasPhoneCallSet, MsgBoxStyle.Exclamation)
                Return False
            End If
        End If
        Return True


    End Function

    Public Overridable Function IsTrunkedPhoneCallEnabled(ByVal tier As Itier) As Boolean
        Dim i As Integer
        With tier.CurrentProvider.Items(DSDBM_CHANNEL_PROFILES)
            For i = 1 To .RecordCount
                If Me.IsProfileTrunked(tier.CurrentProvider, i) AndAlso .Fields(DSDBM_NETWORK_APCO_PHONE_CALL).ValueLong(i) <> DSDBM_ENABLE_NO Then
                    Return True
                End If
            Next
        End With
        Return False
    End Function

    Private Function FinalValidateTrunkedProfile(ByVal tier As Itier, ByVal profileRecord As Integer) As Boolean
        Return ValidateIPAddress(tier, profileRecord) AndAlso ValidateControlChannelListAssigned(tier, profileRecord)
    End Function

    Public Function OnChangeAntiCloningField(ByVal tier As Itier, ByVal newValue As dsdbm_enable_t, ByVal recordNumber As Integer) As Boolean

        Dim errMessage As String = String.Empty

        Dim apcoEncrypted As IdbItem = tier.CurrentProvider.Items(DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILES)
        Dim apcoNetwork As IdbItem = tier.CurrentProvider.Items(DSDBM_NETWORK)
        Dim channelProfiles As IdbItem = tier.CurrentProvider.Items(DSDBM_CHANNEL_PROFILES)
        Dim trunkedItem As IdbItem = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED)
        Dim networkId As Integer = trunkedItem.Fields(DSDBM_APCO_TRUNKED_PROFILE_ID).ValueLong(recordNumber)

        If (newValue = DSDBM_ENABLE_NO) Then
            apcoEncrypted.EmptyItemByFilterLong(DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID, networkId, True)
        Else
            If ValueInUseByOtherP25Profile(channelProfiles, apcoNetwork, DSDBM_NETWORK_TALKGROUP_SET_ID, recordNumber) Then
                errMessage = Resources.CannotAnticloneThisProfileAsTheTalkgroupListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile
                tier.Messenger.MsgBox(errMessage, MsgBoxStyle.Exclamation)
                Return False
            End If
            If ValueInUseByOtherP25Profile(channelProfiles, apcoNetwork, DSDBM_NETWORK_CALLID_SET_ID, recordNumber) Then
                errMessage = Resources.CannotAnticloneThisProfileAsTheCallListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile
                tier.Messenger.MsgBox(errMessage, MsgBoxStyle.Exclamation)
                Return False
            End If
            If ValueInUseByOtherP25TrunkedProfile(channelProfiles, trunkedItem, DSDBM_APCO_TRUNKED_SITE_LIST_ID, recordNumber) Then
                errMessage = Resources.CannotAnticloneThisProfileAsTheSiteListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile
                tier.Messenger.MsgBox(errMessage, MsgBoxStyle.Exclamation)
                Return False
            End If
            Dim newRecordNumberIdx As Integer = apcoEncrypted.AddRecord()
            apcoEncrypted.Fields(DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID).ValueLong(newRecordNumberIdx) = networkId
            apcoEncrypted.Fields(DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID).ValueLong(newRecordNumberIdx) = apcoNetwork.Fields(DSDBM_NETWORK_TALKGROUP_SET_ID).ValueLong(recordNumber)
            apcoEncrypted.Fields(DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID).ValueLong(newRecordNumberIdx) = apcoNetwork.Fields(DSDBM_NETWORK_CALLID_SET_ID).ValueLong(recordNumber)
            apcoEncrypted.Fields(DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID).ValueLong(newRecordNumberIdx) = trunkedItem.Fields(DSDBM_APCO_TRUNKED_SITE_LIST_ID).ValueLong(recordNumber)
        End If

        Return True

    End Function


    ''' <summary>
    ''' The first parameter receives the profile list, which the filter reads, and the second
    ''' receives the item whose field is compared. Records whose modulation type is 1 are left out.
    ''' </summary>
    Private Function ValueInUseByOtherP25Profile(ByVal apcoNetwork As IdbItem, _
        ByVal item As IdbItem, _
        ByVal field As String, _
        ByVal currentRecord As Integer) As Boolean

        Return ValueInUseByOtherProfile(item, _
            field, _
            currentRecord, _
            Function(recordNumber As Integer)
                Return Not (apcoNetwork.Fields(DSDBM_NETWORK_MODULATION_TYPE).ValueLong(recordNumber) = 1)
            End Function)

    End Function

    Private Function ValueInUseByOtherP25TrunkedProfile(ByVal apcoNetwork As IdbItem, _
        ByVal item As IdbItem, _
        ByVal field As String, _
        ByVal currentRecord As Integer) As Boolean

        Return ValueInUseByOtherProfile(item, _
            field, _
            currentRecord, _
            Function(recordNumber As Integer)
                Return (apcoNetwork.Fields(DSDBM_NETWORK_MODULATION_TYPE).ValueLong(recordNumber) = DSDBM_NETWORK_MODULATION_TYPE_APCO)
            End Function)
    End Function

    Public Function ValueInUseByAntiCloningProfile(ByVal apcoTrunked As IdbItem, _
        ByVal item As IdbItem, _
        ByVal field As String, _
        ByVal currentRecord As Integer) As Boolean

        Return ValueInUseByOtherProfile(item, _
            field, _
            currentRecord, _
            Function(recordNumber As Integer)
                Return (apcoTrunked.Fields(DSDBM_ANTI_CLONING_ENABLED).ValueLong(recordNumber) = DSDBM_ENABLE_YES)
            End Function)

    End Function

    ''' <summary>
    ''' True when any other record that passes extraFilter holds the same field value as
    ''' currentRecord. The current record itself is never compared.
    ''' </summary>
    Private Function ValueInUseByOtherProfile(ByVal item As IdbItem, _
        ByVal field As String, _
        ByVal currentRecord As Integer, _
        ByVal extraFilter As Func(Of Integer, Boolean)) As Boolean
        ' This function is used to check the "Network ID Shared Lists" we don't need to check 
        ' "Professional selector list" and "External numbers shared lists"
        ' P25 TRUNKED doesn't have the "Professional selector list"
        ' The "External numbers shared lists" only exist in GTR and Analog profiles
        ' So we have to check against the Trunked, P25 Conventional, CDMA and GTR profiles.
        Dim current As Integer = item.Fields(field).ValueLong(currentRecord)

        Return item.RecordNumbers.[Except]( _
            New Integer() {currentRecord} _
        ).Where(Function(recordNumber As Integer) extraFilter(recordNumber) _
        ).Where(Function(recordNumber As Integer) item.Fields(field).ValueLong(recordNumber) = current _
        ).Any()

    End Function

    ''' <summary>
    ''' Returns the record numbers in Network that contain a trunked profile (modulation type = APCO Phase 1).
    ''' </summary>
    ''' <param name="provider">Provider that network resides.</param>
    ''' <returns>Record numbers of trunked profiles.</returns>
    Public Function GetTrunkedNetworkRecords(ByVal provider As Iprovider) As IEnumerable(Of Integer)
        Dim networkItem As IdbItem = provider.Items(DSDBM_CHANNEL_PROFILES)
        Return networkItem.RecordNumbers.Where(Function(recordNumber) networkItem.Fields(DSDBM_NETWORK_MODULATION_TYPE).ValueLong(recordNumber) = DSDBM_NETWORK_MODULATION_TYPE_APCO).ToArray()
    End Function

    ''' <summary>
    ''' Returns the profile ids of the trunked profiles (modulation type = APCO Phase 1).
    ''' </summary>
    ''' <param name="provider">Provider that network resides.</param>
    ''' <returns>Profile ids of the trunked profiles.</returns>
    Public Overridable Function GetTrunkedProfileIds(ByVal provider As Iprovider) As IEnumerable(Of Integer)
        Return Me.GetTrunkedNetworkRecords(provider).Select( _
            Function(recordNumber As Integer) provider.Items(DSDBM_NETWORK).Fields(NetworkIDTracker).ValueLong(recordNumber))
    End Function

    ''' <summary>
    ''' Returns the trunked profile ids of trunked profiles that are matched to the same system the profile 
    ''' should be matching to.
    ''' </summary>
    ''' <param name="provider">Provider that network resides.</param>
    ''' <param name="profileRecordNumber">Profile in virtual item that contains the matching system and
    ''' wacn.</param>
    ''' <returns>List of trunked profile record numbers.</returns>
    Private Function GetTrunkedProfileIdsMatchingSystem(ByVal provider As Iprovider, ByVal profileRecordNumber As Integer) As IEnumerable(Of Integer)
        Dim sysId As String
        Dim wacn As String

        Dim sysIdField As IdbField = provider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX)
        Dim wacnField As IdbField = provider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX)

        sysId = sysIdField.ValueString(profileRecordNumber)
        wacn = wacnField.ValueString(profileRecordNumber)

        Return Me.GetTrunkedNetworkRecords(provider).Where( _
            Function(recordNumber As Integer) sysIdField.ValueString(recordNumber) = sysId _
        ).Where( _
            Function(recordNumber As Integer) wacnField.ValueString(recordNumber) = wacn _
        ).Select( _
            Function(recordNumber As Integer) provider.Items(DSDBM_NETWORK).Fields(NetworkIDTracker).ValueLong(recordNumber) _
        ).ToArray()

    End Function

    ''' <summary>
    ''' A trunked profile is the master of its system when it is the first trunked profile with its
    ''' system ID and WACN.
    ''' </summary>
    Public Function IsMasterTrunkedNetwork(ByVal provider As Iprovider, ByVal recordNumber As Integer) As Boolean
        Dim sysIdField As IdbField = provider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX)
        Dim wacnField As IdbField = provider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX)
        Return Me.GetTrunkedNetworkRecords(provider).FirstOrDefault(
            Function(record As Integer) sysIdField.ValueString(record) = sysIdField.ValueString(recordNumber) AndAlso
                wacnField.ValueString(record) = wacnField.ValueString(recordNumber)) = recordNumber
    End Function

    Public Function GetSystemIDByRecordNumber(ByVal tier As Itier, ByVal recordNumber As Integer) As String
        Dim sysIDString As String
        sysIDString = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX).ValueString(recordNumber)
        Return sysIDString
    End Function

    Public Function GetWacnIDByRecordNumber(ByVal tier As Itier, ByVal recordNumber As Integer) As String
        Dim WacnIDString As String
        WacnIDString = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX).ValueString(recordNumber)
        Return WacnIDString
    End Function

    Public Function GetSysIdComboItems(ByVal tier As Itier, ByVal comboItems As List(Of String)) As Boolean
        comboItems.Clear()
        comboItems.AddRange(tier.Messenger.GetTrunkedSystemIds())
        Return comboItems.Any()
    End Function

    ''' <summary>
    ''' An empty systemId uses the current network's system ID. The list always ends with at least
    ''' one entry, an empty string when there are no WACNs, so this returns True.
    ''' </summary>
    Public Function GetWacnIdComboItems(ByVal tier As Itier, ByVal comboItems As List(Of String), Optional ByVal systemId As String = "") As Boolean
        If String.IsNullOrEmpty(systemId) Then
            Dim currentNetworkNr As Integer = tier.CurrentProvider.Field(FieldIdentifier.CurrentNetworkNr).ValueLong(FIRST_RECORD)
            systemId = tier.CurrentProvider.Items(DSDBM_APCO_TRUNKED).Fields(DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX).ValueString(currentNetworkNr)
        End If

        comboItems.Clear()

        comboItems.AddRange(tier.Messenger.GetTrunkedWacns(systemId))
        If Not comboItems.Any() Then
            comboItems.Add(String.Empty)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Checks the talkgroup restrictions first. If the profile's unit ID lies outside the allowed
    ''' values, it is replaced with the first value returned by GetValuesInRestrictedRange through
    ''' the validator, and the user is told.
    ''' </summary>
    Friend Function ValidateRestrictionRanges(ByVal tier As Itier, _
        ByVal systemId As String, _
        ByVal wacn As String, _
        ByVal profileRecordNumber As Integer) As Boolean

        If Not gobjLocalTier.TalkGroups.ValidateTalkgroupIdRestriction(tier, systemId, wacn, profileRecordNumber, -1) Then
            Return False
        End If

        Dim invalidValues As IEnumerable(Of Integer) = tier.Messenger.GetValuesInRestrictedRange(DSDBM_NETWORK_APCO_UNIT_ID, systemId, wacn)
        If Not invalidValues.IsEmpty() Then
            Dim unitId As Integer
            With tier.CurrentProvider.Items(DSDBM_CHANNEL_PROFILES)
                unitId = .Fields(DSDBM_NETWORK_APCO_UNIT_ID).ValueLong(profileRecordNumber)
                If Not tier.Messenger.IsValueAllowedByTrunkingRestrictions(DSDBM_NETWORK_APCO_UNIT_ID, unitId, systemId, wacn) Then
                    If Not tier.Validator.ValidatingByUIID(DSDBM_NETWORK_APCO_UNIT_ID, invalidValues.First(), profileRecordNumber) Then
                        Return False
                    End If
                    tier.Messenger.MsgBox(Resources.UnitIdHasBeenUpdatedToFirstValueInRestrictionRange, MsgBoxStyle.Information)
                End If
            End With
        End If

        Return True

    End Function

    Public Function ValidateTrunkingKeyChange(ByVal tier As Itier, ByVal systemId As String, ByVal wacn As String, ByVal recordNumber As Integer) As Boolean
        Dim trunkingKey As dsdbm_trunkingKey_t = CType(tier.Messenger.GetTypeOfMatchingTrunkingKey(systemId, wacn), dsdbm_trunkingKey_t)

        ' Proceed with change if key is TEA keying.
        If trunkingKey = dsdbm_trunkingKey_t.DSDBM_TRUNKING_KEY_VALUE_TEA_KEYING Then
            Return True
        End If

        ' Not TEA keying, validate talkgroup set.

        Dim talkgroupSetId As Integer = tier.CurrentProvider.Items(DSDBM_NETWORK).Fields(DSDBM_NETWORK_TALKGROUP_SET_ID).ValueLong(recordNumber)
        If gobjLocalTier.TalkGroups.IsTalkgroupSetUsedByAnotherTaskProfile(tier, systemId, wacn, talkgroupSetId, recordNumber) Then
            ' Profile's TG set is available in another P25 trunked profile also managed by the New task key.
            tier.Messenger.MsgBox( _
                Resources.TheTalkgroupListAssignedToThisProfileIsInUseByAnotherTrunkedProfileManagedByDifferentTaskKey, _
                MsgBoxStyle.Exclamation)
            Return False
        End If

        ' This goes through gobjLocalTier.TrunkedNetwork, so that instance's behaviour applies
        ' rather than Me.
        Return gobjLocalTier.TrunkedNetwork.ValidateRestrictionRanges(tier, systemId, wacn, recordNumber)

    End Function

End Class
