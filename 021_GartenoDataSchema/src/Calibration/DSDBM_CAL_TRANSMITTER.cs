/*
 * Binds named handles for the fields of a transmitter calibration table. The constructor passes
 * the partition and the number 41 to the DataSchemaItem base, then asks the base for one field
 * handle per literal string through GetField and stores each result in a public readonly member.
 * Callers use these members to reach fields without repeating the strings. Eight members bind
 * names such as DB_FINAL_BIAS1 and DB_TX_TEMP_THRESHOLDS; the rest bind letter-, index- or
 * level-suffixed names and a few single settings. How a name is resolved, including a name the
 * partition lacks, is decided by the base class.
 */
namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// The base is typed by DSDBM_CAL_TRANSMITTERRow; this class adds no methods of its own, only
    /// the field handles it looks up once at construction.
    /// </summary>
    public class DSDBM_CAL_TRANSMITTER : DataSchemaItem<DSDBM_CAL_TRANSMITTERRow>
    {
        #region Public Fields
        /// <summary>
        /// Each handle is readonly, so only the constructor can set it. All 109 members are
        /// assigned there exactly once, and none can be replaced afterwards.
        /// </summary>
        public readonly Types.IdbField DSDBM_FINAL_BIAS1;
        public readonly Types.IdbField DSDBM_FINAL_BIAS2;
        /// <summary>
        /// The member name and the bound string differ here: this handle is bound to
        /// "DB_TX_DRIVER_BIAS_LIMIT_5_POINTS". Search the schema by the string in the constructor,
        /// not by the member name.
        /// </summary>
        public readonly Types.IdbField DSDBM_TX_DRIVER_BIAS_LIMIT_VS_FREQ;
        public readonly Types.IdbField DSDBM_TX_FREQUENCY_CAL_PTS;
        /// <summary>
        /// The member is spelled FOWARD, while the string it binds is "DB_FORWARD_POWER_CAL_PTS".
        /// Renaming the member changes no lookup; editing the string does.
        /// </summary>
        public readonly Types.IdbField DSDBM_FOWARD_POWER_CAL_PTS;
        public readonly Types.IdbField DSDBM_REVERSE_POWER_VSWR;
        public readonly Types.IdbField DSDBM_POWER_LEVELSQRT;
        public readonly Types.IdbField DSDBM_TX_TEMPERATURE_THRESHOLDS;

        /// <summary>
        /// Every member from here on carries the PCA_FIELD infix, which never appears in any bound
        /// string. The strings mix DB_-prefixed names with mixed-case names such as
        /// "Bias1StandbyCurrent".
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1STANDBYCURRENT;
        public readonly Types.IdbField DSDBM_PCA_FIELD_SETBIAS1STANDBYCURRENT;
        /// <summary>
        /// Bias 1 is laid out as letters A to D. Each letter has four handles: the DB_FINAL_BIAS1
        /// letter entry, a TargetCurrent, a DACSlider and a CurrentValue.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FINAL_BIAS1A;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1TARGETCURRENTA;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1DACSLIDERA;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1CURRENTVALUEA;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FINAL_BIAS1B;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1TARGETCURRENTB;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1DACSLIDERB;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1CURRENTVALUEB;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FINAL_BIAS1C;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1TARGETCURRENTC;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1DACSLIDERC;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1CURRENTVALUEC;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FINAL_BIAS1D;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1TARGETCURRENTD;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1DACSLIDERD;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS1CURRENTVALUED;
        /// <summary>
        /// Letter E has no TargetCurrent, DACSlider or CurrentValue handle, so a per-letter loop
        /// over those three kinds must stop at D or treat E on its own.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FINAL_BIAS1E;
        /// <summary>
        /// Bias 2 mirrors the bias 1 block member for member: standby and set-standby current, then
        /// letters A–D with four handles each, then E alone.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2STANDBYCURRENT;
        public readonly Types.IdbField DSDBM_PCA_FIELD_SETBIAS2STANDBYCURRENT;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FINAL_BIAS2A;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2TARGETCURRENTA;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2DACSLIDERA;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2CURRENTVALUEA;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FINAL_BIAS2B;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2TARGETCURRENTB;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2DACSLIDERB;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2CURRENTVALUEB;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FINAL_BIAS2C;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2TARGETCURRENTC;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2DACSLIDERC;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2CURRENTVALUEC;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FINAL_BIAS2D;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2TARGETCURRENTD;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2DACSLIDERD;
        public readonly Types.IdbField DSDBM_PCA_FIELD_BIAS2CURRENTVALUED;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FINAL_BIAS2E;
        /// <summary>
        /// Five per-point limits, F0 to F4, plus one MAX. Their _CUR_VAL partners further down
        /// exist for F0–F4 only, so MAX has no current-value handle.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F1;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F2;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F3;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F4;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_MAX;
        /// <summary>
        /// The clamp targets run F0–F4 like the driver bias limits, giving five entries with no MAX
        /// counterpart.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F0;
        public readonly Types.IdbField DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F1;
        public readonly Types.IdbField DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F2;
        public readonly Types.IdbField DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F3;
        public readonly Types.IdbField DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F4;
        /// <summary>
        /// Single-valued driver bias settings for standby, target and current value, with no
        /// per-point split.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXDRIVERBIASSTANDBYCURRENT;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXDRIVERBIASTARGETCURRENT;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXDRIVERBIASCURRENTVALUE;
        /// <summary>
        /// The unsuffixed TxDriverBias sits beside five numbered variants 0–4. All six are bound,
        /// so callers can address the unsuffixed field and each numbered one separately.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXDRIVERBIAS;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXDRIVERBIAS0;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXDRIVERBIAS1;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXDRIVERBIAS2;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXDRIVERBIAS3;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXDRIVERBIAS4;
        /// <summary>
        /// Current values for the F0–F4 driver bias limits. Index n here lines up with
        /// DB_TX_DRIVER_BIAS_LIMIT_Fn above by naming alone; no code links the two.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL;
        /// <summary>
        /// Frequency calibration points use lowercase a–e in the strings and uppercase A–E in the
        /// member names, giving five entries, the same count as the F0–F4 groups.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSA;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSB;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSC;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSD;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSE;
        /// <summary>
        /// Forward power calibration points are numbered 0–3, four entries, one fewer than the five
        /// frequency point entries.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_0;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_1;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_2;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_3;
        /// <summary>
        /// Five checkbox handles, F0 to F4, each paired by index with a TxPwrf handle below.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRCHECKBOXF0;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRCHECKBOXF1;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRCHECKBOXF2;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRCHECKBOXF3;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRCHECKBOXF4;
        /// <summary>
        /// These strings use lowercase f ("TxPwrf0"), while the checkbox strings above use
        /// uppercase F ("TxPwrCheckBoxF0"). Each string is passed exactly as written.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRF0;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRF1;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRF2;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRF3;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRF4;
        /// <summary>
        /// Power levels use four suffixes, VL, L, M and H. Each level has a target, a DACSlider and
        /// a current value, twelve handles in all.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRTARGETPWRVL;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRTARGETPWRL;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRTARGETPWRM;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRTARGETPWRH;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRDACSLIDERVL;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRDACSLIDERL;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRDACSLIDERM;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRDACSLIDERH;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRCURRENTVALVL;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRCURRENTVALL;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRCURRENTVALM;
        public readonly Types.IdbField DSDBM_PCA_FIELD_TXPWRCURRENTVALH;
        /// <summary>
        /// Four temperature thresholds, numbered 0–3, bound alongside the DB_TX_TEMP_THRESHOLDS
        /// handle near the top.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_0;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_1;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_2;
        public readonly Types.IdbField DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_3;
        /// <summary>
        /// Stand-alone settings with no index, letter or level suffix.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_TCXOFREQUENCY;
        public readonly Types.IdbField DSDBM_PCA_FIELD_GENERATEINSTRUCTIONS;
        /// <summary>
        /// The two GenerateInstructions strings differ only by the Tx9000 suffix, and both are
        /// bound unconditionally.
        /// </summary>
        public readonly Types.IdbField DSDBM_PCA_FIELD_GENERATEINSTRUCTIONSTX9000;
        #endregion
        #region Constructors
        /// <summary>
        /// The number 41 and the partition go straight to the base constructor. Because C# runs the
        /// base constructor before this body, the base is set up before the first GetField call
        /// here.
        /// </summary>
        public DSDBM_CAL_TRANSMITTER(Types.IdbPartition partition) : base(41, partition)
        {
            // Each assignment calls GetField with a literal string and keeps its result. None of
            // the results is checked, so each member holds exactly what GetField returned.
            this.DSDBM_FINAL_BIAS1 = base.GetField("DB_FINAL_BIAS1");
            this.DSDBM_FINAL_BIAS2 = base.GetField("DB_FINAL_BIAS2");
            // The string ends in 5_POINTS, while the member name says VS_FREQ; both refer to this
            // one handle.
            this.DSDBM_TX_DRIVER_BIAS_LIMIT_VS_FREQ = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_5_POINTS");
            this.DSDBM_TX_FREQUENCY_CAL_PTS = base.GetField("DB_SET_OF_FREQUENCY_CAL_PTS");
            this.DSDBM_FOWARD_POWER_CAL_PTS = base.GetField("DB_FORWARD_POWER_CAL_PTS");
            this.DSDBM_REVERSE_POWER_VSWR = base.GetField("DB_REVERSE_POWER_VSWR");
            this.DSDBM_POWER_LEVELSQRT = base.GetField("DB_POWER_LEVELSQRT");
            this.DSDBM_TX_TEMPERATURE_THRESHOLDS = base.GetField("DB_TX_TEMP_THRESHOLDS");
            // The assignments follow the field declarations in the same order. Adding a handle
            // means one declaration and one assignment at matching positions.
            this.DSDBM_PCA_FIELD_BIAS1STANDBYCURRENT = base.GetField("Bias1StandbyCurrent");
            this.DSDBM_PCA_FIELD_SETBIAS1STANDBYCURRENT = base.GetField("SetBias1StandbyCurrent");
            this.DSDBM_PCA_FIELD_DB_FINAL_BIAS1A = base.GetField("DB_FINAL_BIAS1a");
            this.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTA = base.GetField("Bias1TargetCurrentA");
            this.DSDBM_PCA_FIELD_BIAS1DACSLIDERA = base.GetField("Bias1DACSliderA");
            this.DSDBM_PCA_FIELD_BIAS1CURRENTVALUEA = base.GetField("Bias1CurrentValueA");
            this.DSDBM_PCA_FIELD_DB_FINAL_BIAS1B = base.GetField("DB_FINAL_BIAS1b");
            this.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTB = base.GetField("Bias1TargetCurrentB");
            this.DSDBM_PCA_FIELD_BIAS1DACSLIDERB = base.GetField("Bias1DACSliderB");
            this.DSDBM_PCA_FIELD_BIAS1CURRENTVALUEB = base.GetField("Bias1CurrentValueB");
            this.DSDBM_PCA_FIELD_DB_FINAL_BIAS1C = base.GetField("DB_FINAL_BIAS1c");
            this.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTC = base.GetField("Bias1TargetCurrentC");
            this.DSDBM_PCA_FIELD_BIAS1DACSLIDERC = base.GetField("Bias1DACSliderC");
            this.DSDBM_PCA_FIELD_BIAS1CURRENTVALUEC = base.GetField("Bias1CurrentValueC");
            this.DSDBM_PCA_FIELD_DB_FINAL_BIAS1D = base.GetField("DB_FINAL_BIAS1d");
            this.DSDBM_PCA_FIELD_BIAS1TARGETCURRENTD = base.GetField("Bias1TargetCurrentD");
            this.DSDBM_PCA_FIELD_BIAS1DACSLIDERD = base.GetField("Bias1DACSliderD");
            this.DSDBM_PCA_FIELD_BIAS1CURRENTVALUED = base.GetField("Bias1CurrentValueD");
            // Last bias 1 entry: letter e, bound without the three companion handles that A–D
            // have.
            this.DSDBM_PCA_FIELD_DB_FINAL_BIAS1E = base.GetField("DB_FINAL_BIAS1e");
            this.DSDBM_PCA_FIELD_BIAS2STANDBYCURRENT = base.GetField("Bias2StandbyCurrent");
            this.DSDBM_PCA_FIELD_SETBIAS2STANDBYCURRENT = base.GetField("SetBias2StandbyCurrent");
            this.DSDBM_PCA_FIELD_DB_FINAL_BIAS2A = base.GetField("DB_FINAL_BIAS2a");
            this.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTA = base.GetField("Bias2TargetCurrentA");
            this.DSDBM_PCA_FIELD_BIAS2DACSLIDERA = base.GetField("Bias2DACSliderA");
            this.DSDBM_PCA_FIELD_BIAS2CURRENTVALUEA = base.GetField("Bias2CurrentValueA");
            this.DSDBM_PCA_FIELD_DB_FINAL_BIAS2B = base.GetField("DB_FINAL_BIAS2b");
            this.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTB = base.GetField("Bias2TargetCurrentB");
            this.DSDBM_PCA_FIELD_BIAS2DACSLIDERB = base.GetField("Bias2DACSliderB");
            this.DSDBM_PCA_FIELD_BIAS2CURRENTVALUEB = base.GetField("Bias2CurrentValueB");
            this.DSDBM_PCA_FIELD_DB_FINAL_BIAS2C = base.GetField("DB_FINAL_BIAS2c");
            this.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTC = base.GetField("Bias2TargetCurrentC");
            this.DSDBM_PCA_FIELD_BIAS2DACSLIDERC = base.GetField("Bias2DACSliderC");
            this.DSDBM_PCA_FIELD_BIAS2CURRENTVALUEC = base.GetField("Bias2CurrentValueC");
            this.DSDBM_PCA_FIELD_DB_FINAL_BIAS2D = base.GetField("DB_FINAL_BIAS2d");
            this.DSDBM_PCA_FIELD_BIAS2TARGETCURRENTD = base.GetField("Bias2TargetCurrentD");
            this.DSDBM_PCA_FIELD_BIAS2DACSLIDERD = base.GetField("Bias2DACSliderD");
            this.DSDBM_PCA_FIELD_BIAS2CURRENTVALUED = base.GetField("Bias2CurrentValueD");
            this.DSDBM_PCA_FIELD_DB_FINAL_BIAS2E = base.GetField("DB_FINAL_BIAS2e");
            // Six GetField calls, for F0–F4 and MAX, each with a distinct string.
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0 = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_F0");
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F1 = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_F1");
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F2 = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_F2");
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F3 = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_F3");
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F4 = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_F4");
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_MAX = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_MAX");
            this.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F0 = base.GetField("HPM_CLAMP_TARGET_POWER_F0");
            this.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F1 = base.GetField("HPM_CLAMP_TARGET_POWER_F1");
            this.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F2 = base.GetField("HPM_CLAMP_TARGET_POWER_F2");
            this.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F3 = base.GetField("HPM_CLAMP_TARGET_POWER_F3");
            this.DSDBM_PCA_FIELD_HPM_CLAMP_TARGET_POWER_F4 = base.GetField("HPM_CLAMP_TARGET_POWER_F4");
            this.DSDBM_PCA_FIELD_TXDRIVERBIASSTANDBYCURRENT = base.GetField("TxDriverBiasStandbyCurrent");
            this.DSDBM_PCA_FIELD_TXDRIVERBIASTARGETCURRENT = base.GetField("TxDriverBiasTargetCurrent");
            this.DSDBM_PCA_FIELD_TXDRIVERBIASCURRENTVALUE = base.GetField("TxDriverBiasCurrentValue");
            this.DSDBM_PCA_FIELD_TXDRIVERBIAS = base.GetField("TxDriverBias");
            this.DSDBM_PCA_FIELD_TXDRIVERBIAS0 = base.GetField("TxDriverBias0");
            this.DSDBM_PCA_FIELD_TXDRIVERBIAS1 = base.GetField("TxDriverBias1");
            this.DSDBM_PCA_FIELD_TXDRIVERBIAS2 = base.GetField("TxDriverBias2");
            this.DSDBM_PCA_FIELD_TXDRIVERBIAS3 = base.GetField("TxDriverBias3");
            this.DSDBM_PCA_FIELD_TXDRIVERBIAS4 = base.GetField("TxDriverBias4");
            // These strings are the F0–F4 limit names with _CUR_VAL appended, but neither is built
            // from the other. If a limit string changes, its current-value string must be changed
            // by hand too.
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL");
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL");
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL");
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL");
            this.DSDBM_PCA_FIELD_DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL = base.GetField("DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL");
            // Lowercase letter suffixes a–e, in the same style as "DB_FINAL_BIAS1a" in the bias
            // entries.
            this.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSA = base.GetField("DB_SET_OF_FREQUENCY_CAL_PTSa");
            this.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSB = base.GetField("DB_SET_OF_FREQUENCY_CAL_PTSb");
            this.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSC = base.GetField("DB_SET_OF_FREQUENCY_CAL_PTSc");
            this.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSD = base.GetField("DB_SET_OF_FREQUENCY_CAL_PTSd");
            this.DSDBM_PCA_FIELD_DB_SET_OF_FREQUENCY_CAL_PTSE = base.GetField("DB_SET_OF_FREQUENCY_CAL_PTSe");
            // An underscore precedes the digit here, as in the temperature thresholds, unlike
            // "TxDriverBias0", which has none.
            this.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_0 = base.GetField("DB_FORWARD_POWER_CAL_PTS_0");
            this.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_1 = base.GetField("DB_FORWARD_POWER_CAL_PTS_1");
            this.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_2 = base.GetField("DB_FORWARD_POWER_CAL_PTS_2");
            this.DSDBM_PCA_FIELD_DB_FORWARD_POWER_CAL_PTS_3 = base.GetField("DB_FORWARD_POWER_CAL_PTS_3");
            this.DSDBM_PCA_FIELD_TXPWRCHECKBOXF0 = base.GetField("TxPwrCheckBoxF0");
            this.DSDBM_PCA_FIELD_TXPWRCHECKBOXF1 = base.GetField("TxPwrCheckBoxF1");
            this.DSDBM_PCA_FIELD_TXPWRCHECKBOXF2 = base.GetField("TxPwrCheckBoxF2");
            this.DSDBM_PCA_FIELD_TXPWRCHECKBOXF3 = base.GetField("TxPwrCheckBoxF3");
            this.DSDBM_PCA_FIELD_TXPWRCHECKBOXF4 = base.GetField("TxPwrCheckBoxF4");
            // Lowercase f throughout, "TxPwrf0" to "TxPwrf4", unlike the uppercase F of the
            // checkbox strings just above.
            this.DSDBM_PCA_FIELD_TXPWRF0 = base.GetField("TxPwrf0");
            this.DSDBM_PCA_FIELD_TXPWRF1 = base.GetField("TxPwrf1");
            this.DSDBM_PCA_FIELD_TXPWRF2 = base.GetField("TxPwrf2");
            this.DSDBM_PCA_FIELD_TXPWRF3 = base.GetField("TxPwrf3");
            this.DSDBM_PCA_FIELD_TXPWRF4 = base.GetField("TxPwrf4");
            // Only this target-power string ends in uppercase VL; the next three end in lowercase
            // l, m and h.
            this.DSDBM_PCA_FIELD_TXPWRTARGETPWRVL = base.GetField("TxPwrTargetPwrVL");
            this.DSDBM_PCA_FIELD_TXPWRTARGETPWRL = base.GetField("TxPwrTargetPwrl");
            this.DSDBM_PCA_FIELD_TXPWRTARGETPWRM = base.GetField("TxPwrTargetPwrm");
            this.DSDBM_PCA_FIELD_TXPWRTARGETPWRH = base.GetField("TxPwrTargetPwrh");
            // The slider and current-value strings use uppercase VL, L, M and H throughout.
            this.DSDBM_PCA_FIELD_TXPWRDACSLIDERVL = base.GetField("TxPwrDACSliderVL");
            this.DSDBM_PCA_FIELD_TXPWRDACSLIDERL = base.GetField("TxPwrDACSliderL");
            this.DSDBM_PCA_FIELD_TXPWRDACSLIDERM = base.GetField("TxPwrDACSliderM");
            this.DSDBM_PCA_FIELD_TXPWRDACSLIDERH = base.GetField("TxPwrDACSliderH");
            this.DSDBM_PCA_FIELD_TXPWRCURRENTVALVL = base.GetField("TxPwrCurrentValVL");
            this.DSDBM_PCA_FIELD_TXPWRCURRENTVALL = base.GetField("TxPwrCurrentValL");
            this.DSDBM_PCA_FIELD_TXPWRCURRENTVALM = base.GetField("TxPwrCurrentValM");
            this.DSDBM_PCA_FIELD_TXPWRCURRENTVALH = base.GetField("TxPwrCurrentValH");
            // Four threshold strings, with suffixes _0 to _3.
            this.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_0 = base.GetField("DB_TX_TEMP_THRESHOLDS_0");
            this.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_1 = base.GetField("DB_TX_TEMP_THRESHOLDS_1");
            this.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_2 = base.GetField("DB_TX_TEMP_THRESHOLDS_2");
            this.DSDBM_PCA_FIELD_DB_TX_TEMP_THRESHOLDS_3 = base.GetField("DB_TX_TEMP_THRESHOLDS_3");
            this.DSDBM_PCA_FIELD_TCXOFREQUENCY = base.GetField("TCXOFrequency");
            // After these last two calls the constructor ends with every declared member assigned.
            this.DSDBM_PCA_FIELD_GENERATEINSTRUCTIONS = base.GetField("GenerateInstructions");
            this.DSDBM_PCA_FIELD_GENERATEINSTRUCTIONSTX9000 = base.GetField("GenerateInstructionsTx9000");
        }
        #endregion
    }
}
