Imports Garteno.Utilities
Imports Types

Public Class clsRemoteUpdate
    ''' <summary>
    ''' Must stay the mirror of MapIPAddressesFromRaw. Any field pair added or renamed here needs
    ''' the same change there, or edited addresses will not survive a round trip.
    ''' </summary>
    Sub MapIPAddressesToRaw(ByVal provider As Iprovider)
        'Map the TRU IP addresses to raw database 
        gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items(246), _
            "DSDBM_TRU_SERVER_IP_ADDRESS", "DSDBM_VIRUTAL_TRU_SERVER_IP_ADDRESS_NUM")
        gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items(246), _
        "DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS", "DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM")
    End Sub

    Sub MapIPAddressesFromRaw(ByVal provider As Iprovider)
        'Map the TRU IP addresses from raw database 
        gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items(246), _
            "DSDBM_TRU_SERVER_IP_ADDRESS", "DSDBM_VIRUTAL_TRU_SERVER_IP_ADDRESS_NUM")
        gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items(246), _
        "DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS", "DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM")
    End Sub

    Public Sub OnAddRemoteUpdateProfile(ByVal objTier As Itier)
        With objTier.CurrentProvider().Items(246)

          ' The name is stored at index .RecordCount, the same index passed to GetNewLabel, so the
          ' label is generated for the slot it fills. Numbering starts from 1.
          .Fields("DSDBM_TRU_PROFILE_NAME").ValueString(.RecordCount) = gobjLocalTier.AlphaLabelUtil.GetNewLabel( _
                .RecordCount, objTier.CurrentProvider.Items(246), _
                String.Format(TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, 1), "DSDBM_TRU_PROFILE_NAME", TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, _
                TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, 1)

        End With
    End Sub


End Class
