Imports XpaCore
Imports Garteno.Utilities

Friend Module modvalTM9000AddRecord
    ''' <summary>
    ''' Decides whether a record may be added, by item number. The record count is used only by the
    ''' delegate validator for items not listed here.
    ''' </summary>
    Public Function AddRecord(ByVal lngItemNr As Integer, ByVal lngRecordCount As Integer, ByVal objTier As Types.Itier, ByVal delegateTier As Types.Itier) As Boolean
        Select Case lngItemNr
            Case dsdbm_items_main.DSDBM_SCAN_GROUP, dsdbm_items_main.dsdbm_temp_group_member_rec
                ' Scan groups and their members share one validator, so the item number is passed
                ' on to say which of the two is being checked.
                Return gobjLocalTier.ScanGroups.OnValidateAddScanGroupRecord(CType(lngItemNr, dsdbm_items_main), objTier)

            Case dsdbm_items_main.dsdbm_ITEM_MESSAGE_LIST
                Return gobjLocalTier.MessageLists.OnValidateAddMessageList(objTier)

            Case dsdbm_items_main.dsdbm_ITEM_SITE_LIST
                Return gobjLocalTier.SiteLists.OnValidateAddSiteList(objTier)

            Case dsdbm_items_main.dsdbm_ITEM_KEY_LABELS
                Return gobjLocalTier.Encryption.OnValidateAddKey(objTier)

            Case dsdbm_items_main.dsdbm_ITEM_PHONE_LIST
                Return gobjLocalTier.PhoneCallLists.OnValidateAddPhoneCallList(objTier)

            Case dsdbm_items_main.dsdbm_ITEM_MESSAGE_IDS
                Return gobjLocalTier.MessageLists.OnValidateAddMessageID(objTier)

            Case ItemNumbers.DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS
                Return gobjLocalTier.ChannelProfile.CanAddDeleteInhibitID(objTier)

            Case dsdbm_items_main.dsdbm_ITEM_SITE_IDS
                Return gobjLocalTier.SiteLists.OnValidateAddSiteID(objTier)

            Case dsdbm_items_main.dsdbm_ITEM_TRUNKED
                ' Ensure that at least one key is always present on the radio.
                Return gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, 0)

            ' Conventional and network signalling items both go through the same control channel
            ' maximum check.
            Case dsdbm_items_main.dsdbm_ITEM_CONVENTIONAL
                Return gobjLocalTier.ControlChannelLists.ValidateMaxControlChannels(objTier)

            Case dsdbm_items_main.dsdbm_ITEM_NETWORK_SIGNALLING
                Return gobjLocalTier.ControlChannelLists.ValidateMaxControlChannels(objTier)

            Case dsdbm_items_main.dsdbm_ITEM_RADIO_IDS
                ' Radio IDs can always be added, and they never reach the delegate validator.
                Return True

            Case dsdbm_items_main.dsdbm_ITEM_PHONE_IDS
                Return gobjLocalTier.PhoneCallLists.OnValidateAddPhoneCallID(objTier)

            Case dsdbm_items_main.dsdbm_ITEM_REPEATER
                Return gobjLocalTier.RepeaterNetwork.ValidateOnAddRepeaterChannel(objTier)

            Case Else
                Return delegateTier.Validator.AddRecord(lngItemNr, lngRecordCount)
        End Select
    End Function
End Module
