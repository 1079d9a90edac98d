Imports Types
Imports ComVectorLib1
Imports cpResources = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' Packs and unpacks the PPP and MDT IP addresses between four single-octet fields and one
''' number list in item 236, and rejects identical addresses. Only record 1 is used.
''' </summary>
Public Class clsPointToPointProtocol

    Public Sub MapPppIpAddressToDatabase(ByVal objTier As Itier)
        Dim lngIpAddress As VLong
        Dim objNetwork As IdbItem

        ' Octets are added in order, so NUM1 becomes element 0 and NUM4 becomes element 3.
        lngIpAddress = New VLong()

        objNetwork = DirectCast(objTier.CurrentProvider, IPartitionReader).Items(236)

        lngIpAddress.Add(objNetwork.Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1").ValueLong(1))
        lngIpAddress.Add(objNetwork.Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2").ValueLong(1))
        lngIpAddress.Add(objNetwork.Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3").ValueLong(1))
        lngIpAddress.Add(objNetwork.Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4").ValueLong(1))

        objNetwork.Fields("DSDBM_NETWORK_PPP_IP_ADDRESS").ValueNumList(1) = lngIpAddress

        objNetwork = Nothing
    End Sub

    Public Sub MapPppIpAddressFromDatabase(ByVal objTier As Itier)
        Dim lngIpAddress As VLong
        Dim objNetwork As IdbItem

        objNetwork = DirectCast(objTier.CurrentProvider, IPartitionReader).Items(236)

        lngIpAddress = objNetwork.Fields("DSDBM_NETWORK_PPP_IP_ADDRESS").ValueNumList(1)

        ' The stored list must hold at least four elements; element 0 goes to NUM1.
        objNetwork.Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1").ValueLong(1) = lngIpAddress(0)
        objNetwork.Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2").ValueLong(1) = lngIpAddress(1)
        objNetwork.Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3").ValueLong(1) = lngIpAddress(2)
        objNetwork.Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4").ValueLong(1) = lngIpAddress(3)

        objNetwork = Nothing
    End Sub

    Public Sub MapMdtIpAddressToDatabase(ByVal objTier As Itier)
        Dim lngIpAddress As VLong
        Dim objNetwork As IdbItem

        lngIpAddress = New VLong()
        objNetwork = DirectCast(objTier.CurrentProvider, IPartitionReader).Items(236)

        ' The octets live in the VIRTUAL_NETWORK_MDT fields, but the packed list is
        ' DSDBM_NETWORK_MDT_IP_ADDRESS.
        lngIpAddress.Add(objNetwork.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1").ValueLong(1))
        lngIpAddress.Add(objNetwork.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2").ValueLong(1))
        lngIpAddress.Add(objNetwork.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3").ValueLong(1))
        lngIpAddress.Add(objNetwork.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4").ValueLong(1))

        objNetwork.Fields("DSDBM_NETWORK_MDT_IP_ADDRESS").ValueNumList(1) = lngIpAddress

        objNetwork = Nothing
    End Sub

    Public Sub MapMdtIpAddressFromDatabase(ByVal objTier As Itier)
        Dim lngIpAddress As VLong
        Dim objNetwork As IdbItem

        objNetwork = DirectCast(objTier.CurrentProvider, IPartitionReader).Items(236)

        lngIpAddress = objNetwork.Fields("DSDBM_NETWORK_MDT_IP_ADDRESS").ValueNumList(1)
        objNetwork.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1").ValueLong(1) = lngIpAddress(0)
        objNetwork.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2").ValueLong(1) = lngIpAddress(1)
        objNetwork.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3").ValueLong(1) = lngIpAddress(2)
        objNetwork.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4").ValueLong(1) = lngIpAddress(3)

        objNetwork = Nothing
    End Sub

    Public Function IsPppSerialPortEnabled(ByVal objTier As Itier) As Boolean

        ' Only the value 1 means enabled.
        Return (DirectCast(objTier.CurrentProvider, IPartitionReader).Items(236).Fields("DSDBM_PPP_SERIAL_PORT_ENABLED").ValueLong(1) = 1)

    End Function

    Public Function ValidateTCPIPForm(ByVal objTier As Itier) As Boolean
        Dim strMessageToTranslate As String = String.Empty
        Dim isValid As Boolean = True

        With DirectCast(objTier.CurrentProvider, IPartitionReader)
            ' Without item 236, or with the PPP serial port off, the form always passes.
            If .Items.Exists(236) Then
                If IsPppSerialPortEnabled(objTier) Then
                    With (.Items(236))
                        ' The four octet fields are compared rather than the packed lists, so
                        ' the check sees edited octets even before they are packed.
                        If .Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1").ValueLong(1) = .Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1").ValueLong(1) And _
                           .Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2").ValueLong(1) = .Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2").ValueLong(1) And _
                           .Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3").ValueLong(1) = .Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3").ValueLong(1) And _
                           .Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4").ValueLong(1) = .Fields("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4").ValueLong(1) Then

                            ' The MDT IP address cannot be the same as the PPP IP address
                            strMessageToTranslate = cpResources.ThePppAndMdtIpAddressesCannotBeIdentical
                            objTier.Messenger.MsgBox(strMessageToTranslate, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
                            isValid = False
                        End If
                    End With
                End If
            End If
        End With

        Return isValid
    End Function

End Class
