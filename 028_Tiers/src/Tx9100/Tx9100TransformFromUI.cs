/*
 * Copies values that the user edited in UI fields back into provider data for one product tier.
 * TransformFromUI switches on the edited field's mapping ID and either writes the value itself or
 * calls a setter on TierSupport.gobjLocalTier. Tx9100TransformToUI does the opposite direction for
 * mostly the same IDs. It returns true for every listed mapping ID, including a long group that
 * needs no work, and false for any other.
 */
namespace Tiers.Tx9100
{
    using Garteno.CalibrationParametersReader;
    using TerminalSupportSoftwareResources;
    using Types;
    using XpaCore;

    internal static class Tx9100TransformFromUI
    {
        public static bool TransformFromUI(Itier tier, Iprovider provider, IdbField field, int recordNumber)
        {
            var mappingId = field.MappingID;
            // itemFieldName joins the field's item ID and name with a dot, the same form as the
            // 21.SignallingPointer key used for 728.
            var itemFieldName = field.ItemID + "." + field.FieldName;

            switch (mappingId)
            {
                case 703:  // T9K T Code
                    // The UI text for the same record number is copied as-is into the provider's
                    // Tier_t9k field.
                    provider.get_Field("Tier_t9k").set_ValueString(recordNumber, field.get_ValueString(recordNumber));
                    break;
                
                case 725:   // UI to Provider RX and TX NAC
                    TierSupport.gobjLocalTier.Channels.SetRxTxNAC(provider, itemFieldName, recordNumber);
                    break;

                case 728:  // UI to Provider for signalling ID Prev record is a duplicate
                    // The pointer is set to the previous record number: for record 4 it becomes 3,
                    // and for record 1 it becomes 0.
                    provider.get_Field("21.SignallingPointer").set_ValueLong(recordNumber, (recordNumber) - 1);
                    break;

                case 729:   // UI to Provider MDC Sequence
                    TierSupport.gobjLocalTier.MDC.SetSequences(tier, recordNumber);
                    break;

                case 733:   // UI to Provider for Scan inzone select field
                    // Record 1 is left untouched for the in-zone select field, while the
                    // non-in-zone, limits and patch limits fields (734, 735, 770) set every
                    // record.
                    if (recordNumber == 1) break;
                    TierSupport.gobjLocalTier.ScanGroups.SetChannelIndex(tier, provider, itemFieldName, recordNumber);
                    break;

                case 734:   // UI to Provider for Scan non inzone select field
                    TierSupport.gobjLocalTier.ScanGroups.SetChannelIndex(tier, provider, itemFieldName, recordNumber);
                    break;

                case 735:   // UI to Provider for Scan limits select field
                    TierSupport.gobjLocalTier.ScanGroups.SetChannelIndex(tier, provider, itemFieldName, recordNumber);
                    break;

                case 740:   // Data Link SAP
                    var dsdbm_data_apco_id = tier.CurrentProvider.Items[9];
                    // Only record 1 of dsdbm_data_apco_id is used, whatever recordNumber is. The
                    // hex text field is converted to a number and stored in the numeric SAP field,
                    // the reverse of case 740 in Tx9100TransformToUI.
                    dsdbm_data_apco_id.Fields["DSDBM_DATA_APCO_CAI_CCDI_SAP"].set_ValueLong(1, CommonGlobals.ConvertHexToNumericInteger(dsdbm_data_apco_id.Fields["DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX"].get_ValueString(1)));
                    break;

                case 741:  // UI to Provider for Channel Birdie
                    // The birdie channel flag is written back here, but Tx9100TransformToUI lists
                    // 741 among the IDs it leaves alone.
                    TierSupport.gobjLocalTier.Channels.SetIsBirdieChannel(provider, itemFieldName, recordNumber);
                    break;

                case 743: // UI to Provider for Channel ID Col A
                    TierSupport.gobjLocalTier.TrunkedNetwork.SetChannelIDListFrequencies(provider, recordNumber);
                    break;

                case 748:
                    TierSupport.gobjLocalTier.RepeaterNetwork.SetRepeaterChannelFrequencies(provider, recordNumber);
                    break;

                case 749: // UI to Provider for Repeater On NAC Code
                    TierSupport.gobjLocalTier.RepeaterNetwork.SetRepeatOnNAC(tier, recordNumber);
                    break;

                case 750:
                    TierSupport.gobjLocalTier.ProgIO.SetActionParameters9000(provider, itemFieldName);
                    break;

                case 753:  // UI to Provider for Global I/O
                    // The global I/O and audio profile setters (753, 759) take only the provider
                    // and not the record number.
                    TierSupport.gobjLocalTier.ProgIO.SetDigitalIO(provider);
                    break;

                case 755:
                    TierSupport.gobjLocalTier.ProgIO.SetActionParameters(tier, provider, itemFieldName);
                    break;

                case 756: // UI to Provider for BCDEvents
                    TierSupport.gobjLocalTier.ProgIO.SetBCDEvents(tier);
                    break;

                case 759: // UI to Provider for Audio Profile
                    TierSupport.gobjLocalTier.ProgIO.SetAudioIO(provider);
                    break;

                case 770:   // UI to Provider for Scan patch limits select field
                    TierSupport.gobjLocalTier.ScanGroups.SetChannelIndex(tier, provider, itemFieldName, recordNumber);
                    break;

                case 773:
                    TierSupport.gobjLocalTier.ControlChannelLists.SetControlChannelFrequencies(provider, recordNumber);
                    break;

                case 775:
                    // The matching display step for these virtual fields is DisplayVirtualFields
                    // in Tx9100TransformToUI.
                    TierSupport.gobjLocalTier.TrunkedNetwork.SaveVirtualFields(provider, recordNumber);
                    break;

                case 786:
                    TierSupport.gobjLocalTier.Data.TransformDestAddressFromUI(tier);
                    break;

                case 789:
                    TierSupport.gobjLocalTier.Encryption.SetDemoKeyIdHex(tier, recordNumber);
                    break;

                case 796:
                    TierSupport.gobjLocalTier.KMFProfiles.SetKMFIPAddress(provider, recordNumber);
                    break;

                case 797:
                    TierSupport.gobjLocalTier.ChannelProfile.SetCAIIPAdress(provider, recordNumber);
                    break;

                // These mapping IDs need nothing written back, yet still return true so the caller
                // sees them as handled. Several of them, such as 779, 780, 782 and 787, do have a
                // lookup in Tx9100TransformToUI.
                case 701:
                case 702:
                case 721:
                case 722:
                case 732:
                case 744:
                case 746:
                case 747:
                case 751:
                case 752:
                case 757:
                case 758:
                case 774:
                case 779:
                case 780:
                case 781:
                case 782:
                case 783:
                case 784:
                case 785:
                case 787:
                case 788:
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
