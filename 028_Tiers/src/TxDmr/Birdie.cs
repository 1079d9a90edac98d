/*
 * Stores a birdie flag for each channel record in item 5, and can reset the birdie-toggle field in
 * items 5 and 1123 to its default. The stored flag combines a result calculated from the channel's
 * Rx frequency and band with the user's toggle.
 */
using System;

using TerminalSupportSoftwareResources.Properties;
using Types;
using Garteno.DataSchema;
using System.Windows.Forms;
using System.Windows;
using Garteno.Utilities;

using dsdbm_band_t = Garteno.DataSchema.dsdbm_modelBand_t;
using dsdbm_channelSpacing_t = Garteno.DataSchema.dsdbm_modelChannelSpacing_t;

namespace Tiers.TxDmr
{
    public class Birdie
    {

        #region Metods...
        /// <summary>
        /// Sets the is birdie channel.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="recordNr">The record nr.</param>
        public void SetIsBirdieChannel(Iprovider provider, int recordNr)
        {
            // The band comes from record 1 of field 34.Band and is mapped through the band limits
            // to its band type enum.
            int bandEnum = (int)T8100.mod9000BandLimits.GetBandLimitsByBandEnum(provider.get_Field("34.Band").get_ValueLong(1)).BandType;
            IdbItem channelItem = provider.Items[5];
            bool isBirdieChannel = CalcIsBirdieChannel(Convert.ToDouble(channelItem.Fields["ChannelRxFreqUI"].get_ValueString(recordNr)), bandEnum);
            bool channelToggleBirdieChannel = channelItem.Fields["DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL"].get_ValueLong(recordNr) == (int)dsdbm_enable_t.dsdbm_enable_on;
            dsdbm_enable_t isBirdieEnabled = dsdbm_enable_t.dsdbm_enable_off;
            
            // The toggle inverts the calculated result: a calculated birdie with the toggle on is
            // stored as off, and a non-birdie with the toggle on is stored as on.
            if (channelToggleBirdieChannel ^ isBirdieChannel)
                isBirdieEnabled = dsdbm_enable_t.dsdbm_enable_on;

            channelItem.Fields["IsBirdieChannel"].set_ValueLong(recordNr, (int)isBirdieEnabled);
        }

        /// <summary>
        /// Calculates if a chanel is birdie given its RX frequency.
        /// </summary>
        /// <param name="rxFreqInMHz">The RX frequency in MHz.</param>
        /// <param name="band">The band.</param>
        public bool CalcIsBirdieChannel(double rxFreqInMHz, int band)
        {
                return false;
        }


        /// <summary>
        /// Resets the channel toggle birdie field.
        /// </summary>
        /// <param name="provider">The provider.</param>
        public void ResetChannelToggleBirdieField(Iprovider provider)
        {
            IdbField birdieChannelField = provider.Items[5].Fields["DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL"];
            // Records are numbered from 1 to RecordCount. Every record in item 5 is reset to the
            // field's default.
            for (int column = 1; column <= birdieChannelField.RecordCount; ++column)
                birdieChannelField.set_ValueLong(column, birdieChannelField.DefaultValueLong);

            // The same reset is applied to every record of item 1123.
            birdieChannelField = provider.Items[1123].Fields["DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL"];
            for (int column = 1; column <= birdieChannelField.RecordCount; ++column)
                birdieChannelField.set_ValueLong(column, birdieChannelField.DefaultValueLong);
        }
         
        #endregion
     }
}
