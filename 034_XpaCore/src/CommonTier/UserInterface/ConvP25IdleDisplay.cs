/*
 * Reads the conventional P25 setting for when the last dialled call is shown on the idle display.
 * When that setting is never, it restores the related display time to its default. Both values
 * live in record 1 of the head partition's display preferences item.
 */
namespace XpaCore.CommonTier.UserInterface
{
    using Garteno.DataSchema;

    using Types;

    public class ConvP25IdleDisplay
    {
        public virtual dsdbm_displayLastDialledCall_t DisplayLastDialledCallSetting(Iprovider provider)
        {
            var itemDsdbmTakeOverConfig = (provider as IProviderReader<IdbPartition>).HeadPartition.Items[itemNumber.cpsys_dispRadioStatePreferences];
            // The raw long value is cast straight to the enum, so an unmapped number passes
            // through as an undefined enum value.
            return (dsdbm_displayLastDialledCall_t)itemDsdbmTakeOverConfig["DSDBM_DISPLAY_LAST_DIALLED_CALL"].get_ValueLong(1);
        }

        public virtual void OnDisplayLastDialledCallValidated(Iprovider provider)
        {
            if (DisplayLastDialledCallSetting(provider) == dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_NEVER)
            {
                var dsdbmLastDialledCallDisplayTime = (provider as IProviderReader<IdbPartition>).HeadPartition.Items[itemNumber.cpsys_dispRadioStatePreferences]["DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME"];
                // The time value is written from the field's own default, so it always matches
                // what the schema defines.
                dsdbmLastDialledCallDisplayTime.set_ValueLong(1, dsdbmLastDialledCallDisplayTime.DefaultValueLong);
            }
        }
    }
}
