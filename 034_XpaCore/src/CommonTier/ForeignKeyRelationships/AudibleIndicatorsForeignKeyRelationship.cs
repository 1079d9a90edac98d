/*
 * Links audible indicator records in item 1117 to option records in item 60. Only options that
 * have a name and whose tone set is MPT1343 or all tone sets count as children. For a given
 * record, the parent ID is read from DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID in item 1117.
 */
using System.Linq;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier.ForeignKeyRelationships
{
    public class AudibleIndicatorsForeignKeyRelationship : ParentChildForeignKeyRelationship
    {
        public AudibleIndicatorsForeignKeyRelationship()
            : base(1117, "DSDBM_AUDIBLE_INDICATORS_ID", "AudibleIndicators_t9k", false,
                   60, "DSDBM_AUDIBLE_INDICATOR_OPTION_ID", "DSDBM_AUDIBLE_INDICATOR_OPTION_NAME", "DSDBM_AUDIBLE_INDICATOR_ID", false,
                   selector)
        { }

        public ForeignKeyRelationship GetChildRelationship(Iprovider provider, int recordNumber)
        {
            return GetChildRelationship(provider, 1117, "DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID", recordNumber);
        }

        private static bool selector(Iprovider provider, int recordNumber)
        {
            IdbItem options = ((IPartitionReader)provider).Items[60];

            string name = options.Fields["DSDBM_AUDIBLE_INDICATOR_OPTION_NAME"].get_ValueString(recordNumber);
            pcapps_mptToneSet_t toneSet = (pcapps_mptToneSet_t)options.Fields["DSDBM_AUDIBLE_INDICATOR_TONESET"].get_ValueLong(recordNumber);

            // An option with a null or empty name is left out, whatever its tone set.
            return !string.IsNullOrEmpty(name) && (toneSet == pcapps_mptToneSet_t.PCAPPS_MPT_TONE_SET_MPT1343 || toneSet == pcapps_mptToneSet_t.PCAPPS_MPT_TONE_SET_ALL);
        }


        public bool HasMoreThanOneOption(Iprovider provider, int recordNumber)
        {
            // Count goes through every matching option, so a result of one option or none gives
            // false.
            return GetChildRelationship(provider, recordNumber).GetItems(provider).Count() > 1;
        }
    }
}
