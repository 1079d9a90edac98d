namespace Tiers.Tx9100
{
    /// <summary>
    /// This is a helper class used when converting a terminal.
    /// The purpose of this is to ensure that we retain the same ESN information in the transition.
    /// </summary>
    public class EsnBackwardsCompatibility
    {
        /// <summary>
        /// The values are kept between StoreEsnInformation and RestoreEsnInformation so the ESN
        /// survives a conversion.
        /// </summary>
        private int _esnManufacturersCode;
        private int _esnModelNumber;
        private int _esnSerialNumber;
        private int _esnCheckbits;
        /// <summary>
        /// Guards RestoreEsnInformation so it never writes the default zeros before a store has
        /// happened.
        /// </summary>
        private bool _valuesStored;

        /// <summary>
        /// Stores the esn information.
        /// </summary>
        /// <param name="provider">The provider.</param>
        public virtual void StoreEsnInformation(Types.Iprovider provider)
        {
            var rssdb = provider.Items[(int) Garteno.DataSchema.dsdbm_items_main.dsdbi_RAM_MPT_ESN];
            // The ESN item holds a single record, so record 1 is read and written.
            _esnManufacturersCode = rssdb.Fields["DSDBM_MPT_ESN_MANUFACTURERS_CODE"].get_ValueLong(1);
            _esnModelNumber = rssdb.Fields["DSDBM_MPT_ESN_MODEL_NUMBER"].get_ValueLong(1);
            _esnSerialNumber = rssdb.Fields["DSDBM_MPT_ESN_SERIAL_NUMBER"].get_ValueLong(1);
            _esnCheckbits = rssdb.Fields["DSDBM_MPT_ESN_CHECKBITS"].get_ValueLong(1);
            _valuesStored = true;
        }

        /// <summary>
        /// Restores the esn information.
        /// </summary>
        /// <param name="provider">The provider.</param>
        public virtual void RestoreEsnInformation(Types.Iprovider provider)
        {
            if (_valuesStored)
            {
                var rssdb = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbi_RAM_MPT_ESN];
                rssdb.Fields["DSDBM_MPT_ESN_MANUFACTURERS_CODE"].set_ValueLong(1, _esnManufacturersCode);
                rssdb.Fields["DSDBM_MPT_ESN_MODEL_NUMBER"].set_ValueLong(1, _esnModelNumber);
                rssdb.Fields["DSDBM_MPT_ESN_SERIAL_NUMBER"].set_ValueLong(1, _esnSerialNumber);
                rssdb.Fields["DSDBM_MPT_ESN_CHECKBITS"].set_ValueLong(1, _esnCheckbits);
            }
        }

        /// <summary>
        /// Clears the esn information.
        /// </summary>
        public virtual void ClearEsnInformation()
        {
            // Only the flag is reset; the old values stay in the fields but are no longer
            // restored.
            _valuesStored = false;
        }
    }
}
