/*
 * Fills UI fields from provider data for one product tier, the reverse of Tx9100TransformFromUI.
 * TransformToUI first has the ProgIO helper initialise its collections for the tier. It then
 * switches on the field's mapping ID and either writes the UI value itself or calls a getter on
 * TierSupport.gobjLocalTier. Several IDs that need nothing on the way back (746, 779 to 785, 787,
 * 788) do work here. It returns true for each listed mapping ID and false for any other.
 */
namespace Tiers.Tx9100
{
    using Garteno.CalibrationParametersReader;
    using Garteno.DataSchema;
    using TerminalSupportSoftwareResources;
    using Types;
    using XpaCore;
    using Tiers.Tx9100;

    internal static class Tx9100TransformToUI
    {
        public static bool TransformToUI(Itier tier, Iprovider provider, IdbField field, int recordNumber)
        {
            // Runs on every call before the mapping ID is looked at, so even unlisted IDs that
            // return false trigger it.
            TierSupport.gobjLocalTier.ProgIO.InitialiseProgIOCollections(tier);

            var mappingId = field.MappingID;
            // itemFieldName is the item ID and field name joined by a dot, passed to the getters
            // that take a field key.
            var itemFieldName = field.ItemID + "." + field.FieldName;

            switch (mappingId)
            {
                case 703:   // T9K T Code
                    // The provider's Tier_t9k text for the same record is copied unchanged into
                    // the UI field.
                    field.set_ValueString(recordNumber, provider.get_Field("Tier_t9k").get_ValueString(recordNumber));
                    break;

                case 725:
                    TierSupport.gobjLocalTier.Channels.GetRxTxNAC(provider, itemFieldName, recordNumber);
                    break;

                case 728:  // Delegate to Provider for signalling ID
                    // NetworkSignallingID on the provider is set to the next record number, so for
                    // record 2 it becomes 3. The field passed in is not written.
                    provider.get_Field("NetworkSignallingID").set_ValueLong(recordNumber, (recordNumber + 1));
                    break;

                case 729:
                    TierSupport.gobjLocalTier.MDC.GetSequences(tier, recordNumber);
                    break;

                case 740:  // Data Link SAP
                    {
                        var dsdbm_data_apco_id = tier.CurrentProvider.Items[9];
                        // Always reads and writes record 1 of dsdbm_data_apco_id. The numeric SAP
                        // value is turned into hex text, with true as the second argument to
                        // ConvertNumericToHex.
                        dsdbm_data_apco_id.Fields["DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX"].set_ValueString(1, CommonGlobals.ConvertNumericToHex(dsdbm_data_apco_id.Fields["DSDBM_DATA_APCO_CAI_CCDI_SAP"].get_ValueLong(1), true));
                    }
                    break;

                case 733:   // Provider to UI for Scan inzone select field
                    // The in-zone, non-in-zone, limits and patch limits select fields all use
                    // GetChannelIndex here. Unlike Tx9100TransformFromUI, record 1 of the in-zone
                    // field is not skipped.
                    TierSupport.gobjLocalTier.ScanGroups.GetChannelIndex(provider, itemFieldName, recordNumber);
                    break;

                case 734:   // Provider to UI for Scan non inzone select field
                    TierSupport.gobjLocalTier.ScanGroups.GetChannelIndex(provider, itemFieldName, recordNumber);
                    break;

                case 735:   // Provider to UI for Scan limits select field
                    TierSupport.gobjLocalTier.ScanGroups.GetChannelIndex(provider, itemFieldName, recordNumber);
                    break;

                case 743: // Provider to UI for Channel ID Col A
                    TierSupport.gobjLocalTier.TrunkedNetwork.GetChannelIDListFrequencies(provider, recordNumber);
                    break;

                case 746:
                    TierSupport.gobjLocalTier.KMFProfiles.GetVirtualKMFProfileID(provider, recordNumber);
                    break;

                case 748:
                    TierSupport.gobjLocalTier.RepeaterNetwork.GetRepeaterChannelFrequencies(provider, recordNumber);
                    break;

                case 749: // Provider to UI for Repeater On NAC Code
                    TierSupport.gobjLocalTier.RepeaterNetwork.GetRepeatOnNAC(tier, recordNumber);
                    break;

                case 750:
                    TierSupport.gobjLocalTier.ProgIO.GetActionParameters9000(provider, itemFieldName);
                    break;

                case 753:  // Provider to UI for Global I/O
                    // Pin names are loaded before the digital I/O values, and in case 759 mic
                    // sources are loaded before the audio I/O values.
                    TierSupport.gobjLocalTier.ProgIO.GetDigitalIOPinNames(provider);
                    TierSupport.gobjLocalTier.ProgIO.GetDigitalIO(provider);
                    break;

                case 755:
                    TierSupport.gobjLocalTier.ProgIO.GetActionParameters(provider, itemFieldName, recordNumber);
                    break;

                case 756: // Provider to UI for BCDEvents
                    TierSupport.gobjLocalTier.ProgIO.GenerateBCDEvents(tier);
                    break;

                case 759: // Provider to UI for Audio Profile
                    TierSupport.gobjLocalTier.ProgIO.GetAudioIOMicSources(provider);
                    TierSupport.gobjLocalTier.ProgIO.GetAudioIO(provider);
                    break;

                case 770:   // Provider to UI for Scan patch limits select field
                    TierSupport.gobjLocalTier.ScanGroups.GetChannelIndex(provider, itemFieldName, recordNumber);
                    break;

                case 773:
                    TierSupport.gobjLocalTier.ControlChannelLists.GetControlChannelFrequencies(provider, recordNumber);
                    break;

                case 775:
                    TierSupport.gobjLocalTier.TrunkedNetwork.DisplayVirtualFields(provider, recordNumber);
                    break;

                case 779:
                    // Two key reference fields of the same item are resolved for this one UI
                    // field: the dynamic reference first, then the supergroup reference.
                    TierSupport.gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(provider, itemFieldName, recordNumber, "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE", dsdbm_items_main.DSDBM_APCO_IP_RELAY_DESTINATION_ADDRESS_LIST_ITEM);
                    TierSupport.gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(provider, itemFieldName, recordNumber, "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE", dsdbm_items_main.DSDBM_APCO_IP_RELAY_DESTINATION_ADDRESS_LIST_ITEM);
                    break;

                case 780:
                    // Cases 780, 782 and 787 each resolve one key reference field of the RX CAI
                    // record item, differing only in the field name.
                    TierSupport.gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(provider, itemFieldName, recordNumber, "DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE", dsdbm_items_main.DSDBM_APCO_RX_CAI_RECORD_ITEM);
                    break;

                case 781:
                    // Case 781 uses GetEncryptionKeyLabel, which is given no reference field name
                    // or item.
                    TierSupport.gobjLocalTier.Encryption.GetEncryptionKeyLabel(provider, itemFieldName, recordNumber);
                    break;

                case 782:
                    TierSupport.gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(provider, itemFieldName, recordNumber, "DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE", dsdbm_items_main.DSDBM_APCO_RX_CAI_RECORD_ITEM);
                    break;

                case 783:
                    TierSupport.gobjLocalTier.ChannelProfile.GetProfileIDs(provider, recordNumber);
                    break;

                case 784:
                    // Reads the KMF profile ID through TrunkedNetwork with the tier, whereas
                    // Tx9100ComboItems builds the choices for 784 through KMFProfiles.
                    TierSupport.gobjLocalTier.TrunkedNetwork.GetKMFProfileID(tier, recordNumber);
                    break;

                case 785:   //Set Virtual to standard SDM as trunked radios can not be virtual
                    // Writes 2 into record 1 whatever recordNumber is, and touches the tier's
                    // current provider rather than the provider argument. Tx9100TransformFromUI
                    // lists 785 as needing nothing back.
                    tier.CurrentProvider.get_Field("DSDBM_APCO_VIRTUAL_SITE_PREFERENCES").set_ValueLong(1, 2);
                    break;

                case 786:
                    TierSupport.gobjLocalTier.Data.TransformDestAddressToUI(tier);
                    break;

                case 787:
                    TierSupport.gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(provider, itemFieldName, recordNumber, "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_REFERENCE", dsdbm_items_main.DSDBM_APCO_RX_CAI_RECORD_ITEM);
                    break;

                case 788:
                    TierSupport.gobjLocalTier.ChannelProfile.DisplayHexRadioID(tier, recordNumber);
                    break;

                case 789:
                    TierSupport.gobjLocalTier.Encryption.GetDemoKeyIdHex(tier, recordNumber);
                    break;

                case 796:
                    TierSupport.gobjLocalTier.KMFProfiles.GetKMFIPAddress(provider, recordNumber);
                    break;

                case 797:
                    TierSupport.gobjLocalTier.ChannelProfile.GetCAIIPAdress(provider, recordNumber);
                    break;

                // These IDs are accepted with nothing to show. 741 is here although
                // Tx9100TransformFromUI writes it back through SetIsBirdieChannel.
                case 701:
                case 702:
                case 721:
                case 722:
                case 732:
                case 741:
                case 744:
                case 747:
                case 751:
                case 752:
                case 757:
                case 758:
                case 774:
                case 790:
                case 795:
                    break;

                default:
                    return false;
            }

            return true;
        }
    }
}
