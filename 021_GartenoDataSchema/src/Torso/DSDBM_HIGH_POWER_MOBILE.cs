/*
 * A schema item with a single column: the constructor passes 212 and the partition to
 * DataSchemaItem, then resolves the DSDBM_ENABLE_110W_BOOSTER handle by name for the row type.
 */
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_HIGH_POWER_MOBILE : DataSchemaItem<DSDBM_HIGH_POWER_MOBILERow>
    {
        #region Fields
        public readonly IdbField DSDBM_ENABLE_110W_BOOSTER;
        #endregion

        #region Public constructors
        public DSDBM_HIGH_POWER_MOBILE(Types.IdbPartition partition)
            : base(212, partition)
        {
            DSDBM_ENABLE_110W_BOOSTER = GetField("DSDBM_ENABLE_110W_BOOSTER");
        }
        #endregion
    }

}
