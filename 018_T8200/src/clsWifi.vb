Imports XpaCore
Imports Types
Imports TerminalSupportSoftwareResources

''' <summary>
''' Decides which Wi-Fi profile fields are editable for a record's operation mode, and allows only
''' one access-point profile.
''' </summary>
Public Class clsWifi

    ''' <summary>
    ''' The four octet fields each of the static IP, subnet mask, gateway and DNS addresses. They
    ''' are editable only in station mode with DHCP off.
    ''' </summary>
    Private ReadOnly _allStationIPFields As String() = {Fields.DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM1,
        Fields.DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM2, Fields.DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM3, Fields.DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM4,
        Fields.DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM1, Fields.DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM2,
        Fields.DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM3, Fields.DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM4,
        Fields.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM1, Fields.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM2,
        Fields.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM3, Fields.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM4,
        Fields.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM1, Fields.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM2,
        Fields.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM3, Fields.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM4}

    ''' <summary>
    ''' Field initializers run in declaration order, so _allStationIPFields must stay declared above
    ''' this line. Otherwise Concat gets Nothing and throws when the class is created.
    ''' </summary>
    Private ReadOnly _allStationFields As String() = {Fields.DSDBM_WIFI_DHCP, Fields.DSDBM_WIFI_CHANNEL_SCAN_METHOD}.Concat(_allStationIPFields).ToArray()

    ''' <summary>
    ''' Fields that are editable only in access-point mode.
    ''' </summary>
    Private ReadOnly _allAccessPointFields As String() = New String() {Fields.DSDBM_WIFI_BROADCAST_SSID, Fields.DSDBM_WIFI_CHANNEL,
        Fields.DSDBM_WIFI_CHANNEL_MODE,
        Fields.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1, Fields.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM2,
        Fields.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM3, Fields.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM4,
        Fields.DSDBM_WIFI_RADIUS_SERVER_PORT}

    ''' <summary>
    ''' Each call pairs a stored address field with the prefix of its octet fields.
    ''' MapIPAddressesFromRaw uses the same five pairs, so an address added to one must be added to
    ''' the other.
    ''' </summary>
    Public Sub MapIPAddressesToRaw(provider As Iprovider)
        gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items(Items.DSDBM_VIRTUAL_WIFI),
                                             Fields.DSDBM_WIFI_IP_ADDRESS, Fields.DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM)
        gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items(Items.DSDBM_VIRTUAL_WIFI),
                                             Fields.DSDBM_WIFI_SUBNET_MASK, Fields.DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM)
        gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items(Items.DSDBM_VIRTUAL_WIFI),
                                        Fields.DSDBM_WIFI_GATEWAY_IP_ADDRESS, Fields.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM)
        gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items(Items.DSDBM_VIRTUAL_WIFI),
                        Fields.DSDBM_WIFI_DNS_IP_ADDRESS, Fields.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM)
        gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items(Items.DSDBM_VIRTUAL_WIFI),
                        Fields.DSDBM_WIFI_RADIUS_SERVER_IP_ADDRESS, Fields.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM)
    End Sub

    Public Sub MapIPAddressesFromRaw(provider As Iprovider)
        gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items(Items.DSDBM_VIRTUAL_WIFI),
                                               Fields.DSDBM_WIFI_IP_ADDRESS, Fields.DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM)
        gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items(Items.DSDBM_VIRTUAL_WIFI),
                                               Fields.DSDBM_WIFI_SUBNET_MASK, Fields.DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM)
        gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items(Items.DSDBM_VIRTUAL_WIFI),
                                        Fields.DSDBM_WIFI_GATEWAY_IP_ADDRESS, Fields.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM)
        gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items(Items.DSDBM_VIRTUAL_WIFI),
                        Fields.DSDBM_WIFI_DNS_IP_ADDRESS, Fields.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM)
        gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items(Items.DSDBM_VIRTUAL_WIFI),
                        Fields.DSDBM_WIFI_RADIUS_SERVER_IP_ADDRESS, Fields.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM)
    End Sub

    ''' <summary>
    ''' The order of checks matters. The station-mode test comes before the DHCP test, so the IP
    ''' fields stay disabled outside station mode whatever DHCP is set to. Fields not listed are
    ''' enabled, apart from the pre-shared key.
    ''' </summary>
    Public Function GetEnabledStateByUIID(tier As Itier, uiid As String, recordNumber As Integer) As Boolean
        With tier.CurrentProvider.Items(Items.DSDBM_VIRTUAL_WIFI)
            Dim mode = CType(.Fields(Fields.DSDBM_WIFI_OPERATION_MODE).ValueLong(recordNumber), dsdbm_wifiConnectionMode_t)

            'Is this a station specific field?
            If _allStationFields.Contains(uiid) And (mode <> dsdbm_wifiConnectionMode_t.dsdbm_stationMode) Then
                Return False
            ElseIf _allStationIPFields.Contains(uiid) Then
                ' In station mode, the static address fields are editable only while DHCP is 0.
                Return .Fields(Fields.DSDBM_WIFI_DHCP).ValueLong(recordNumber) = 0
            ElseIf _allAccessPointFields.Contains(uiid) And (mode <> dsdbm_wifiConnectionMode_t.dsdbm_accessPointMode) Then
                Return False
            End If

            Select Case uiid
                Case Fields.DSDBM_WIFI_PRE_SHARED_KEY
                    ' The pre-shared key is editable only when the security mode is not 0.
                    Return (.Fields(Fields.DSDBM_WIFI_SECURITY_MODE).ValueLong(recordNumber) <> 0)

                Case Else
                    ' Do nothing, fall through to return true
            End Select
        End With

        Return True
    End Function

    ''' <summary>
    ''' Only the operation mode is checked. Switching a record to access-point mode is refused when
    ''' FindMatchesLong already finds an access-point record. Every other field and value passes.
    ''' </summary>
    Public Function ValidateByUIID(tier As Itier, uiid As String, recordNumber As Integer, value As Object) As Boolean
        Dim wifiItem As IdbItem = tier.CurrentProvider.Items(Items.DSDBM_VIRTUAL_WIFI)
        Select Case uiid
            Case Fields.DSDBM_WIFI_OPERATION_MODE
                Dim accessPointMode As Boolean = (CType(value, Long) = CType(dsdbm_wifiConnectionMode_t.dsdbm_accessPointMode, Long))
                If accessPointMode And AccessPointProfileExists(wifiItem) Then
                    tier.Messenger.MsgBox(Properties.Resources.OnlyOneAccessPointProfileCanBeCreated, MsgBoxStyle.Exclamation)
                    Return False
                End If
                Return True
            Case Else
                Return True
        End Select
    End Function

    Private Function AccessPointProfileExists(wifiItem As IdbItem) As Boolean
        Return wifiItem.FindMatchesLong(Fields.DSDBM_WIFI_OPERATION_MODE, CInt(dsdbm_wifiConnectionMode_t.dsdbm_accessPointMode), New Integer() {})
    End Function

End Class
