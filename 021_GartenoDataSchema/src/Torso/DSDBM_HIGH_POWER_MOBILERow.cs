/*
 * Exposes the one booster setting of a record as a dsdbm_enable_t. The value is stored through the
 * parent's integer field at this row's RecordNumber, and the enum is cast with no range check
 * either way.
 */
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_HIGH_POWER_MOBILERow : Row<DSDBM_HIGH_POWER_MOBILE>
    {
        public dsdbm_enable_t DSDBM_ENABLE_110W_BOOSTER
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_ENABLE_110W_BOOSTER.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_ENABLE_110W_BOOSTER.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        #region Public constructors
        public DSDBM_HIGH_POWER_MOBILERow()
        {
        }
        #endregion
    }

}
