Imports Types

Friend Module modvalTM9000PermitOpenForm
    Public Function PermissionToOpenFormByFormName(ByVal strFormName As String,
                                                   ByVal objTier As Itier) As Boolean

        ' Matching here is case-sensitive, unlike the validation and trigger modules, which
        ' upper-case names first.
        Select Case strFormName
            Case "usrctlAPCOP25Trunked", "usrctlAPCOP25Trunked9400", "usrctlAPCOP25TrunkedTriMode"
                'Do not validate the trunked form if permitted to open it.
                gobjLocalTier.ChannelProfile.RefreshAllProfileKeyTypes(objTier)
                gobjLocalTier.TrunkedNetwork.OnChangeChannelProfile(objTier, objTier.CurrentProvider.Field("CURRENTNETWORKNR").ValueLong(1))

            Case "usrctlTalkGroupsAPCO", "usrctlNetworksApco", "usrctlNetworksApco9400"
                'refresh listing of networks key types (known as 'pages')
                gobjLocalTier.ChannelProfile.RefreshAllProfileKeyTypes(objTier)

            Case "usrctlChannelsApco", "usrctlChannelsApco9400", "usrctlChannelsTriMode"
                'synchronise current channel.
                gobjLocalTier.Channels.OnChangeChannel(objTier, objTier.CurrentProvider.Field("CURRENTCHANNELNR").ValueLong(1))

        End Select
        ' Opening a page is never refused. The cases above only refresh state before the page
        ' shows.
        Return True
    End Function

End Module
