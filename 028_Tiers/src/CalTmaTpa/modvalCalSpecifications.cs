/*
 * Form-validation hooks for the specifications calibration: defaults are applied when item 43's
 * sanity-check value is zero, and BandCalFieldValidation zeroes it and clears the cached decoded
 * configuration.
 */
using Types;

namespace Tiers.CalTmaTpa
{
    internal static class modvalCalSpecifications
    {

        public static void SpecificationsCalFormValidation(ICalTier tier)
        {

            if (((Itier)tier).CurrentProvider.Items[43]["DB_KVCO_SANITY_CHECK_VALS_1"].get_ValueLong(1) == 0)
                modCal.SetCalibrationDefaultValues(tier);

        }

        public static void BandCalFieldValidation(Itier tier)
        {

            tier.CurrentProvider.Items[43]["DB_KVCO_SANITY_CHECK_VALS_1"].set_ValueLong(1, 0);
            tier.Messenger.ClearLastDecodedConfig();

        }
    }
}
