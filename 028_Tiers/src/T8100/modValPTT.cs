/*
 * Checks that the three PTT priority fields of the current provider hold distinct values, warning
 * the user and returning false when any two match. The per-field check and the whole-form check
 * both rely on this one comparison.
 */
using Microsoft.VisualBasic.CompilerServices;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.T8100
{
    internal static class modvalPTT
    {
        /// <summary>
        /// Only Value 0 triggers the uniqueness test; any other value is accepted without reading
        /// the priorities.
        /// </summary>
        public static bool ValidatePTTTransmissionType(Itier tier, string UIID, int Value, int RecordNr)
        {
            if (Value == 0 && !PTTPrioritiesAreUnique(tier))
            {
                string Message = Resources.TheSamePttPriorityHasBeenAssignedToMoreThanOnePtt;
                tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }


        public static bool FormIsValid(Types.Itier tier)
        {
            if (!PTTPrioritiesAreUnique(tier))
            {
                string Message = Resources.TheSamePttPriorityHasBeenAssignedToMoreThanOnePtt;
                tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        public static bool PTTPrioritiesAreUnique(Itier tier)
        {

            // Indexed 1 to 3 to line up with the PTTPriority1..3 field names, each read from
            // record 1.
            int[] values = new int[4];

            var CurrentProvider = tier.CurrentProvider;
            values[1] = CurrentProvider.Field("PTTPriority1_t9k").ValueLong[1];
            values[2] = CurrentProvider.Field("PTTPriority2_t9k").ValueLong[1];
            values[3] = CurrentProvider.Field("PTTPriority3_t9k").ValueLong[1];

            // Every ordered pair of distinct indices is compared. Example: priorities 2, 3, 2 make
            // values[1] equal values[3], so the method returns false.
            for (int i = 1; i <= 3; i++)
                for (int j = 1; j <= 3; j++)
                    if (j != i)
                        if (values[i] == values[j])
                            return false;

            return true;
        }
    }
}
