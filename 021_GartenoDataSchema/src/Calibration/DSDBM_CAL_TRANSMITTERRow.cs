
/*
 * Exposes one record of the DSDBM_CAL_TRANSMITTER table as typed properties. Each property passes
 * through to the same-named column object on Parent, indexed by RecordNumber, and both come from
 * Row<DSDBM_CAL_TRANSMITTER>. The row holds no values of its own: every get calls the column's
 * get_Value…Unsafe accessor and every set calls the matching set_Value…Unsafe accessor with the
 * same RecordNumber. All state therefore lives in the parent table and is shared by every row
 * object that points at the same record. Values are stored in three shapes: VLong number lists
 * through the NumList accessors, integers through the Long accessors, and text through the String
 * accessors. Each property touches only its own column, so there is no required call order and
 * setting one property never changes another.
 */
using ComVectorLib1;
namespace Garteno.DataSchema.Calibration {
	/// <summary>
	/// Typed view over a single record. Parent and RecordNumber must be ready before any property
	/// is used, because every accessor dereferences Parent and passes RecordNumber on without
	/// checking it in this class. Example: with RecordNumber 3, reading DSDBM_REVERSE_POWER_VSWR
	/// returns entry 3 of Parent.DSDBM_REVERSE_POWER_VSWR. Assigning 42 writes 42 into that same
	/// entry, and any other row object for record 3 then reads 42 back.
	/// </summary>
	public class DSDBM_CAL_TRANSMITTERRow : Row<DSDBM_CAL_TRANSMITTER> {
		/// <summary>
		/// Number-list column for final bias 1. It is a separate column from the scalar
		/// DSDBM_PCA_FIELD_DB_FINAL_BIAS1A through E properties, and nothing here copies values
		/// between the list and those scalars. Code that needs both views consistent must write
		/// each one itself.
		/// </summary>
		public ComVectorLib1.VLong DSDBM_FINAL_BIAS1 {
			// Reads through Parent on every call and caches nothing, so the result reflects the
			// latest write made through any row object for this record.
			get {return Parent.DSDBM_FINAL_BIAS1.get_ValueNumListUnsafe(RecordNumber);}
			// Hands the VLong to the column accessor unchanged. This class does not check for
			// null; what a null does is up to set_ValueNumListUnsafe. Whether a list returned by
			// the getter is shared with the column is also up to the accessor. After editing a
			// returned list, assign it back here to be sure the record holds the change.
			set { Parent.DSDBM_FINAL_BIAS1.set_ValueNumListUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Final bias 2 as a number list. As with bias 1, it is independent of the
		/// DSDBM_PCA_FIELD_DB_FINAL_BIAS2A through E scalar columns further down.
		/// </summary>
		public ComVectorLib1.VLong DSDBM_FINAL_BIAS2 {
			get {return Parent.DSDBM_FINAL_BIAS2.get_ValueNumListUnsafe(RecordNumber);}
			set { Parent.DSDBM_FINAL_BIAS2.set_ValueNumListUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Driver bias limits as a list. The scalar limits
		/// DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0 through F4 and _MAX are separate columns, so
		/// updating this list leaves them as they were.
		/// </summary>
		public ComVectorLib1.VLong DSDBM_TX_DRIVER_BIAS_LIMIT_VS_FREQ {
			get {return Parent.DSDBM_TX_DRIVER_BIAS_LIMIT_VS_FREQ.get_ValueNumListUnsafe(RecordNumber);}
			set { Parent.DSDBM_TX_DRIVER_BIAS_LIMIT_VS_FREQ.set_ValueNumListUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Frequency calibration points as a list. The scalar
		/// DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSA through E columns are stored separately and
		/// are not derived from this one.
		/// </summary>
		public ComVectorLib1.VLong DSDBM_TX_FREQUENCY_CAL_PTS {
			get {return Parent.DSDBM_TX_FREQUENCY_CAL_PTS.get_ValueNumListUnsafe(RecordNumber);}
			set { Parent.DSDBM_TX_FREQUENCY_CAL_PTS.set_ValueNumListUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Forward power calibration points as a list, under the name spelled as written here. The
		/// scalar entries use the separate DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_0 through _3
		/// columns, and no code in this class links the two.
		/// </summary>
		public ComVectorLib1.VLong DSDBM_FOWARD_POWER_CAL_PTS {
			get {return Parent.DSDBM_FOWARD_POWER_CAL_PTS.get_ValueNumListUnsafe(RecordNumber);}
			set { Parent.DSDBM_FOWARD_POWER_CAL_PTS.set_ValueNumListUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Integer column read through the Long accessor family. The getter's result is returned as
		/// int with no cast, so the accessor yields an int-compatible value. This property adds no
		/// range check; any int written here goes to the column as given.
		/// </summary>
		public int DSDBM_REVERSE_POWER_VSWR {
			// RecordNumber is the only index used. A row object whose RecordNumber points past the
			// column's data leaves the outcome entirely to get_ValueLongUnsafe.
			get {return Parent.DSDBM_REVERSE_POWER_VSWR.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_REVERSE_POWER_VSWR.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Stored and returned as a plain number list. This property performs no arithmetic on the
		/// values, whatever the column name suggests; any transformation belongs to the callers.
		/// </summary>
		public ComVectorLib1.VLong DSDBM_POWER_LEVELSQRT {
			get {return Parent.DSDBM_POWER_LEVELSQRT.get_ValueNumListUnsafe(RecordNumber);}
			set { Parent.DSDBM_POWER_LEVELSQRT.set_ValueNumListUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Temperature thresholds as a list. The four scalar
		/// DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_0 through _3 columns are kept apart from it, so a
		/// caller changing thresholds must decide which representation it writes.
		/// </summary>
		public ComVectorLib1.VLong DSDBM_TX_TEMPERATURE_THRESHOLDS {
			get {return Parent.DSDBM_TX_TEMPERATURE_THRESHOLDS.get_ValueNumListUnsafe(RecordNumber);}
			set { Parent.DSDBM_TX_TEMPERATURE_THRESHOLDS.set_ValueNumListUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Start of the bias 1 group. The standby current and the set-standby-current value live in
		/// two independent columns; writing one does not write the other.
		/// </summary>
		public int DSDBM_PCA_FIELD_BIAS1STANDBYCURRENT {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1STANDBYCURRENT.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1STANDBYCURRENT.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Writing this value does not update DSDBM_PCA_FIELD_BIAS1STANDBYCURRENT, or any other
		/// property; only this column changes.
		/// </summary>
		public int DSDBM_PCA_FIELD_SETBIAS1STANDBYCURRENT {
			get {return Parent.DSDBM_PCA_FIELD_SETBIAS1STANDBYCURRENT.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_SETBIAS1STANDBYCURRENT.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Bias 1 slots A through D each have four integer columns: DB_FINAL_BIAS, TARGETCURRENT,
		/// DACSLIDER and CURRENTVALUE. Slot E has only DB_FINAL_BIAS1E, so code that walks the
		/// slots by suffix must treat E separately.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FINAL_BIAS1A {
			get {return Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS1A.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS1A.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Target current for slot A. It is stored independently of the slot's CURRENTVALUE, and
		/// nothing here compares the two.
		/// </summary>
		public int DSDBM_PCA_FIELD_BIAS1TARGETCURRENTA {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTA.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTA.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// DAC slider position for slot A, kept as a raw int. Any bounds come from callers or the
		/// column, not from this property.
		/// </summary>
		public int DSDBM_PCA_FIELD_BIAS1DACSLIDERA {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1DACSLIDERA.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1DACSLIDERA.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Current value for slot A. Like every property in this class, a write replaces the stored
		/// entry and returns nothing.
		/// </summary>
		public int DSDBM_PCA_FIELD_BIAS1CURRENTVALUEA {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1CURRENTVALUEA.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1CURRENTVALUEA.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Slot B repeats the four-column layout of slot A.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FINAL_BIAS1B {
			get {return Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS1B.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS1B.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS1TARGETCURRENTB {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTB.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTB.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS1DACSLIDERB {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1DACSLIDERB.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1DACSLIDERB.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS1CURRENTVALUEB {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1CURRENTVALUEB.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1CURRENTVALUEB.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Slot C repeats the same layout.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FINAL_BIAS1C {
			get {return Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS1C.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS1C.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS1TARGETCURRENTC {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTC.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTC.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS1DACSLIDERC {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1DACSLIDERC.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1DACSLIDERC.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS1CURRENTVALUEC {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1CURRENTVALUEC.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1CURRENTVALUEC.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Slot D is the last slot with all four columns.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FINAL_BIAS1D {
			get {return Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS1D.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS1D.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS1TARGETCURRENTD {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTD.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTD.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS1DACSLIDERD {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1DACSLIDERD.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1DACSLIDERD.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS1CURRENTVALUED {
			get {return Parent.DSDBM_PCA_FIELD_BIAS1CURRENTVALUED.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS1CURRENTVALUED.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Slot E of bias 1 carries only this final bias value; there are no TARGETCURRENT,
		/// DACSLIDER or CURRENTVALUE columns with an E suffix in this group.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FINAL_BIAS1E {
			get {return Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS1E.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS1E.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Bias 2 group. It mirrors bias 1 member for member: standby and set-standby currents,
		/// slots A through D with four columns each, and slot E with only the final bias. Code
		/// written against one group's suffixes therefore matches the other.
		/// </summary>
		public int DSDBM_PCA_FIELD_BIAS2STANDBYCURRENT {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2STANDBYCURRENT.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2STANDBYCURRENT.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Independent of DSDBM_PCA_FIELD_BIAS2STANDBYCURRENT, in the same way as the bias 1 pair.
		/// </summary>
		public int DSDBM_PCA_FIELD_SETBIAS2STANDBYCURRENT {
			get {return Parent.DSDBM_PCA_FIELD_SETBIAS2STANDBYCURRENT.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_SETBIAS2STANDBYCURRENT.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Bias 2 slot A, same four-column layout as bias 1 slot A.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FINAL_BIAS2A {
			get {return Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS2A.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS2A.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2TARGETCURRENTA {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTA.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTA.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2DACSLIDERA {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2DACSLIDERA.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2DACSLIDERA.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2CURRENTVALUEA {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2CURRENTVALUEA.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2CURRENTVALUEA.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Bias 2 slot B.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FINAL_BIAS2B {
			get {return Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS2B.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS2B.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2TARGETCURRENTB {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTB.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTB.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2DACSLIDERB {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2DACSLIDERB.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2DACSLIDERB.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2CURRENTVALUEB {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2CURRENTVALUEB.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2CURRENTVALUEB.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Bias 2 slot C.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FINAL_BIAS2C {
			get {return Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS2C.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS2C.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2TARGETCURRENTC {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTC.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTC.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2DACSLIDERC {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2DACSLIDERC.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2DACSLIDERC.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2CURRENTVALUEC {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2CURRENTVALUEC.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2CURRENTVALUEC.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Bias 2 slot D.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FINAL_BIAS2D {
			get {return Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS2D.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS2D.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2TARGETCURRENTD {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTD.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTD.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2DACSLIDERD {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2DACSLIDERD.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2DACSLIDERD.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_BIAS2CURRENTVALUED {
			get {return Parent.DSDBM_PCA_FIELD_BIAS2CURRENTVALUED.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_BIAS2CURRENTVALUED.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Bias 2 slot E, final bias only.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FINAL_BIAS2E {
			get {return Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS2E.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FINAL_BIAS2E.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Per-index driver bias limits F0 through F4, stored as separate integer columns. This
		/// class does not enforce any relation between them and
		/// DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_MAX.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0 {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F1 {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F1.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F1.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F2 {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F2.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F2.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F3 {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F3.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F3.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F4 {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F4.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F4.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Stored on its own column. Nothing here clamps the F0 to F4 limits to it or keeps it in
		/// step with them.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_MAX {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_MAX.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_MAX.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Stored as text through the String accessors rather than as a number. The getter returns
		/// the string as the column holds it, and parsing it into a number, with its format and
		/// culture choices, is left to callers.
		/// </summary>
		public string DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F0 {
			// Null and empty strings pass straight through to and from the column; this class
			// treats neither one specially.
			get {return Parent.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F0.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F0.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F1 {
			get {return Parent.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F1.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F1.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F2 {
			get {return Parent.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F2.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F2.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F3 {
			get {return Parent.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F3.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F3.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F4 {
			get {return Parent.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F4.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F4.set_ValueStringUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Driver bias triad of standby, target and current value, each on its own integer column
		/// with no link between them here.
		/// </summary>
		public int DSDBM_PCA_FIELD_TXDRIVERBIASSTANDBYCURRENT {
			get {return Parent.DSDBM_PCA_FIELD_TXDRIVERBIASSTANDBYCURRENT.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXDRIVERBIASSTANDBYCURRENT.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXDRIVERBIASTARGETCURRENT {
			get {return Parent.DSDBM_PCA_FIELD_TXDRIVERBIASTARGETCURRENT.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXDRIVERBIASTARGETCURRENT.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXDRIVERBIASCURRENTVALUE {
			get {return Parent.DSDBM_PCA_FIELD_TXDRIVERBIASCURRENTVALUE.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXDRIVERBIASCURRENTVALUE.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// The unsuffixed DSDBM_PCA_FIELD_TXDRIVERBIAS and the indexed TXDRIVERBIAS0 through 4 are
		/// six distinct columns. Writing the unsuffixed one does not fill the indexed ones.
		/// </summary>
		public int DSDBM_PCA_FIELD_TXDRIVERBIAS {
			get {return Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXDRIVERBIAS0 {
			get {return Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS0.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS0.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXDRIVERBIAS1 {
			get {return Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS1.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS1.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXDRIVERBIAS2 {
			get {return Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS2.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS2.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXDRIVERBIAS3 {
			get {return Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS3.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS3.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXDRIVERBIAS4 {
			get {return Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS4.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXDRIVERBIAS4.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Companions to the F0 through F4 driver bias limits, paired only by index in their names.
		/// Each _CUR_VAL is a separate column and is not refreshed when the matching limit is
		/// written.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Frequency calibration point scalars A through E, stored as ints and independent of the
		/// DSDBM_TX_FREQUENCY_CAL_PTS list.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSA {
			get {return Parent.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSA.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSA.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSB {
			get {return Parent.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSB.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSB.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSC {
			get {return Parent.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSC.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSC.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSD {
			get {return Parent.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSD.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSD.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSE {
			get {return Parent.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSE.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSE.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Forward power calibration scalars _0 through _3. There are four of these, against five
		/// entries in the frequency set.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_0 {
			get {return Parent.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_0.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_0.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_1 {
			get {return Parent.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_1.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_1.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_2 {
			get {return Parent.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_2.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_2.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_3 {
			get {return Parent.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_3.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_3.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Checkbox state per index F0 through F4, stored as an int. This property does not
		/// restrict the value to 0 or 1, so any int written is kept as given.
		/// </summary>
		public int DSDBM_PCA_FIELD_TXPWRCHECKBOXF0 {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRCHECKBOXF0.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRCHECKBOXF0.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXPWRCHECKBOXF1 {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRCHECKBOXF1.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRCHECKBOXF1.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXPWRCHECKBOXF2 {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRCHECKBOXF2.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRCHECKBOXF2.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXPWRCHECKBOXF3 {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRCHECKBOXF3.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRCHECKBOXF3.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXPWRCHECKBOXF4 {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRCHECKBOXF4.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRCHECKBOXF4.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Per-index transmit power values F0 through F4, held as strings. Callers that compare or
		/// sort them must parse them first, because string order differs from numeric order.
		/// </summary>
		public string DSDBM_PCA_FIELD_TXPWRF0 {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRF0.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRF0.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_TXPWRF1 {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRF1.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRF1.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_TXPWRF2 {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRF2.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRF2.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_TXPWRF3 {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRF3.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRF3.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_TXPWRF4 {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRF4.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRF4.set_ValueStringUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Target powers for the VL, L, M and H suffixes are strings. The DACSLIDER and CURRENTVAL
		/// columns with the same suffixes are ints, so moving values between them needs a
		/// conversion in the caller.
		/// </summary>
		public string DSDBM_PCA_FIELD_TXPWRTARGETPWRVL {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRTARGETPWRVL.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRTARGETPWRVL.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_TXPWRTARGETPWRL {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRTARGETPWRL.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRTARGETPWRL.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_TXPWRTARGETPWRM {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRTARGETPWRM.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRTARGETPWRM.set_ValueStringUnsafe(RecordNumber, value);}
		}
		public string DSDBM_PCA_FIELD_TXPWRTARGETPWRH {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRTARGETPWRH.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRTARGETPWRH.set_ValueStringUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Integer DAC slider positions for the VL, L, M and H levels, each in its own column.
		/// </summary>
		public int DSDBM_PCA_FIELD_TXPWRDACSLIDERVL {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRDACSLIDERVL.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRDACSLIDERVL.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXPWRDACSLIDERL {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRDACSLIDERL.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRDACSLIDERL.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXPWRDACSLIDERM {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRDACSLIDERM.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRDACSLIDERM.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXPWRDACSLIDERH {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRDACSLIDERH.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRDACSLIDERH.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Integer current values for the VL, L, M and H levels. Nothing here ties them to the
		/// matching slider or target entries.
		/// </summary>
		public int DSDBM_PCA_FIELD_TXPWRCURRENTVALVL {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRCURRENTVALVL.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRCURRENTVALVL.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXPWRCURRENTVALL {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRCURRENTVALL.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRCURRENTVALL.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXPWRCURRENTVALM {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRCURRENTVALM.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRCURRENTVALM.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_TXPWRCURRENTVALH {
			get {return Parent.DSDBM_PCA_FIELD_TXPWRCURRENTVALH.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TXPWRCURRENTVALH.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Four scalar temperature thresholds, _0 through _3, separate from the
		/// DSDBM_TX_TEMPERATURE_THRESHOLDS list column.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_0 {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_0.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_0.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_1 {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_1.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_1.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_2 {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_2.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_2.set_ValueLongUnsafe(RecordNumber, value);}
		}
		public int DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_3 {
			get {return Parent.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_3.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_3.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Kept as text, like the other string-typed columns; no numeric conversion happens in this
		/// class.
		/// </summary>
		public string DSDBM_PCA_FIELD_TCXOFREQUENCY {
			get {return Parent.DSDBM_PCA_FIELD_TCXOFREQUENCY.get_ValueStringUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_TCXOFREQUENCY.set_ValueStringUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Integer column. It shares a name prefix with DSDBM_PCA_FIELD_GENERATEINSTRUCTIONSTX9000
		/// but is a different column with a different value shape.
		/// </summary>
		public int DSDBM_PCA_FIELD_GENERATEINSTRUCTIONS {
			get {return Parent.DSDBM_PCA_FIELD_GENERATEINSTRUCTIONS.get_ValueLongUnsafe(RecordNumber);}
			set { Parent.DSDBM_PCA_FIELD_GENERATEINSTRUCTIONS.set_ValueLongUnsafe(RecordNumber, value);}
		}
		/// <summary>
		/// Number-list column using the NumList accessors, unlike the int
		/// DSDBM_PCA_FIELD_GENERATEINSTRUCTIONS. Copying between the two requires an explicit
		/// conversion by the caller.
		/// </summary>
		public ComVectorLib1.VLong DSDBM_PCA_FIELD_GENERATEINSTRUCTIONSTX9000 {
			get {return Parent.DSDBM_PCA_FIELD_GENERATEINSTRUCTIONSTX9000.get_ValueNumListUnsafe(RecordNumber);}
			// Same pass-through as the other list setters: the VLong goes to the column for this
			// record, with no checks or copying added here.
			set { Parent.DSDBM_PCA_FIELD_GENERATEINSTRUCTIONSTX9000.set_ValueNumListUnsafe(RecordNumber, value);}
		}
	}
}
