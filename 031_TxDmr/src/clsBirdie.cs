/*
 * Sets the IsBirdieChannel flag of a channel record from a computed birdie test, which a
 * per-channel toggle field can invert. It also resets that toggle field to its default on every
 * record of items 5 and 1123.
 */
using System;
using Types;
using XpaCore;
using T8200;
using T9000;

namespace TxDmr
{
    public class clsBirdie
    {
        public void SetIsBirdieChannel(Iprovider provider, int recordNr)
        {
            // The band type is looked up from record 1 of the 34.Band field and passed to
            // CalcIsBirdieChannel together with the receive frequency.
            int band = (int)mod9000BandLimits.GetBandLimitsByBandEnum(provider.get_Field("34.Band").get_ValueLong(1)).BandType;
            IdbItem channelItem = provider.Items[5];
            bool isBirdieChannel = CalcIsBirdieChannel(Convert.ToDouble(channelItem.Fields["ChannelRxFreqUI"].get_ValueString(recordNr)), band);
            bool enableBirdieChannel = (channelItem.Fields["DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL"].get_ValueLong(recordNr) == 1);
            dsdbm_enable_t isBirdieEnum = dsdbm_enable_t.DSDBM_DISABLED;

            // XOR lets the toggle invert the computed result: computed true with toggle 1 gives
            // disabled, and computed false with toggle 1 gives enabled.
            if (enableBirdieChannel ^ isBirdieChannel)
            {
                isBirdieEnum = dsdbm_enable_t.DSDBM_ENABLED;
            }

            channelItem.Fields["IsBirdieChannel"].set_ValueLong(recordNr, (int)isBirdieEnum);
        }

        public bool CalcIsBirdieChannel(double rxFreqInMHz, int band)
        {
            return false;
        }

        public void ResetChannelToggleBirdieField(Iprovider provider)
        {
            IdbField field = provider.Items[5].Fields["DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL"];
            // Records are numbered from 1 to RecordCount inclusive.
            for (int recordNr = 1; recordNr <= field.RecordCount; recordNr++)
            {
                field.set_ValueLong(recordNr, field.DefaultValueLong);
            }

            field = provider.Items[1123].Fields["DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL"];
            for (int recordNr = 1; recordNr <= field.RecordCount; recordNr++)
            {
                field.set_ValueLong(recordNr, field.DefaultValueLong);
            }
        }
    }
}
