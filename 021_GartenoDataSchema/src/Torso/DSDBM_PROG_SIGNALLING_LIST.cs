/*
 * Maps a signalling-list schema item to typed properties for each record. The
 * DSDBM_PROG_SIGNALLING_LIST constructor passes 40 and the partition to its base and resolves
 * eight IdbField handles by name. Each DSDBM_PROG_SIGNALLING_LISTRow forwards get and set through
 * Parent's handles at its RecordNumber. Receive and transmit settings are kept in separate fields,
 * and the label is the only value handled as text.
 */
using XpaCore;
using Types;

namespace Garteno.DataSchema.Torso
{
    #region DSDBM_PROG_SIGNALLING_LIST Class

	public class DSDBM_PROG_SIGNALLING_LIST : DataSchemaItem<DSDBM_PROG_SIGNALLING_LISTRow>
	{
		public readonly IdbField DSDBM_PROG_SIGNALLING_LIST_NAME;
		public readonly IdbField DSDBM_PROG_RX_SUBAUDIBLE_TYPE;
		public readonly IdbField DSDBM_PROG_RX_SUBAUDIBLE_INDEX;
		public readonly IdbField DSDBM_PROG_TX_SUBAUDIBLE_TYPE;
		public readonly IdbField DSDBM_PROG_TX_SUBAUDIBLE_INDEX;
		public readonly IdbField DSDBM_PROG_SIGNALLING_LABEL;
		public readonly IdbField DSDBM_40_TX_SIGNALLING_UI;
		public readonly IdbField DSDBM_40_RX_SIGNALLING_UI;
 
		/// <summary>
		/// Every lookup key here equals its member's name. The handles are assigned once and shared
		/// by all rows of this item.
		/// </summary>
		public DSDBM_PROG_SIGNALLING_LIST(IdbPartition partition) : base(40, partition)
		{
			DSDBM_PROG_SIGNALLING_LIST_NAME = GetField("DSDBM_PROG_SIGNALLING_LIST_NAME");
			DSDBM_PROG_RX_SUBAUDIBLE_TYPE = GetField("DSDBM_PROG_RX_SUBAUDIBLE_TYPE");
			DSDBM_PROG_RX_SUBAUDIBLE_INDEX = GetField("DSDBM_PROG_RX_SUBAUDIBLE_INDEX");
			DSDBM_PROG_TX_SUBAUDIBLE_TYPE = GetField("DSDBM_PROG_TX_SUBAUDIBLE_TYPE");
			DSDBM_PROG_TX_SUBAUDIBLE_INDEX = GetField("DSDBM_PROG_TX_SUBAUDIBLE_INDEX");
			DSDBM_PROG_SIGNALLING_LABEL = GetField("DSDBM_PROG_SIGNALLING_LABEL");
			DSDBM_40_TX_SIGNALLING_UI = GetField("DSDBM_40_TX_SIGNALLING_UI");
			DSDBM_40_RX_SIGNALLING_UI = GetField("DSDBM_40_RX_SIGNALLING_UI");
		}
	}

	#endregion DSDBM_PROG_SIGNALLING_LIST Class

	#region DSDBM_PROG_SIGNALLING_LISTRow Class

    public class DSDBM_PROG_SIGNALLING_LISTRow : Row<DSDBM_PROG_SIGNALLING_LIST>
	{
		/// <summary>
		/// Stored as an int, not text; the readable text is in DSDBM_PROG_SIGNALLING_LABEL.
		/// Changing one leaves the other as it was.
		/// </summary>
		public int DSDBM_PROG_SIGNALLING_LIST_NAME
		{
			get { return Parent.DSDBM_PROG_SIGNALLING_LIST_NAME.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PROG_SIGNALLING_LIST_NAME.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// Type and index are two independent fields. Setting the type neither resets nor checks
		/// the index, so callers must keep each RX or TX pair consistent themselves.
		/// </summary>
		public cpcmsa_subAudibleType_t DSDBM_PROG_RX_SUBAUDIBLE_TYPE
		{
			get { return (cpcmsa_subAudibleType_t)Parent.DSDBM_PROG_RX_SUBAUDIBLE_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PROG_RX_SUBAUDIBLE_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public int DSDBM_PROG_RX_SUBAUDIBLE_INDEX
		{
			get { return Parent.DSDBM_PROG_RX_SUBAUDIBLE_INDEX.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PROG_RX_SUBAUDIBLE_INDEX.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public cpcmsa_subAudibleType_t DSDBM_PROG_TX_SUBAUDIBLE_TYPE
		{
			get { return (cpcmsa_subAudibleType_t)Parent.DSDBM_PROG_TX_SUBAUDIBLE_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PROG_TX_SUBAUDIBLE_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public int DSDBM_PROG_TX_SUBAUDIBLE_INDEX
		{
			get { return Parent.DSDBM_PROG_TX_SUBAUDIBLE_INDEX.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PROG_TX_SUBAUDIBLE_INDEX.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public string DSDBM_PROG_SIGNALLING_LABEL
		{
			// Uses the string accessor, the only one in this item, so its value round-trips as
			// text rather than through an int cast.
			get { return Parent.DSDBM_PROG_SIGNALLING_LABEL.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_PROG_SIGNALLING_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
		}

		public pca_ctcssDcs_t DSDBM_40_TX_SIGNALLING_UI
		{
			// The TX and RX UI fields hold pca_ctcssDcs_t values apart from the subaudible type
			// and index pairs. Nothing here keeps the two representations in step when one of them
			// is written.
			get { return (pca_ctcssDcs_t)Parent.DSDBM_40_TX_SIGNALLING_UI.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_40_TX_SIGNALLING_UI.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public pca_ctcssDcs_t DSDBM_40_RX_SIGNALLING_UI
		{
			get { return (pca_ctcssDcs_t)Parent.DSDBM_40_RX_SIGNALLING_UI.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_40_RX_SIGNALLING_UI.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}

	#endregion DSDBM_PROG_SIGNALLING_LISTRow Class
}
