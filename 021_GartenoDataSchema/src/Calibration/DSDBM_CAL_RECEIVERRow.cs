/*
 * Presents one record of a receiver calibration table as typed properties, and each getter and
 * setter forwards to the same-named column object on the row's Parent, passing the row's
 * RecordNumber as the index. The row holds no values of its own, so reads and writes go straight
 * to the parent's column storage. Two accesses through the same parent and record number therefore
 * reach the same cell. Columns come in four shapes: number lists handed out as VLong, whole
 * numbers exposed as int, text exposed as string, and three int columns exposed through a cast to
 * pcapps_rssiBusyHystereses_t. Parent and RecordNumber come from the Row base class and must be
 * set before any property is used, since a null Parent makes every accessor throw
 * NullReferenceException.
 */
using XpaCore;
namespace Garteno.DataSchema.Calibration {
    using ComVectorLib1;
    
    /// <summary>
    /// Binding the row to DSDBM_CAL_RECEIVER through the generic base is what gives Parent its
    /// column members. A property added here compiles only if that table type declares a column
    /// with the same name and a get/set pair of matching type, so the schema and this row must
    /// change together.
    /// </summary>
    public class DSDBM_CAL_RECEIVERRow : Row<DSDBM_CAL_RECEIVER> {
        
        /// <summary>
        /// Number-list accessor: the getter returns the VLong that the column's
        /// get_ValueNumListUnsafe yields for this record, and the setter hands the caller's VLong
        /// to set_ValueNumListUnsafe for the same record. Whether the returned VLong is shared with
        /// the column or separate is up to the column. A caller that edits the returned list should
        /// assign it back through the setter so the table is sure to hold the change.
        /// </summary>
        public VLong DSDBM_RX_FE_TUNE_CAL_FREQUENCY_PTS {
            get {
                // Worked example: for a row whose RecordNumber is 4, this reads
                // Parent.DSDBM_RX_FE_TUNE_CAL_FREQUENCY_PTS at record 4. Every other property
                // passes the same RecordNumber, so all properties on one row object address one
                // record of the table.
                return Parent.DSDBM_RX_FE_TUNE_CAL_FREQUENCY_PTS.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RX_FE_TUNE_CAL_FREQUENCY_PTS.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// This list and the frequency-point list above sit in separate columns. Nothing in this
        /// row keeps their lengths or order in step, so any pairing by position between them
        /// depends entirely on whoever fills both columns.
        /// </summary>
        public VLong DSDBM_RX_FE_TUNE_BPFSETTINGS {
            get {
                return Parent.DSDBM_RX_FE_TUNE_BPFSETTINGS.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RX_FE_TUNE_BPFSETTINGS.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The RSSI frequency points and the delta gain values below are again two independent list
        /// columns. Writing one leaves the other as it was, so code that regenerates one list must
        /// also write the other if the two are read together.
        /// </summary>
        public VLong DSDBM_RSSI_CAL_FREQUENCY_PTS {
            get {
                return Parent.DSDBM_RSSI_CAL_FREQUENCY_PTS.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_CAL_FREQUENCY_PTS.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The setter stores whatever VLong it is given, including one whose length differs from
        /// the frequency-point list above. No check or conversion happens in this row.
        /// </summary>
        public VLong DSDBM_RSSI_DELTA_GAIN_VALUES {
            get {
                return Parent.DSDBM_RSSI_DELTA_GAIN_VALUES.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_DELTA_GAIN_VALUES.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The AGC voltage points and the AGC delta gains below follow the same pattern as the RSSI
        /// pair: two list columns read and written separately, with no link kept here.
        /// </summary>
        public VLong DSDBM_AGC_VOLTAGE_CAL_PTS {
            get {
                return Parent.DSDBM_AGC_VOLTAGE_CAL_PTS.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_AGC_VOLTAGE_CAL_PTS.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The AGC delta gain list and the RSSI delta gain list above are different columns.
        /// Changing one has no effect on the other through this row.
        /// </summary>
        public VLong DSDBM_AGC_DELTA_GAIN_VALUES {
            get {
                return Parent.DSDBM_AGC_DELTA_GAIN_VALUES.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_AGC_DELTA_GAIN_VALUES.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The mute noise points list has a scalar counterpart in the six int columns
        /// DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_A to _F further down. This row never copies
        /// between the list and those six ints, so each side must be written on its own.
        /// </summary>
        public VLong DSDBM_MUTE_NOISE_CAL_PTS {
            get {
                return Parent.DSDBM_MUTE_NOISE_CAL_PTS.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_MUTE_NOISE_CAL_PTS.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The readings list sits beside the points list above in its own column. Its length and
        /// order are whatever the last writer stored.
        /// </summary>
        public VLong DSDBM_MUTE_NOISE_READINGS {
            get {
                return Parent.DSDBM_MUTE_NOISE_READINGS.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_MUTE_NOISE_READINGS.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// First whole-number column. The property is typed int and returns the result of
        /// get_ValueLongUnsafe without a cast, so that accessor already yields a value usable as
        /// int and no narrowing happens in this row. The setter passes the caller's int through
        /// with no range check at this level.
        /// </summary>
        public int DSDBM_RSSI_RECEIVER_GAIN_FACTOR {
            get {
                return Parent.DSDBM_RSSI_RECEIVER_GAIN_FACTOR.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_RECEIVER_GAIN_FACTOR.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The string column DSDBM_PCA_FIELD_RSSIPINSWITCHGAINFACTOR further down is separate
        /// storage. Assigning this int does not update that text, and the reverse is also true, as
        /// far as this row is concerned.
        /// </summary>
        public int DSDBM_RSSI_PIN_SWITCH_GAIN_FACTOR {
            get {
                return Parent.DSDBM_RSSI_PIN_SWITCH_GAIN_FACTOR.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_PIN_SWITCH_GAIN_FACTOR.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The squelch threshold list has three scalar counterparts,
        /// DSDBM_PCA_FIELD_DB_SQUELCH_THRESHOLDSA to C, stored as ints in other columns. No code
        /// here keeps the list and the three ints in agreement.
        /// </summary>
        public VLong DSDBM_SQUELCH_THRESHOLDS {
            get {
                return Parent.DSDBM_SQUELCH_THRESHOLDS.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_SQUELCH_THRESHOLDS.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The busy opening point list likewise has int counterparts A to C further down. Each side
        /// is stored and returned independently.
        /// </summary>
        public VLong DSDBM_RSSI_BUSY_OPENING_POINTS {
            get {
                return Parent.DSDBM_RSSI_BUSY_OPENING_POINTS.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_BUSY_OPENING_POINTS.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The busy hysteresis list is held as plain numbers, while its per-letter counterparts A
        /// to C further down are exposed through the pcapps_rssiBusyHystereses_t cast. The list
        /// side applies no such typing.
        /// </summary>
        public VLong DSDBM_RSSI_BUSY_HYSTERESES {
            get {
                return Parent.DSDBM_RSSI_BUSY_HYSTERESES.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_BUSY_HYSTERESES.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Opening point and hysteresis pairs start here, one pair each for CTCSS, DCS, inband tone
        /// and FFSK. Within each pair the two ints are separate columns, so an opening point can be
        /// changed without touching its hysteresis and nothing here checks one against the other.
        /// </summary>
        public int DSDBM_RSSI_CTCSSMODEM_OPENING_POINT {
            get {
                return Parent.DSDBM_RSSI_CTCSSMODEM_OPENING_POINT.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_CTCSSMODEM_OPENING_POINT.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Hysteresis for the CTCSS pair above. Any int, including zero or a negative value, is
        /// stored as given.
        /// </summary>
        public int DSDBM_RSSI_CTCSSMODEM_HYSTERESIS {
            get {
                return Parent.DSDBM_RSSI_CTCSSMODEM_HYSTERESIS.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_CTCSSMODEM_HYSTERESIS.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// DCS pair: the same two-column pattern as the CTCSS pair, with its own storage.
        /// </summary>
        public int DSDBM_RSSI_DCSMODEM_OPENING_POINT {
            get {
                return Parent.DSDBM_RSSI_DCSMODEM_OPENING_POINT.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_DCSMODEM_OPENING_POINT.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Assigning this DCS hysteresis leaves the CTCSS and other modem hysteresis columns
        /// unchanged, because each property goes to its own column.
        /// </summary>
        public int DSDBM_RSSI_DCSMODEM_HYSTERESIS {
            get {
                return Parent.DSDBM_RSSI_DCSMODEM_HYSTERESIS.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_DCSMODEM_HYSTERESIS.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Inband tone pair, stored the same way as the other modem pairs.
        /// </summary>
        public int DSDBM_RSSI_INBAND_TONE_MODEM_OPENING_POINT {
            get {
                return Parent.DSDBM_RSSI_INBAND_TONE_MODEM_OPENING_POINT.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_INBAND_TONE_MODEM_OPENING_POINT.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Pairs with the inband tone opening point above. The row adds no ordering or bound
        /// between the two values.
        /// </summary>
        public int DSDBM_RSSI_INBAND_TONE_MODEM_HYSTERESIS {
            get {
                return Parent.DSDBM_RSSI_INBAND_TONE_MODEM_HYSTERESIS.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_INBAND_TONE_MODEM_HYSTERESIS.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// FFSK pair, the last of the modem opening point and hysteresis pairs.
        /// </summary>
        public int DSDBM_RSSI_FFSKMODEM_OPENING_POINT {
            get {
                return Parent.DSDBM_RSSI_FFSKMODEM_OPENING_POINT.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_FFSKMODEM_OPENING_POINT.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Closes the FFSK pair. Like every int property here, it returns whatever the column holds
        /// for this record.
        /// </summary>
        public int DSDBM_RSSI_FFSKMODEM_HYSTERESIS {
            get {
                return Parent.DSDBM_RSSI_FFSKMODEM_HYSTERESIS.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_FFSKMODEM_HYSTERESIS.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The scanning threshold and hysteresis follow the same threshold-plus-hysteresis layout
        /// as the modem pairs. Both are single ints per record rather than lists.
        /// </summary>
        public int DSDBM_RSSI_SCANNING_THRESHOLD_LEVEL {
            get {
                return Parent.DSDBM_RSSI_SCANNING_THRESHOLD_LEVEL.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_SCANNING_THRESHOLD_LEVEL.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Scanning hysteresis; independent of the scanning threshold column above.
        /// </summary>
        public int DSDBM_RSSI_SCANNING_HYSTERESIS {
            get {
                return Parent.DSDBM_RSSI_SCANNING_HYSTERESIS.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_SCANNING_HYSTERESIS.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The front-end AGC switch threshold and hysteresis form the last
        /// threshold-plus-hysteresis pair, both plain ints per record.
        /// </summary>
        public int DSDBM_RSSI_FE_AGC_SWITCH_THRESHOLD_LEVEL {
            get {
                return Parent.DSDBM_RSSI_FE_AGC_SWITCH_THRESHOLD_LEVEL.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_FE_AGC_SWITCH_THRESHOLD_LEVEL.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Stored separately from the switch threshold above. Writing one never changes the other
        /// here.
        /// </summary>
        public int DSDBM_RSSI_FE_AGC_SWITCH_HYSTERESIS {
            get {
                return Parent.DSDBM_RSSI_FE_AGC_SWITCH_HYSTERESIS.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_RSSI_FE_AGC_SWITCH_HYSTERESIS.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Three squelch hysteresis lists, one each for narrow, medium and wide band, are held in
        /// separate columns. Each record carries all three, and selecting the one that applies is
        /// left to callers.
        /// </summary>
        public VLong DSDBM_SQUELCH_HYSTERESIS_NARROW_BAND {
            get {
                return Parent.DSDBM_SQUELCH_HYSTERESIS_NARROW_BAND.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_SQUELCH_HYSTERESIS_NARROW_BAND.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Medium band list; its own column, independent of the narrow and wide lists.
        /// </summary>
        public VLong DSDBM_SQUELCH_HYSTERESIS_MEDIUM_BAND {
            get {
                return Parent.DSDBM_SQUELCH_HYSTERESIS_MEDIUM_BAND.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_SQUELCH_HYSTERESIS_MEDIUM_BAND.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Wide band list, the last of the three band-specific hysteresis lists.
        /// </summary>
        public VLong DSDBM_SQUELCH_HYSTERESIS_WIDE_BAND {
            get {
                return Parent.DSDBM_SQUELCH_HYSTERESIS_WIDE_BAND.get_ValueNumListUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_SQUELCH_HYSTERESIS_WIDE_BAND.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// From here the PCA_FIELD columns begin. They are stored exactly like the columns above.
        /// This input level is an int, while DSDBM_PCA_FIELD_RECEIVERSIGINPUTLVL further down is a
        /// string, so the two cannot be copied into each other without a conversion.
        /// </summary>
        public int DSDBM_PCA_FIELD_FETUNESIGINPUTLVL {
            get {
                return Parent.DSDBM_PCA_FIELD_FETUNESIGINPUTLVL.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_FETUNESIGINPUTLVL.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Five test frequency values, F0 to F4, each followed by its checkbox column. The
        /// frequency is an int here, unlike the RXTESTFREQ set further down, which stores strings.
        /// </summary>
        public int DSDBM_PCA_FIELD_TESTFREQF0 {
            get {
                return Parent.DSDBM_PCA_FIELD_TESTFREQF0.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_TESTFREQF0.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The checkbox is stored as an int, not a bool. The row does not limit it to 0 or 1, so
        /// any int written here is returned unchanged.
        /// </summary>
        public int DSDBM_PCA_FIELD_TESTFREQCHECKBOXF0 {
            get {
                return Parent.DSDBM_PCA_FIELD_TESTFREQCHECKBOXF0.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_TESTFREQCHECKBOXF0.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// F1 pair, laid out the same as F0: the value column first, then its checkbox column.
        /// </summary>
        public int DSDBM_PCA_FIELD_TESTFREQF1 {
            get {
                return Parent.DSDBM_PCA_FIELD_TESTFREQF1.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_TESTFREQF1.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_TESTFREQCHECKBOXF1 {
            get {
                return Parent.DSDBM_PCA_FIELD_TESTFREQCHECKBOXF1.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_TESTFREQCHECKBOXF1.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// F2 pair; the value and checkbox are separate columns with no link between them here.
        /// </summary>
        public int DSDBM_PCA_FIELD_TESTFREQF2 {
            get {
                return Parent.DSDBM_PCA_FIELD_TESTFREQF2.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_TESTFREQF2.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_TESTFREQCHECKBOXF2 {
            get {
                return Parent.DSDBM_PCA_FIELD_TESTFREQCHECKBOXF2.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_TESTFREQCHECKBOXF2.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// F3 pair, following the same value-then-checkbox order.
        /// </summary>
        public int DSDBM_PCA_FIELD_TESTFREQF3 {
            get {
                return Parent.DSDBM_PCA_FIELD_TESTFREQF3.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_TESTFREQF3.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_TESTFREQCHECKBOXF3 {
            get {
                return Parent.DSDBM_PCA_FIELD_TESTFREQCHECKBOXF3.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_TESTFREQCHECKBOXF3.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// F4 closes the five test frequency pairs. Adding an F5 would need matching columns on the
        /// table type.
        /// </summary>
        public int DSDBM_PCA_FIELD_TESTFREQF4 {
            get {
                return Parent.DSDBM_PCA_FIELD_TESTFREQF4.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_TESTFREQF4.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_TESTFREQCHECKBOXF4 {
            get {
                return Parent.DSDBM_PCA_FIELD_TESTFREQCHECKBOXF4.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_TESTFREQCHECKBOXF4.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// This input level is text, unlike the int DSDBM_PCA_FIELD_FETUNESIGINPUTLVL above. Any
        /// parsing into a number happens outside this row.
        /// </summary>
        public string DSDBM_PCA_FIELD_RECEIVERSIGINPUTLVL {
            get {
                return Parent.DSDBM_PCA_FIELD_RECEIVERSIGINPUTLVL.get_ValueStringUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RECEIVERSIGINPUTLVL.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The RX test frequencies F0 to F4 are strings, each followed by an int checkbox. Code
        /// that moves values between these and the int TESTFREQ columns must convert, because the
        /// types differ.
        /// </summary>
        public string DSDBM_PCA_FIELD_RXTESTFREQF0 {
            get {
                return Parent.DSDBM_PCA_FIELD_RXTESTFREQF0.get_ValueStringUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RXTESTFREQF0.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The RX checkbox is an int with no range limit imposed here, like the other checkbox
        /// columns.
        /// </summary>
        public int DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF0 {
            get {
                return Parent.DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF0.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF0.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// RX F1 pair: a string value followed by its int checkbox.
        /// </summary>
        public string DSDBM_PCA_FIELD_RXTESTFREQF1 {
            get {
                return Parent.DSDBM_PCA_FIELD_RXTESTFREQF1.get_ValueStringUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RXTESTFREQF1.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF1 {
            get {
                return Parent.DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF1.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF1.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// RX F2 pair, in the same string-then-int layout.
        /// </summary>
        public string DSDBM_PCA_FIELD_RXTESTFREQF2 {
            get {
                return Parent.DSDBM_PCA_FIELD_RXTESTFREQF2.get_ValueStringUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RXTESTFREQF2.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF2 {
            get {
                return Parent.DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF2.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF2.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// RX F3 pair.
        /// </summary>
        public string DSDBM_PCA_FIELD_RXTESTFREQF3 {
            get {
                return Parent.DSDBM_PCA_FIELD_RXTESTFREQF3.get_ValueStringUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RXTESTFREQF3.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF3 {
            get {
                return Parent.DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF3.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF3.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// RX F4 closes the five RX test frequency pairs.
        /// </summary>
        public string DSDBM_PCA_FIELD_RXTESTFREQF4 {
            get {
                return Parent.DSDBM_PCA_FIELD_RXTESTFREQF4.get_ValueStringUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RXTESTFREQF4.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF4 {
            get {
                return Parent.DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF4.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RXTESTFREQCHECKBOXF4.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// A single int column for one measurement tied to F0. There are no matching columns for F1
        /// to F4 in this row.
        /// </summary>
        public int DSDBM_PCA_FIELD_RSSIMEASUREMENTATF0 {
            get {
                return Parent.DSDBM_PCA_FIELD_RSSIMEASUREMENTATF0.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RSSIMEASUREMENTATF0.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// One AGC test frequency per record, stored as an int. It is separate from the string test
        /// frequency columns.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCTESTFREQ {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCTESTFREQ.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCTESTFREQ.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Ten AGC power level pairs, 0 to 9, begin here. Unlike the test frequency pairs, each
        /// pair lists its checkbox column before its level column. Both are ints with no range
        /// check in this row.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX0 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX0.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX0.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Level 0 pairs with checkbox 0 above. The two are read and written independently.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVL0 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVL0.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVL0.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Pair 1, in the same checkbox-then-level order as pair 0.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX1 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX1.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX1.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_AGCPWRLVL1 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVL1.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVL1.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Pair 2.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX2 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX2.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX2.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_AGCPWRLVL2 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVL2.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVL2.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Pair 3.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX3 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX3.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX3.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_AGCPWRLVL3 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVL3.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVL3.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Pair 4.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX4 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX4.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX4.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_AGCPWRLVL4 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVL4.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVL4.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Pair 5.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX5 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX5.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX5.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_AGCPWRLVL5 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVL5.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVL5.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Pair 6.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX6 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX6.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX6.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_AGCPWRLVL6 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVL6.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVL6.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Pair 7.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX7 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX7.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX7.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_AGCPWRLVL7 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVL7.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVL7.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Pair 8.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX8 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX8.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX8.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_AGCPWRLVL8 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVL8.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVL8.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Pair 9, the last AGC power level pair, followed by its level column.
        /// </summary>
        public int DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX9 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX9.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVLCHECKBOX9.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        public int DSDBM_PCA_FIELD_AGCPWRLVL9 {
            get {
                return Parent.DSDBM_PCA_FIELD_AGCPWRLVL9.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_AGCPWRLVL9.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Six int columns, A to F, sit beside the VLong DSDBM_MUTE_NOISE_CAL_PTS list. This row
        /// does not copy between them, so the list and these scalars can disagree unless a caller
        /// syncs them.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_A {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_A.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_A.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Letter B of the six mute noise scalars; an independent int column.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_B {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_B.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_B.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Letter C.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_C {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_C.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_C.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Letter D.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_D {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_D.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_D.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Letter E.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_E {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_E.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_E.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Letter F, the last of the six mute noise scalars.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_F {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_F.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_MUTE_NOISE_CAL_PTS_F.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The mute test frequency is text, while the AGC test frequency above is an int.
        /// </summary>
        public string DSDBM_PCA_FIELD_MUTETESTFREQ {
            get {
                return Parent.DSDBM_PCA_FIELD_MUTETESTFREQ.get_ValueStringUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_MUTETESTFREQ.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// This text column and the int DSDBM_RSSI_RECEIVER_GAIN_FACTOR above hold values in
        /// separate storage. Setting either through this row leaves the other as it was.
        /// </summary>
        public string DSDBM_PCA_FIELD_RSSIRECEIVERGAINFACTOR {
            get {
                return Parent.DSDBM_PCA_FIELD_RSSIRECEIVERGAINFACTOR.get_ValueStringUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RSSIRECEIVERGAINFACTOR.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Text counterpart of the int DSDBM_RSSI_PIN_SWITCH_GAIN_FACTOR, stored independently.
        /// </summary>
        public string DSDBM_PCA_FIELD_RSSIPINSWITCHGAINFACTOR {
            get {
                return Parent.DSDBM_PCA_FIELD_RSSIPINSWITCHGAINFACTOR.get_ValueStringUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_RSSIPINSWITCHGAINFACTOR.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Three int squelch thresholds, A to C, stand beside the list column
        /// DSDBM_SQUELCH_THRESHOLDS. They are kept in separate columns.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_SQUELCH_THRESHOLDSA {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_SQUELCH_THRESHOLDSA.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_SQUELCH_THRESHOLDSA.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Threshold B; independent of A and C.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_SQUELCH_THRESHOLDSB {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_SQUELCH_THRESHOLDSB.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_SQUELCH_THRESHOLDSB.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Threshold C, the last of the three.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_SQUELCH_THRESHOLDSC {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_SQUELCH_THRESHOLDSC.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_SQUELCH_THRESHOLDSC.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Busy opening points A to C as ints, alongside the list column
        /// DSDBM_RSSI_BUSY_OPENING_POINTS.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_RSSI_BUSY_OPENING_POINTSA {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_OPENING_POINTSA.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_OPENING_POINTSA.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Opening point B.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_RSSI_BUSY_OPENING_POINTSB {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_OPENING_POINTSB.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_OPENING_POINTSB.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Opening point C.
        /// </summary>
        public int DSDBM_PCA_FIELD_DB_RSSI_BUSY_OPENING_POINTSC {
            get {
                return Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_OPENING_POINTSC.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_OPENING_POINTSC.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// These three columns are stored as ints but exposed as pcapps_rssiBusyHystereses_t. The
        /// getter casts the stored number to that type, and the setter casts the caller's value
        /// back to int before storing it.
        /// </summary>
        public pcapps_rssiBusyHystereses_t DSDBM_PCA_FIELD_DB_RSSI_BUSY_HYSTERESESA {
            get {
                // Worked example: if the column holds 2 for this record, the getter returns
                // (pcapps_rssiBusyHystereses_t)2. The row adds no check that the stored number
                // matches a named value of that type, so it passes whatever number is stored.
                return ((pcapps_rssiBusyHystereses_t)(Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_HYSTERESESA.get_ValueLongUnsafe(RecordNumber)));
            }
            set {
                // The (int) cast writes the value's underlying number. A set followed by a get on
                // the same record returns a value with the same underlying number.
                Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_HYSTERESESA.set_ValueLongUnsafe(RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Hysteresis B uses the same int-backed cast in both directions.
        /// </summary>
        public pcapps_rssiBusyHystereses_t DSDBM_PCA_FIELD_DB_RSSI_BUSY_HYSTERESESB {
            get {
                return ((pcapps_rssiBusyHystereses_t)(Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_HYSTERESESB.get_ValueLongUnsafe(RecordNumber)));
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_HYSTERESESB.set_ValueLongUnsafe(RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Hysteresis C, the last of the three typed columns. It uses the same casts as A and B.
        /// </summary>
        public pcapps_rssiBusyHystereses_t DSDBM_PCA_FIELD_DB_RSSI_BUSY_HYSTERESESC {
            get {
                return ((pcapps_rssiBusyHystereses_t)(Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_HYSTERESESC.get_ValueLongUnsafe(RecordNumber)));
            }
            set {
                Parent.DSDBM_PCA_FIELD_DB_RSSI_BUSY_HYSTERESESC.set_ValueLongUnsafe(RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Seven GENERATE columns, from here to the end, are plain ints per record. The row only
        /// stores and returns the number and adds no logic beyond the forwarding call.
        /// </summary>
        public int DSDBM_PCA_FIELD_GENERATERXFETUNECALFREQPTSTABLE {
            get {
                return Parent.DSDBM_PCA_FIELD_GENERATERXFETUNECALFREQPTSTABLE.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_GENERATERXFETUNECALFREQPTSTABLE.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The BPF settings flag is separate from the frequency point table flag above.
        /// </summary>
        public int DSDBM_PCA_FIELD_GENERATERXFETUNEBPFSETTINGS {
            get {
                return Parent.DSDBM_PCA_FIELD_GENERATERXFETUNEBPFSETTINGS.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_GENERATERXFETUNEBPFSETTINGS.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The RSSI frequency points flag.
        /// </summary>
        public int DSDBM_PCA_FIELD_GENERATERSSICALFREQPTS {
            get {
                return Parent.DSDBM_PCA_FIELD_GENERATERSSICALFREQPTS.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_GENERATERSSICALFREQPTS.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The RSSI delta gain flag; its own column, not tied to the RSSI frequency points flag.
        /// </summary>
        public int DSDBM_PCA_FIELD_GENERATERSSIDELTAGAINVALUES {
            get {
                return Parent.DSDBM_PCA_FIELD_GENERATERSSIDELTAGAINVALUES.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_GENERATERSSIDELTAGAINVALUES.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The AGC delta gain flag.
        /// </summary>
        public int DSDBM_PCA_FIELD_GENERATEAGCDELTAGAINVALUES {
            get {
                return Parent.DSDBM_PCA_FIELD_GENERATEAGCDELTAGAINVALUES.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_GENERATEAGCDELTAGAINVALUES.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The mute noise readings flag.
        /// </summary>
        public int DSDBM_PCA_FIELD_GENERATEMUTENOISEREADINGS {
            get {
                return Parent.DSDBM_PCA_FIELD_GENERATEMUTENOISEREADINGS.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_GENERATEMUTENOISEREADINGS.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The AGC voltage points flag, the last column in this row. Like every other property, it
        /// reads and writes only the record given by RecordNumber.
        /// </summary>
        public int DSDBM_PCA_FIELD_GENERATEAGCVOLTAGECALPTS {
            get {
                return Parent.DSDBM_PCA_FIELD_GENERATEAGCVOLTAGECALPTS.get_ValueLongUnsafe(RecordNumber);
            }
            set {
                Parent.DSDBM_PCA_FIELD_GENERATEAGCVOLTAGECALPTS.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
    }
}
