/*
 * Immutable outcome holding a success flag, a zone id stored as text and a group number. InZone
 * fills the zone with the resource text and uses group 0.
 */
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.T8200
{
    public class ScanGroupResult
    {
        public readonly bool Success;
        public readonly string ZoneId;
        public readonly int GroupNumber;

        public static ScanGroupResult InZone(bool allowInZone)
        {
            return new ScanGroupResult(allowInZone, Resources.InZone, 0);
        }

        /// <summary>
        /// Integer zone ids are stored as their ToString() text.
        /// </summary>
        public ScanGroupResult(bool success, int zoneId, int groupNum)
            : this(success, zoneId.ToString(), groupNum)
        {
        }

        private ScanGroupResult(bool success, string zoneId, int groupNum)
        {
            Success = success;
            ZoneId = zoneId;
            GroupNumber = groupNum;
        }

    }
}
