using Types;

namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// A table of DTMF sequences to be sent in the Presets sub-screen of the Telephone menu
	/// </summary>
	public class DSDBM_DTMF_PRESET_SEQUENCES
		:
		DataSchemaItem<DSDBM_DTMF_PRESET_SEQUENCESRow>

	{
		/// <summary>
		/// Column handle looked up once in the constructor and shared by every row of this table.
		/// </summary>
		public readonly IdbField DSDBM_DTMFPRESET_SEQUENCE;

		/// <summary>
		/// 1098 is the table number passed to the base class. It must match the database schema, or
		/// the partition binds a different table.
		/// </summary>
		public DSDBM_DTMF_PRESET_SEQUENCES(Types.IdbPartition partition)
			: base(1098,partition)
		{
			// The name string must match the schema column exactly. A typo would only surface when
			// GetField runs during construction.
			this.DSDBM_DTMFPRESET_SEQUENCE = GetField("DTMFPresetSequence");
		}
	}

	/// <summary>
	/// One preset DTMF sequence per record.
	/// </summary>
	public class DSDBM_DTMF_PRESET_SEQUENCESRow : Row<DSDBM_DTMF_PRESET_SEQUENCES>
	{
		/// <summary>DTMF string sent by a Telephone Contact</summary>
		/// <range>1-15 characters long , DTMF characters</range>
		/// <versions>T9000.22.00.00.000</versions>
		public string DSDBM_DTMFPRESET_SEQUENCE
		{
			// The string is returned as stored. The 1–15 DTMF character rule is not checked here.
			get { return Parent.DSDBM_DTMFPRESET_SEQUENCE.get_ValueStringUnsafe(RecordNumber); }
			// Written unvalidated, so length and character rules are the caller's job.
			set { Parent.DSDBM_DTMFPRESET_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value); }
		}

	}
}
