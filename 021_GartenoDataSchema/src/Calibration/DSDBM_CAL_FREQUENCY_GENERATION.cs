/*
 * Binds a fixed set of named fields of one schema item, whose rows are
 * DSDBM_CAL_FREQUENCY_GENERATIONRow, to public readonly IdbField handles so callers reach each
 * field through a member instead of a string. All the work happens in the constructor. The base
 * class is built from the number 43 and the given partition, and then each handle is filled by an
 * inherited GetField lookup on a literal name. Because the handles are readonly, each instance
 * resolves its fields once and keeps them for its lifetime. The handles fall into plain DB_
 * entries and a PCA_FIELD group whose lookup names mostly carry numeric suffixes.
 */
using Types;

namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// Calibrated frequency generation
    /// </summary>
    public class DSDBM_CAL_FREQUENCY_GENERATION : DataSchemaItem<DSDBM_CAL_FREQUENCY_GENERATIONRow>
    {
        /// <summary>
        /// Each handle is bound by the string passed to GetField, not by the member name. This one
        /// is looked up as DB_TX_TCXO, so renaming the member changes nothing that is read, while
        /// editing the string changes which field it holds.
        /// </summary>
        public readonly IdbField DSDBM_TX_TCXO_OFFSET;

        public readonly IdbField DSDBM_RX_TCXO_OFFSET;

        public readonly IdbField DSDBM_VCXO_OFFSET_CAL_PTS;

        public readonly IdbField DSDBM_VCO_FREQ_CAL_PTS;

        /// <summary>
        /// The member names read DEFAULTK_VCXO and DEFAULTK_VCO, but the keys used are
        /// DB_KVCXO_SANITY_CHECK_VALS and DB_KVCO_SANITY_CHECK_VALS, so a search for the schema key
        /// by member name will not find it.
        /// </summary>
        public readonly IdbField DSDBM_DEFAULTK_VCXO_SANITY_CHECK_VALS;
        public readonly IdbField DSDBM_DEFAULTK_VCO_SANITY_CHECK_VALS;

        /// <summary>
        /// M1NUMERATOR has no underscore before NUMERATOR, matching its key DB_M1NUMERATOR, while
        /// the next two use DB_M2_NUMERATOR and DB_CALIBRATED_M3_NUMERATOR. Keep each spelling
        /// exactly as it is when matching against the schema.
        /// </summary>
        public readonly IdbField DSDBM_M1NUMERATOR;

        public readonly IdbField DSDBM_M2_NUMERATOR;

        public readonly IdbField DSDBM_CALIBRATED_M3_NUMERATOR;

        public readonly IdbField DSDBM_DEFAULT_M1_SCALAR;

        public readonly IdbField DSDBM_DEFAULT_M2_SCALAR;

        public readonly IdbField DSDBM_DEFAULT_M3_SCALAR;

        /// <summary>
        /// The key for this handle is DB_HI/_LO_SIDE_INJECTION, with a slash and an underscore, and
        /// the lookup uses it verbatim, so the member's plain HI_LO form cannot be used to find it.
        /// </summary>
        public readonly IdbField DSDBM_HI_LO_SIDE_INJECTION;

        public readonly IdbField DSDBM_TCXO;

        public readonly IdbField DSDBM_RX_REFERENCE_FREQUENCY;

        public readonly IdbField DSDBM_IF_FREQUENCY;

        public readonly IdbField DSDBM_PRESCALER;

        public readonly IdbField DSDBM_N2;

        public readonly IdbField DSDBM_R2;

        public readonly IdbField DSDBM_TOP_BAND_FREQUENCY;

        public readonly IdbField DSDBM_BOTTOM_BAND_FREQUENCY;

        public readonly IdbField DSDBM_FE_AGC_SWITCHING_ENABLED;

        public readonly IdbField DSDBM_TCXO_CAL_VERIFICATION_FACTOR;

        public readonly IdbField DSDBM_TX_REFERENCE_FREQUENCY;

        /// <summary>
        /// CAL_TX_TCXO and CAL_RX_TCXO are keys separate from DB_TX_TCXO and DB_RX_TCXO bound
        /// above, so the class exposes two distinct handles for each side.
        /// </summary>
        public readonly IdbField DSDBM_PCA_FIELD_CAL_TX_TCXO;
        public readonly IdbField DSDBM_PCA_FIELD_CAL_RX_TCXO;
        /// <summary>
        /// Five numbered VCXO offset keys, with suffixes 0 through 4, sit beside the single
        /// DB_VCXO_OFFSET_CAL_PTS handle. Adding a point means adding both a member here and a
        /// matching GetField line in the constructor.
        /// </summary>
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_0;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_1;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_2;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_3;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_4;
        /// <summary>
        /// Nine VCO frequency keys run from suffix 0 to 8, zero-based like the offset points.
        /// </summary>
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_0;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_1;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_2;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_3;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_4;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_5;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_6;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_7;
        public readonly IdbField DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_8;
        /// <summary>
        /// The sanity-check keys are numbered from 1, not 0: four for KVCXO (1 to 4) and eight for
        /// KVCO (1 to 8). An index from a zero-based loop needs shifting by one to build these
        /// names.
        /// </summary>
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_1;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_2;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_3;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_4;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_1;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_2;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_3;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_4;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_5;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_6;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_7;
        public readonly IdbField DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_8;
        /// <summary>
        /// Unlike the other keys, this one is looked up as Band_t9k_cal, in mixed case and without
        /// a DB_ or CAL_ prefix.
        /// </summary>
        public readonly IdbField DSDBM_PCA_FIELD_BAND_T9K;

        /// <summary>
        /// The base constructor runs with 43 and the partition before this body, so every GetField
        /// call below works against whatever state it sets up.
        /// </summary>
        public DSDBM_CAL_FREQUENCY_GENERATION(IdbPartition partition) : base(43, partition)
	    {
            // Each assignment pairs one member with one literal key. Because the members are
            // readonly, this body is the only place a handle can be set, and a member left out
            // here would stay null.
            DSDBM_TX_TCXO_OFFSET = GetField("DB_TX_TCXO");
            DSDBM_RX_TCXO_OFFSET = GetField("DB_RX_TCXO");
            DSDBM_VCXO_OFFSET_CAL_PTS = GetField("DB_VCXO_OFFSET_CAL_PTS");
            DSDBM_VCO_FREQ_CAL_PTS = GetField("DB_VCO_FREQ_CAL_PTS");
            DSDBM_DEFAULTK_VCXO_SANITY_CHECK_VALS = GetField("DB_KVCXO_SANITY_CHECK_VALS");
            DSDBM_DEFAULTK_VCO_SANITY_CHECK_VALS = GetField("DB_KVCO_SANITY_CHECK_VALS");
            DSDBM_M1NUMERATOR = GetField("DB_M1NUMERATOR");
            DSDBM_M2_NUMERATOR = GetField("DB_M2_NUMERATOR");
            DSDBM_CALIBRATED_M3_NUMERATOR = GetField("DB_CALIBRATED_M3_NUMERATOR");
            DSDBM_DEFAULT_M1_SCALAR = GetField("DB_DEFAULT_M1_SCALAR");
            DSDBM_DEFAULT_M2_SCALAR = GetField("DB_DEFAULT_M2_SCALAR");
            DSDBM_DEFAULT_M3_SCALAR = GetField("DB_DEFAULT_M3_SCALAR");
            DSDBM_HI_LO_SIDE_INJECTION = GetField("DB_HI/_LO_SIDE_INJECTION");
            DSDBM_TCXO = GetField("DB_TCXO");
            DSDBM_RX_REFERENCE_FREQUENCY = GetField("DB_RX_REFERENCE_FREQUENCY");
            DSDBM_IF_FREQUENCY = GetField("DB_IF_FREQUENCY");
            DSDBM_PRESCALER = GetField("DB_PRESCALER");
            DSDBM_N2 = GetField("DB_N2");
            DSDBM_R2 = GetField("DB_R2");
            DSDBM_TOP_BAND_FREQUENCY = GetField("DB_TOP_BAND_FREQUENCY");
            DSDBM_BOTTOM_BAND_FREQUENCY = GetField("DB_BOTTOM_BAND_FREQUENCY");
            DSDBM_FE_AGC_SWITCHING_ENABLED = GetField("DB_FE_AGC_SWITCHING_ENABLED");
            DSDBM_TCXO_CAL_VERIFICATION_FACTOR = GetField("DB_TCXO_CAL_VERIFICATION_FACTOR");
            DSDBM_TX_REFERENCE_FREQUENCY = GetField("DB_TX_REFERENCE_FREQUENCY");
            DSDBM_PCA_FIELD_CAL_TX_TCXO = GetField("CAL_TX_TCXO");
            DSDBM_PCA_FIELD_CAL_RX_TCXO = GetField("CAL_RX_TCXO");
            DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_0 = GetField("DB_VCXO_OFFSET_CAL_PTS_0");
            DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_1 = GetField("DB_VCXO_OFFSET_CAL_PTS_1");
            DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_2 = GetField("DB_VCXO_OFFSET_CAL_PTS_2");
            DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_3 = GetField("DB_VCXO_OFFSET_CAL_PTS_3");
            DSDBM_PCA_FIELD_DB_VCXO_OFFSET_CAL_PTS_4 = GetField("DB_VCXO_OFFSET_CAL_PTS_4");
            DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_0 = GetField("DB_VCO_FREQ_CAL_PTS_0");
            DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_1 = GetField("DB_VCO_FREQ_CAL_PTS_1");
            DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_2 = GetField("DB_VCO_FREQ_CAL_PTS_2");
            DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_3 = GetField("DB_VCO_FREQ_CAL_PTS_3");
            DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_4 = GetField("DB_VCO_FREQ_CAL_PTS_4");
            DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_5 = GetField("DB_VCO_FREQ_CAL_PTS_5");
            DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_6 = GetField("DB_VCO_FREQ_CAL_PTS_6");
            DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_7 = GetField("DB_VCO_FREQ_CAL_PTS_7");
            DSDBM_PCA_FIELD_DB_VCO_FREQ_CAL_PTS_8 = GetField("DB_VCO_FREQ_CAL_PTS_8");
            DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_1 = GetField("DB_KVCXO_SANITY_CHECK_VALS_1");
            DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_2 = GetField("DB_KVCXO_SANITY_CHECK_VALS_2");
            DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_3 = GetField("DB_KVCXO_SANITY_CHECK_VALS_3");
            DSDBM_PCA_FIELD_DB_KVCXO_SANITY_CHECK_VALS_4 = GetField("DB_KVCXO_SANITY_CHECK_VALS_4");
            DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_1 = GetField("DB_KVCO_SANITY_CHECK_VALS_1");
            DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_2 = GetField("DB_KVCO_SANITY_CHECK_VALS_2");
            DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_3 = GetField("DB_KVCO_SANITY_CHECK_VALS_3");
            DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_4 = GetField("DB_KVCO_SANITY_CHECK_VALS_4");
            DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_5 = GetField("DB_KVCO_SANITY_CHECK_VALS_5");
            DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_6 = GetField("DB_KVCO_SANITY_CHECK_VALS_6");
            DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_7 = GetField("DB_KVCO_SANITY_CHECK_VALS_7");
            DSDBM_PCA_FIELD_DB_KVCO_SANITY_CHECK_VALS_8 = GetField("DB_KVCO_SANITY_CHECK_VALS_8");
            // This is the last binding. Any new member declared above needs its own line in this
            // body, or it is never set.
            DSDBM_PCA_FIELD_BAND_T9K = GetField("Band_t9k_cal");
	    }
    }
}
