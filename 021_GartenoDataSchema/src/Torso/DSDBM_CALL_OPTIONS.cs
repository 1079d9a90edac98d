namespace Garteno.DataSchema.Torso
{
	#region Model
	/// <summary>
	/// This class provides a custom definition for the DSDBM_CALL_OPTIONS Data Schema Item.
	/// </summary>
	public class DSDBM_CALL_OPTIONS : DataSchemaItem<DSDBM_CALL_OPTIONSRow>
	{
        #region Convenience name reversal

        /// <summary>
        /// This table exposes a single field, and it is bound by name in the constructor.
        /// </summary>
        public readonly Types.IdbField DSDBM_CALL_QUEUING;

        /// <summary>
        /// The value 82 passed to the base constructor picks the table that holds the call queuing
        /// setting.
        /// </summary>
        public DSDBM_CALL_OPTIONS( Types.IdbPartition Partition ) : base( 82, Partition )
        {
            DSDBM_CALL_QUEUING = GetField("DSDBM_CALL_QUEUING");
        }

        #endregion
	}
	#endregion
	
    #region Convenience Row Definition
    /// <summary>
    /// This class provides a convenience layer over Row&lt;>.
	/// </summary>
    public class DSDBM_CALL_OPTIONSRow : Row<DSDBM_CALL_OPTIONS>
    {
        #region Properties

		/// <summary>
		/// The stored number is cast to dsdbm_callQueue_t without a range check. Writing stores the
		/// member's underlying integer.
		/// </summary>
		public dsdbm_callQueue_t DSDBM_CALL_QUEUING
		{
			get { return (dsdbm_callQueue_t)Parent.DSDBM_CALL_QUEUING.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CALL_QUEUING.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        #endregion
    }
    #endregion
}
