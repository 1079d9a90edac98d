namespace Garteno.DataSchema.Calibration {
	/// <summary>
	/// Schema item for the bandwidth calibration table. The constructor hands the number 46 and the
	/// partition to the base class and then looks up each field by its stored name. The strings
	/// passed to GetField must match the database field names exactly, and the public field names
	/// differ from them by the DSDBM_ prefix, so renaming a member is safe but editing a string is
	/// not.
	/// </summary>
	public class DSDBM_CAL_BANDWIDTH : DataSchemaItem<DSDBM_CAL_BANDWIDTHRow> {
		public readonly Types.IdbField DSDBM_BW_PEAK_SYS_DEVIATION_SCALER;
		public readonly Types.IdbField DSDBM_BW_PEAK_SYS_DEVIATION_NORMALISER;
		/// <summary>
		/// Fields are resolved once here and kept in readonly members, so every row accessor shares
		/// the same field objects for the life of this item.
		/// </summary>
		public DSDBM_CAL_BANDWIDTH(Types.IdbPartition partition) : base(46, partition) {
			DSDBM_BW_PEAK_SYS_DEVIATION_SCALER = GetField("DB_BW_PEAK_SYS_DEVIATION_SCALER");
			DSDBM_BW_PEAK_SYS_DEVIATION_NORMALISER = GetField("DB_BW_PEAK_SYS_DEVIATION_NORMALISER");
		}
	}
	/// <summary>
	/// Typed view of one bandwidth calibration record. Both values are ints read and written
	/// through the parent's field objects at RecordNumber, with no scaling applied here.
	/// </summary>
	public class DSDBM_CAL_BANDWIDTHRow : Row<DSDBM_CAL_BANDWIDTH> {
		/// <summary>
		/// Scaling factor used to scale IF spectrum measurements which are integer values with an implied
    /// decimal place to allow for squaring values of IF voltage produced by ADDAC. This factor rose through
    /// revision. Revisions A(0) and B(1) hardware ADDAC FPGAs (and PCAPPS) produced the FFT with no
    /// amplification of the 12 bit ADC measurement. This is hereby called FPGA UV (microvolts). i.e. a FPGA
    /// value of 1024 would indicate a measured IF amplitude of 1024 FPGA UV. Therefor conversion to mV
    /// involved 1/1000 as a deviation scaler. Revisions C(2) onwards employ some amplification between the
    /// IF chain and ADC more than doubling the sensitivity. This is just expressed here as greater than
    /// standard modulation (i.e. deviation scaler). i.e. extra 1200 times is required to obtain mV and 600
    /// times gain to get °. Partial gain for a given deviation scaler value is used for PCIF paths with &lt; +13dBm
    /// power level as these levels are buffered off the PA in TMN03085 revision B or C. This filter in the
    /// supply rail for the buffer sets some frequency of droop and ripple. Bit 9 is a mirror of bit 7 of the
    /// calibration DAC speculating it might be better compensated by the calibration block filpped on its side.
    /// Bit 8 is not controlled and seems less severe. Note that the calibration value used is that for
    /// the the 'measured' conStdMod and not the 'requiredCor'. Undershoot performance will not
    /// change. Remember this first and pre-emphasis and de-emphasis parameters are
    /// also required here from the matrix.
		/// </summary>
		public int DSDBM_BW_PEAK_SYS_DEVIATION_SCALER { get { return Parent.DSDBM_BW_PEAK_SYS_DEVIATION_SCALER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_BW_PEAK_SYS_DEVIATION_SCALER.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// The factor to normalise raw DAC Vdc control to standard modulation. This factor can be 1 (DAC
    /// gets all power), 3 (DAC gets 1/3 power) or 5 (DAC gets 1/5 power)
		/// </summary>
		public int DSDBM_BW_PEAK_SYS_DEVIATION_NORMALISER { get { return Parent.DSDBM_BW_PEAK_SYS_DEVIATION_NORMALISER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_BW_PEAK_SYS_DEVIATION_NORMALISER.set_ValueLongUnsafe(RecordNumber, value); } }
	}
}
