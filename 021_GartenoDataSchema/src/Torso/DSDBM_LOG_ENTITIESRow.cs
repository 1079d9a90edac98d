/*
 * Reads and writes the DSDBM_LOG_ENTITY text of one record through Parent's field handle at this
 * row's RecordNumber. The row keeps no copy of the value.
 */
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_LOG_ENTITIESRow : Row<DSDBM_LOG_ENTITIES>
    {
        public string DSDBM_LOG_ENTITY
        {
            get { return Parent.DSDBM_LOG_ENTITY.get_ValueStringUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_LOG_ENTITY.set_ValueStringUnsafe(this.RecordNumber, value); }
        }

        #region Public constructors
        public DSDBM_LOG_ENTITIESRow()
        {
        }
        #endregion
    }

}
