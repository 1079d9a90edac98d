using XpaCore;
namespace Garteno.DataSchema.Calibration {
	/// <summary>
	/// Typed view of one record in the frequency generation table. Every property reads or writes
	/// the value at RecordNumber through the matching field object on Parent, so a row holds no
	/// copy of its own and a write goes straight to the underlying field.
	/// </summary>
	public class DSDBM_CAL_FREQUENCY_GENERATIONRow : Row<DSDBM_CAL_FREQUENCY_GENERATION> {
		/// <summary>
		/// Signed value of the calibrated TCXO offset on TX. The M3 numerator is calculated using
    /// this value.
    /// T2020.2(155)
		/// </summary>
		public int DSDBM_TX_TCXO_OFFSET { get { return Parent.DSDBM_TX_TCXO_OFFSET.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_TX_TCXO_OFFSET.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Signed value of the calibrated TCXO offset on RX. The M1 numerator is calculated using
    /// this value.
    /// T2020.2(155)
		/// </summary>
		public int DSDBM_RX_TCXO_OFFSET { get { return Parent.DSDBM_RX_TCXO_OFFSET.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_RX_TCXO_OFFSET.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Not a valid selector
		/// </summary>
		public ComVectorLib1.VLong DSDBM_VCXO_OFFSET_CAL_PTS { get { return Parent.DSDBM_VCXO_OFFSET_CAL_PTS.get_ValueNumListUnsafe(RecordNumber); } set { Parent.DSDBM_VCXO_OFFSET_CAL_PTS.set_ValueNumListUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Not a valid selector
		/// </summary>
		public ComVectorLib1.VLong DSDBM_VCO_FREQ_CAL_PTS { get { return Parent.DSDBM_VCO_FREQ_CAL_PTS.get_ValueNumListUnsafe(RecordNumber); } set { Parent.DSDBM_VCO_FREQ_CAL_PTS.set_ValueNumListUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Not a valid selector
		/// </summary>
		public ComVectorLib1.VLong DSDBM_DEFAULTK_VCXO_SANITY_CHECK_VALS { get { return Parent.DSDBM_DEFAULTK_VCXO_SANITY_CHECK_VALS.get_ValueNumListUnsafe(RecordNumber); } set { Parent.DSDBM_DEFAULTK_VCXO_SANITY_CHECK_VALS.set_ValueNumListUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Not a valid selector
		/// </summary>
		public ComVectorLib1.VLong DSDBM_DEFAULTK_VCO_SANITY_CHECK_VALS { get { return Parent.DSDBM_DEFAULTK_VCO_SANITY_CHECK_VALS.get_ValueNumListUnsafe(RecordNumber); } set { Parent.DSDBM_DEFAULTK_VCO_SANITY_CHECK_VALS.set_ValueNumListUnsafe(RecordNumber, value); } }
		/// <summary>
		/// M1NUM = 2^26 * 2^6 * 2 * Fif_Hz / 25 MHz
    /// The 25 MHz local oscillator IC has a different value of capacitance from every other local
    /// oscillator IC. If the capacitance value is not taken into account in the calculation of the M1
    /// numerator, then there will be a small but noticeable frequency error is signalling
    /// transmission. As a result, the local oscillator IC capacitance values must be measured and a
    /// constant must be added to the value of M1NUM. This constant is the number of Hertz
    /// difference between the local oscillator being used and a 25 MHz local oscillator with the
    /// nominal capacitance value. This constant will be positive of the local oscillator IC has
    /// larger than a nominal value of capacitance and negative if the opposite is true, in the same
    /// way as the TCXO offset number being calibrated removes direct frequency errors.
    /// The GUI always sends the synthesiser driver (second introduced on P25 radios) a negative
    /// value of the 25 MHz local oscillator calibration which is a little confusing, but the net effect
    /// is the same as that noted above. T2020.2(155)
		/// </summary>
		public int DSDBM_M1NUMERATOR { get { return Parent.DSDBM_M1NUMERATOR.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_M1NUMERATOR.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// M2NUM = 2^23 * 2^5 * (1000kHz+fifkHz) / 1.8MHz
    /// This number might be calibrated for radios fitted with a PIN C1380. In practice no radios are so
    /// fitted; and the calibration process is to load the default value of this number into the DB.
    ///  T2020.2(155)
		/// </summary>
		public int DSDBM_M2_NUMERATOR { get { return Parent.DSDBM_M2_NUMERATOR.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_M2_NUMERATOR.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// M3NUM = 2^23 * 2^8 * ((1800MHz+/-fIF+/-fTCXO offset)/1.8MHz - 1)
    /// The + sign applies when the radio is operating in high side injection mode. See
    /// DSDBM-HI-LO-SIDE-INJECTION. T2020.2(155)
		/// </summary>
		public int DSDBM_CALIBRATED_M3_NUMERATOR { get { return Parent.DSDBM_CALIBRATED_M3_NUMERATOR.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_CALIBRATED_M3_NUMERATOR.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Not a valid selector
		/// </summary>
		public int DSDBM_DEFAULT_M1_SCALAR { get { return Parent.DSDBM_DEFAULT_M1_SCALAR.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DEFAULT_M1_SCALAR.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Not a valid selector
		/// </summary>
		public int DSDBM_DEFAULT_M2_SCALAR { get { return Parent.DSDBM_DEFAULT_M2_SCALAR.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DEFAULT_M2_SCALAR.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Not a valid selector
		/// </summary>
		public int DSDBM_DEFAULT_M3_SCALAR { get { return Parent.DSDBM_DEFAULT_M3_SCALAR.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DEFAULT_M3_SCALAR.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Selects between high side and low site injection when tuned to 130, 150 and 174 MHz because
    /// these frequency bands straddle the 140-165 MHz IF filter
		/// </summary>
		public iosppa_hiLoSideInjection_t DSDBM_HI_LO_SIDE_INJECTION { get { return (iosppa_hiLoSideInjection_t)Parent.DSDBM_HI_LO_SIDE_INJECTION.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_HI_LO_SIDE_INJECTION.set_ValueLongUnsafe(RecordNumber, (int)value); } }
		/// <summary>
		/// TCXO is used for Fcoarse, RXTCXO is used for Ffine. T2020.2(155)
		/// </summary>
		public int DSDBM_TCXO { get { return Parent.DSDBM_TCXO.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_TCXO.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Plain int accessor with no scaling or range check: whatever is set here is stored as
		/// given, so any unit conversion or limit must be applied by the caller before writing.
		/// </summary>
		public int DSDBM_RX_REFERENCE_FREQUENCY { get { return Parent.DSDBM_RX_REFERENCE_FREQUENCY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_RX_REFERENCE_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// The nominal IF frequency for the radio in Hz. This determines the value of sub-block 3 when
    /// the PLL is programmed.
		/// </summary>
		public int DSDBM_IF_FREQUENCY { get { return Parent.DSDBM_IF_FREQUENCY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_IF_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// The value the synthesiser uses as a prescaler if it is asked to multiply the VCO by 2 or 4 in
    /// order to program down to fractional steps of the required frequency. Needs understanding
    /// because this is the denominator when calculating: M1/2^26, M2/2^23, M3/2^23.
		/// </summary>
		public int DSDBM_PRESCALER { get { return Parent.DSDBM_PRESCALER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PRESCALER.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// The value of N2 programmed into the PLL to make two oscillators track, e.g. 44 an TETRA
    /// radio which uses the BSS radio IC with 1 MHz channel separation. The RX VCO is divided by 44
    /// before final division and applied to the PLL input. For maths, see block 19.32. T2020.2(155)
		/// </summary>
		public int DSDBM_N2 { get { return Parent.DSDBM_N2.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_N2.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// The value of R2 programmed into the PLL to divide the reference oscillator to the synthesiser
    /// down to the phase comparator frequency. For maths, see block 19.32. T2020.2(155)
		/// </summary>
		public int DSDBM_R2 { get { return Parent.DSDBM_R2.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_R2.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// The equivalent VCO frequency for 512 MHz. Used to set the top band switch in the LO module.
		/// </summary>
		public int DSDBM_TOP_BAND_FREQUENCY { get { return Parent.DSDBM_TOP_BAND_FREQUENCY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_TOP_BAND_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// The equivalent VCO frequency for 128 MHz. Used to set the bottom band switch in the LDM
    /// module.
		/// </summary>
		public int DSDBM_BOTTOM_BAND_FREQUENCY { get { return Parent.DSDBM_BOTTOM_BAND_FREQUENCY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_BOTTOM_BAND_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// The stored number is cast straight to dsdbm_enable_t on read and back to int on write. A
		/// stored value with no matching enum member still comes back as that raw number rather
		/// than failing, so callers comparing against named members should allow for it.
		/// </summary>
		public dsdbm_enable_t DSDBM_FE_AGC_SWITCHING_ENABLED { get { return (dsdbm_enable_t)Parent.DSDBM_FE_AGC_SWITCHING_ENABLED.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_FE_AGC_SWITCHING_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); } }
		/// <summary>
		/// This verification factor is used to ensure the radio does not cause interference to other
    /// analogue or digital services.
    /// T2020.2(155)
		/// </summary>
		public int DSDBM_TCXO_CAL_VERIFICATION_FACTOR { get { return Parent.DSDBM_TCXO_CAL_VERIFICATION_FACTOR.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_TCXO_CAL_VERIFICATION_FACTOR.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// Same pattern as the RX reference frequency accessor above: the int passes through
		/// unchanged in both directions, with no validation in this layer.
		/// </summary>
		public int DSDBM_TX_REFERENCE_FREQUENCY { get { return Parent.DSDBM_TX_REFERENCE_FREQUENCY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_TX_REFERENCE_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155)
		/// </summary>
		public int DSDBM_PCA_FIELD_CAL_TX_TCXO { get { return Parent.DSDBM_PCA_FIELD_CAL_TX_TCXO.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_CAL_TX_TCXO.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155)
		/// </summary>
		public int DSDBM_PCA_FIELD_CAL_RX_TCXO { get { return Parent.DSDBM_PCA_FIELD_CAL_RX_TCXO.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_CAL_RX_TCXO.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
    /// This number can range from 0 to ~65535 and is normally set halfway through its normal range
    /// but it doesn’t have to be, as shown by this example: VCXo_tuning as a function of DAC code
    /// +/- 20ppm (with 1.5V to 1.8V VCXOCONT), Engel Electronics
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_0 { get { return Parent.DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_0.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_0.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_1 { get { return Parent.DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_1.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_1.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_2 { get { return Parent.DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_2.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_2.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_3 { get { return Parent.DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_3.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_3.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_4 { get { return Parent.DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_4.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_4.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_0 { get { return Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_0.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_0.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_1 { get { return Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_1.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_1.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_2 { get { return Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_2.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_2.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_3 { get { return Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_3.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_3.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_4 { get { return Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_4.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_4.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_5 { get { return Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_5.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_5.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_6 { get { return Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_6.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_6.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_7 { get { return Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_7.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_7.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_8 { get { return Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_8.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_8.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// This table encodes the slope of the DAC control voltage versus TCXO void that is in the ROM
    /// on the current ISMC TXCO. It is used to allow 2 extra 2 characters to he read out of the
    /// TCXO, which must be of an ISMC type for this to work. The TXCO reading returned by the
    /// ROM contains equivalent information to the ISMC table but uses the slope of the hand
    /// constructed TCXOs. This information allows the radio to map TCXO reading to cost, sub zero
    /// TCXOs under power failure. Refer to the slope figures on a manufacturers data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_1 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_1.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_1.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// This table encodes the slope of the DAC control voltage versus TCXO void that is in the ROM
    /// on the current ISMC TXCO. It is used to allow 2 extra 2 characters to he read out of the
    /// TCXO, which must be of an ISMC type for this to work. The TXCO reading returned by the
    /// ROM contains equivalent information to the ISMC table but uses the slope of the hand
    /// constructed TCXOs. This information allows the radio to map TCXO reading to cost, sub zero
    /// TCXOs under power failure. Refer to the slope figures on a manufacturers data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_2 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_2.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_2.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// This table encodes the slope of the DAC control voltage versus TCXO void that is in the ROM
    /// on the current ISMC TXCO. It is used to allow 2 extra 2 characters to he read out of the
    /// TCXO, which must be of an ISMC type for this to work. The TXCO reading returned by the
    /// ROM contains equivalent information to the ISMC table but uses the slope of the hand
    /// constructed TCXOs. This information allows the radio to map TCXO reading to cost, sub zero
    /// TCXOs under power failure. Refer to the slope figures on a manufacturers data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_3 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_3.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_3.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// This table encodes the slope of the DAC control voltage versus TCXO void that is in the ROM
    /// on the current ISMC TXCO. It is used to allow 2 extra 2 characters to he read out of the
    /// TCXO, which must be of an ISMC type for this to work. The TXCO reading returned by the
    /// ROM contains equivalent information to the ISMC table but uses the slope of the hand
    /// constructed TCXOs. This information allows the radio to map TCXO reading to cost, sub zero
    /// TCXOs under power failure. Refer to the slope figures on a manufacturers data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_4 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_4.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_4.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_1 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_1.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_1.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_2 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_2.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_2.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_3 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_3.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_3.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_4 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_4.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_4.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_5 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_5.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_5.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_6 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_6.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_6.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_7 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_7.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_7.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
    ///  T2020.2(155) Signed value of the hex conversion of a DAC number in a manufacturer’s data sheet.
		/// </summary>
		public int DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_8 { get { return Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_8.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_8.set_ValueLongUnsafe(RecordNumber, value); } }
		/// <summary>
		/// The band is kept as an int in the record and cast to pcapps_radiobands_t. The cast never
		/// fails, so an out-of-range stored value reaches callers as an unnamed enum value.
		/// </summary>
		public pcapps_radiobands_t DSDBM_PCA_FIELD_BAND_T9K { get { return (pcapps_radiobands_t)Parent.DSDBM_PCA_FIELD_BAND_T9K.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_PCA_FIELD_BAND_T9K.set_ValueLongUnsafe(RecordNumber, (int)value); } }
	}
}
