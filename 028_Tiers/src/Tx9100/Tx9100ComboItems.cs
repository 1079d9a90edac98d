/*
 * Fills the choices of a drop-down field for one product tier. GetComboItemsByUIID looks up the
 * field by its UIID, switches on that field's mapping ID, and has a helper on
 * TierSupport.gobjLocalTier add entries to the caller's comboItems list. It returns true when the
 * mapping ID is one it knows, even if nothing was added, and false otherwise.
 */
namespace Tiers.Tx9100
{
    using System.Collections.Generic;

    using Tiers;
    using Garteno.CalibrationParametersReader;
    using Garteno.DataSchema;
    using TerminalSupportSoftwareResources;
    using Types;
    using XpaCore;

    internal static class Tx9100ComboItems
    {
        public static bool GetComboItemsByUIID(Itier tier, Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
        {
            switch (provider.get_Field(uiid).MappingID)
            {
                case 752:                       // Digital IO Global I/O Pin Name UIID
                    TierSupport.gobjLocalTier.ProgIO.GetProgIODigital(provider, uiid, recordNumber, comboItems, tier);
                    break;

                case 757:                       // BCD Event
                    TierSupport.gobjLocalTier.ProgIO.GetBcdRecordItems(tier, uiid, recordNumber, comboItems);
                    break;

                case 758:                       // Audio I/O Parameter
                    TierSupport.gobjLocalTier.ProgIO.GetProgIOAudioCombo(provider, uiid, recordNumber, comboItems);
                    break;

                // Only this case and 775 skip the helper when comboItems is null; the other cases
                // pass the list on as given.
                case 774:                       // SystemID combo list has already been initialised
                    if (comboItems != null)
                    {
                        TierSupport.gobjLocalTier.TrunkedNetwork.GetSysIdComboItems(tier, comboItems);
                    }
                    break;

                case 775:                       // WACN combo items
                    if (comboItems != null)
                    {
                        TierSupport.gobjLocalTier.TrunkedNetwork.GetWacnIdComboItems(tier, comboItems, "");
                    }
                    break;

                // Six mapping IDs share one encryption key helper, which is given the UIID and
                // record number of the field.
                case 773:
                case 779:
                case 780:
                case 782:
                case 787:
                case 790:                 //Channel Profile Encryption Keys
                    TierSupport.gobjLocalTier.Encryption.GetChannelProfileEncryptionKeyComboItems(provider, uiid, recordNumber, comboItems);
                    break;

                case 784:
                    TierSupport.gobjLocalTier.KMFProfiles.GetKMFProfileIDComboItems(provider, uiid, recordNumber, comboItems);
                    break;

                // Mapping ID 776 is accepted with no items added, so the caller gets true rather
                // than the false of the default case.
                case 776:
                    break;

                default:
                    return false;
            }

            return true;
        }
    }
}
