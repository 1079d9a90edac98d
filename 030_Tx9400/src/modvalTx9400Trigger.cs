/*
 * Runs UI triggers by ID. The five annunciation play triggers play the matching annunciation for
 * the record and return the result. Every other trigger ID does nothing and returns true. Matching
 * is exact and case-sensitive, unlike the upper-cased UIID switches elsewhere.
 */
using Types;
using XpaCore.CommonTier;
using XpaCore;

namespace Tx9400
{
    static class modvalTx9400Trigger
    {
        public static bool ExecuteByTriggerID(string triggerID, int recordNumber, Itier tier)
        {
            switch (triggerID)
            {
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY":
                case "DSDBM_CHANNEL_VA_FILENAME_PLAY":
                    return TierSupport.gobjLocalTier.VoiceAnnunciation.PlayAnnunciation(tier, triggerID, recordNumber);
            }
            return true;
        }
    }
}
