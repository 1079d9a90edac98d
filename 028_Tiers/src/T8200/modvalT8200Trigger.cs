/*
 * Runs the action tied to a trigger id, matched in upper case, and reports whether it succeeded.
 * Zone import refreshes the selectors only after a successful import. The voice annunciation
 * triggers are played with the record number, and any other id returns false.
 */
namespace Tiers.T8200
{
    using File = global::Garteno.DataSchema.File;
    using TierSupport = global::Tiers.T8200.TierSupport;
    using Garteno.DataSchema;
    using Garteno.Utilities;
    using Types;


    internal static class modvalT8200Trigger
    {
        public static bool ExecuteByTriggerID(Itier tier, string triggerId, int recordNumber, params object[] arguments)
        {
            switch (triggerId.ToUpperInvariant())
            {
                case "DSDBM_ZONE_CHANNEL_GROUP_IMPORT":
                    if (TierSupport.gobjLocalTier.ZoneImport.ImportZones(tier))
                    {
                        TierSupport.gobjLocalTier.Selectors.OnPostTransferToPortable(tier);
                        return true;
                    }

                    return false;

                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY":
                case "DSDBM_CHANNEL_VA_FILENAME_PLAY":
                    // The triggerId is passed on as received, not upper-cased.
                    return TierSupport.gobjLocalTier.VoiceAnnunciation.PlayAnnunciation(tier, triggerId, recordNumber);

            }

            return false;
        }
    }
}
