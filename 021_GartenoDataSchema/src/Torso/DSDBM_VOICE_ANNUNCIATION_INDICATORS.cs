/*
 * Gives typed access to one schema table, passed to the base class as 244 along with the given
 * partition, whose six columns hold numbers. The table constructor looks up each column by name
 * and keeps its handle in a readonly field. The row class exposes each column as an enum property
 * that converts to and from the stored number at its RecordNumber through Parent's handles.
 * Construction has to finish before rows are read, because every property goes through those
 * fields.
 */
using Types;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VOICE_ANNUNCIATION_INDICATORS : DataSchemaItem<DSDBM_VOICE_ANNUNCIATION_INDICATORSRow>
	{
		/// <summary>
		/// One readonly handle per column, filled only in the constructor. The last four names use
		/// INDICATOR rather than INDICATORS, and the GetField strings match that spelling exactly.
		/// </summary>
		public readonly IdbField DSDBM_VOICE_ANNUNCIATION_INDICATORS_REPEAT_FLAG;
		public readonly IdbField DSDBM_VOICE_ANNUNCIATION_INDICATORS_ID;
		public readonly IdbField DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_QUIET_MODE;
		public readonly IdbField DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_SILENT_MODE;
		public readonly IdbField DSDBM_VOICE_ANNUNCIATION_INDICATOR_TYPE;
		public readonly IdbField DSDBM_VOICE_ANNUNCIATION_INDICATOR_PRIORITY;

		public DSDBM_VOICE_ANNUNCIATION_INDICATORS(IdbPartition partition)
			: base(244, partition)
		{
			DSDBM_VOICE_ANNUNCIATION_INDICATORS_REPEAT_FLAG = GetField("DSDBM_VOICE_ANNUNCIATION_INDICATORS_REPEAT_FLAG");
			DSDBM_VOICE_ANNUNCIATION_INDICATORS_ID = GetField("DSDBM_VOICE_ANNUNCIATION_INDICATORS_ID");
			DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_QUIET_MODE = GetField("DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_QUIET_MODE");
			DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_SILENT_MODE = GetField("DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_SILENT_MODE");
			DSDBM_VOICE_ANNUNCIATION_INDICATOR_TYPE = GetField("DSDBM_VOICE_ANNUNCIATION_INDICATOR_TYPE");
			DSDBM_VOICE_ANNUNCIATION_INDICATOR_PRIORITY = GetField("DSDBM_VOICE_ANNUNCIATION_INDICATOR_PRIORITY");
		}
	}

	public class DSDBM_VOICE_ANNUNCIATION_INDICATORSRow : Row<DSDBM_VOICE_ANNUNCIATION_INDICATORS>
	{
		/// <summary>
		/// A read casts the stored long straight to the enum, and a write casts the enum to int;
		/// neither step checks the value, so a stored number with no named member comes back
		/// unchanged. Example: writing a member whose underlying value is 2 stores 2, and reading
		/// that record returns the same member.
		/// </summary>
		public dsdbm_enable_t DSDBM_VOICE_ANNUNCIATION_INDICATORS_REPEAT_FLAG
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_VOICE_ANNUNCIATION_INDICATORS_REPEAT_FLAG.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VOICE_ANNUNCIATION_INDICATORS_REPEAT_FLAG.set_ValueLongUnsafe(RecordNumber, (int) value); }
		}

		public uicmau_voiceAnnunciationIndicatorId_t DSDBM_VOICE_ANNUNCIATION_INDICATORS_ID
		{
			get { return (uicmau_voiceAnnunciationIndicatorId_t)Parent.DSDBM_VOICE_ANNUNCIATION_INDICATORS_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VOICE_ANNUNCIATION_INDICATORS_ID.set_ValueLongUnsafe(RecordNumber, (int) value); }
		}

		public dsdbm_enable_t DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_QUIET_MODE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_QUIET_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_QUIET_MODE.set_ValueLongUnsafe(RecordNumber, (int) value); }
		}

		public dsdbm_enable_t DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_SILENT_MODE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_SILENT_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VOICE_ANNUNCIATION_INDICATOR_ENABLED_IN_SILENT_MODE.set_ValueLongUnsafe(RecordNumber, (int) value); }
		}

		/// <summary>
		/// Uses the same long-to-enum read and int write as the properties above; only the enum
		/// type differs from column to column.
		/// </summary>
		public uicmau_indicatorType_t DSDBM_VOICE_ANNUNCIATION_INDICATOR_TYPE
		{
			get { return (uicmau_indicatorType_t)Parent.DSDBM_VOICE_ANNUNCIATION_INDICATOR_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VOICE_ANNUNCIATION_INDICATOR_TYPE.set_ValueLongUnsafe(RecordNumber, (int) value); }
		}

		public uicmau_indicatorPriority_t DSDBM_VOICE_ANNUNCIATION_INDICATOR_PRIORITY
		{
			get { return (uicmau_indicatorPriority_t)Parent.DSDBM_VOICE_ANNUNCIATION_INDICATOR_PRIORITY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VOICE_ANNUNCIATION_INDICATOR_PRIORITY.set_ValueLongUnsafe(RecordNumber, (int) value); }
		}

	}
}
