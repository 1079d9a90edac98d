namespace Garteno.DataSchema.Torso
{
	#region Model
	/// <summary>
	/// This class provides a custom definition for the DSDBM_VOX_CONFIG_PARAMS Data Schema Item.
	/// </summary>
	public class DSDBM_VOX_CONFIG_PARAMS : DataSchemaItem<DSDBM_VOX_CONFIG_PARAMSRow>
	{
        #region Convenience name reversal

        /// <summary>
        /// This table has a single numeric field, bound once in the constructor.
        /// </summary>
        public readonly Types.IdbField DSDBM_VOX_HANGTIME;

        /// <summary>
        /// The value 142 passed to the base constructor picks the table, and "DSDBM_VOX_HANGTIME"
        /// must exist in it under that exact name.
        /// </summary>
        public DSDBM_VOX_CONFIG_PARAMS( Types.IdbPartition Partition ) : base( 142, Partition )
        {
            DSDBM_VOX_HANGTIME = GetField("DSDBM_VOX_HANGTIME");
        }

        #endregion
	}
	#endregion
	
    #region Convenience Row Definition
    /// <summary>
    /// This class provides a convenience layer over Row&lt;>.
	/// </summary>
    public class DSDBM_VOX_CONFIG_PARAMSRow : Row<DSDBM_VOX_CONFIG_PARAMS>
    {
        #region Properties

        /// <summary>
        /// The hang time is read and written as a raw integer for this row's RecordNumber, with no
        /// scaling or range check.
        /// </summary>
        public int DSDBM_VOX_HANGTIME
        {
            get { return Parent.DSDBM_VOX_HANGTIME.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VOX_HANGTIME.set_ValueLongUnsafe(RecordNumber, value); }
        }

        #endregion
    }
    #endregion
}
