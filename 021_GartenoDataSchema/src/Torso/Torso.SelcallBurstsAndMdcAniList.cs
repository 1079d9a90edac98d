using XpaCore;
namespace Garteno.DataSchema.Torso
{
    using Garteno.DataSchema;

	#region Row Classes
	#region DSDBM_SELCALL_ANI_BURSTS
    /// <summary>
    /// Typed view of one record in DSDBM_SELCALL_ANI_BURSTS. The row holds no data of its own. Each
    /// property reads or writes the parent table's column at this row's RecordNumber, so a change
    /// made through one row object is seen by every other row object with the same record number.
    /// </summary>
    public class DSDBM_SELCALL_ANI_BURSTSRow : Row<DSDBM_SELCALL_ANI_BURSTS>
    {
        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID enum:1099]
        /// FFSE reference ID associated with the signaling used
        /// </summary>
        public int DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID { get { return Parent.DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID.set_ValueLongUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_RPT_BURST string:1094]
        /// Defines the Repeating burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_RPT_BURST { get { return Parent.DSDBM_SELCALL_FREE_FORM_RPT_BURST.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_RPT_BURST.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP1 enum:1096]
        /// Gap time between Burst1 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP1 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP1.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP1.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST1 string:1094]
        /// Defines the first burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST1 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST1.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST1.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP2 enum:1096]
        /// Gap time between Burst2 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP2 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP2.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP2.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST2 string:1094]
        /// Defines the second burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST2 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST2.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST2.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP3 enum:1096]
        /// Gap time between Burst3 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP3 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP3.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP3.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST3 string:1094]
        /// Defines the third burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST3 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST3.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST3.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP4 enum:1096]
        /// Gap time between Burst4 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP4 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP4.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP4.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_STATUS_BURST string:1094]
        /// Status Burst to be sent at the end of sequence. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_STATUS_BURST { get { return Parent.DSDBM_SELCALL_FREE_FORM_STATUS_BURST.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_STATUS_BURST.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_SEQUENCE string:1093]
        /// The signalling sequence, using the burst slots. e.g. (RPT/3),1;P1=SL9/0,B2=SL9, or 2(RPT/3).
        /// </summary>
        public string DSDBM_SELCALL_FREE_SEQUENCE { get { return Parent.DSDBM_SELCALL_FREE_SEQUENCE.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_SEQUENCE.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// This column has no summary of its own. It is read and written as a plain int through the
        /// long accessors, with no enum cast, unlike the gap columns.
        /// </summary>
        public int DSDBM_SELCALL_ANI_ID { get { return Parent.DSDBM_SELCALL_ANI_ID.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_ANI_ID.set_ValueLongUnsafe( RecordNumber, value); } }
    }
    /// <summary>
    /// This row type has the same columns as DSDBM_SELCALL_ANI_BURSTSRow, plus
    /// DSDBM_PCA_UPDATE_CHANNELS_FLAG. Keep the two in step when a column is added to one, since
    /// callers may copy values between them property by property.
    /// </summary>
    public class DSDBM_SELCALL_ANI_BURSTS_CURRENTRow : Row<DSDBM_SELCALL_ANI_BURSTS_CURRENT>
    {
        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID enum:1099]
        /// FFSE reference ID associated with the signaling used
        /// </summary>
        public int DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID { get { return Parent.DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID.set_ValueLongUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_RPT_BURST string:1094]
        /// Defines the Repeating burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_RPT_BURST { get { return Parent.DSDBM_SELCALL_FREE_FORM_RPT_BURST.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_RPT_BURST.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP1 enum:1096]
        /// Gap time between Burst1 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP1 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP1.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP1.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST1 string:1094]
        /// Defines the first burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST1 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST1.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST1.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP2 enum:1096]
        /// Gap time between Burst2 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP2 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP2.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP2.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST2 string:1094]
        /// Defines the second burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST2 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST2.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST2.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP3 enum:1096]
        /// Gap time between Burst3 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP3 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP3.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP3.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST3 string:1094]
        /// Defines the third burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST3 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST3.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST3.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP4 enum:1096]
        /// Gap time between Burst4 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP4 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP4.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP4.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_STATUS_BURST string:1094]
        /// Status Burst to be sent at the end of sequence. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_STATUS_BURST { get { return Parent.DSDBM_SELCALL_FREE_FORM_STATUS_BURST.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_STATUS_BURST.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_SEQUENCE string:1093]
        /// The signalling sequence, using the burst slots. e.g. (RPT/3),1;P1=SL9/0,B2=SL9, or 2(RPT/3).
        /// </summary>
        public string DSDBM_SELCALL_FREE_SEQUENCE { get { return Parent.DSDBM_SELCALL_FREE_SEQUENCE.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_SEQUENCE.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_PCA_UPDATE_CHANNELS_FLAG enum:1110]
        /// Always off. Only set by PCA application.
        /// </summary>
        public dsdbm_enable_t DSDBM_PCA_UPDATE_CHANNELS_FLAG { get { return (dsdbm_enable_t)Parent.DSDBM_PCA_UPDATE_CHANNELS_FLAG.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_PCA_UPDATE_CHANNELS_FLAG.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// This is the last column of the current-state row. It is declared after the update flag,
        /// in the same order the table class resolves its fields.
        /// </summary>
        public int DSDBM_SELCALL_ANI_ID { get { return Parent.DSDBM_SELCALL_ANI_ID.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_ANI_ID.set_ValueLongUnsafe( RecordNumber, value); } }
    }
    /// <summary>
    /// Typed view of one record in DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS. Its burst, gap and
    /// sequence columns have the same names and types as the ANI tables, and only the trailing
    /// identifier column differs: DSDBM_SELCALL_AUTOACK_ID in place of DSDBM_SELCALL_ANI_ID.
    /// </summary>
    public class DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTSRow : Row<DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS>
    {
        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID enum:1099]
        /// FFSE reference ID associated with the signaling used
        /// </summary>
        public int DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID { get { return Parent.DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID.set_ValueLongUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_RPT_BURST string:1094]
        /// Defines the Repeating burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_RPT_BURST { get { return Parent.DSDBM_SELCALL_FREE_FORM_RPT_BURST.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_RPT_BURST.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP1 enum:1096]
        /// Gap time between Burst1 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP1 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP1.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP1.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST1 string:1094]
        /// Defines the first burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST1 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST1.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST1.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP2 enum:1096]
        /// Gap time between Burst2 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP2 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP2.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP2.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST2 string:1094]
        /// Defines the second burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST2 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST2.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST2.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP3 enum:1096]
        /// Gap time between Burst3 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP3 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP3.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP3.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST3 string:1094]
        /// Defines the third burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST3 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST3.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST3.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP4 enum:1096]
        /// Gap time between Burst4 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP4 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP4.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP4.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_STATUS_BURST string:1094]
        /// Status Burst to be sent at the end of sequence. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_STATUS_BURST { get { return Parent.DSDBM_SELCALL_FREE_FORM_STATUS_BURST.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_STATUS_BURST.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_SEQUENCE string:1093]
        /// The signalling sequence, using the burst slots. e.g. (RPT/3),1;P1=SL9/0,B2=SL9, or 2(RPT/3).
        /// </summary>
        public string DSDBM_SELCALL_FREE_SEQUENCE { get { return Parent.DSDBM_SELCALL_FREE_SEQUENCE.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_SEQUENCE.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// The identifier here is DSDBM_SELCALL_AUTOACK_ID, not the ANI identifier. Code that
        /// handles both burst kinds must choose the identifier column by table.
        /// </summary>
        public int DSDBM_SELCALL_AUTOACK_ID { get { return Parent.DSDBM_SELCALL_AUTOACK_ID.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_AUTOACK_ID.set_ValueLongUnsafe( RecordNumber, value); } }
    }
    /// <summary>
    /// This is the auto-acknowledge row with the added DSDBM_PCA_UPDATE_CHANNELS_FLAG column.
    /// Otherwise its columns match DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTSRow one for one.
    /// </summary>
    public class DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENTRow : Row<DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT>
    {
        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID enum:1099]
        /// FFSE reference ID associated with the signaling used
        /// </summary>
        public int DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID { get { return Parent.DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID.set_ValueLongUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_RPT_BURST string:1094]
        /// Defines the Repeating burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_RPT_BURST { get { return Parent.DSDBM_SELCALL_FREE_FORM_RPT_BURST.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_RPT_BURST.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP1 enum:1096]
        /// Gap time between Burst1 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP1 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP1.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP1.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST1 string:1094]
        /// Defines the first burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST1 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST1.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST1.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP2 enum:1096]
        /// Gap time between Burst2 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP2 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP2.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP2.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST2 string:1094]
        /// Defines the second burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST2 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST2.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST2.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP3 enum:1096]
        /// Gap time between Burst3 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP3 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP3.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP3.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_BURST3 string:1094]
        /// Defines the third burst in Free Format SelSign. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_BURST3 { get { return Parent.DSDBM_SELCALL_FREE_FORM_BURST3.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_BURST3.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_GAP4 enum:1096]
        /// Gap time between Burst4 and the next burst
        /// </summary>
        public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP4 { get { return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP4.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_GAP4.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_FORM_STATUS_BURST string:1094]
        /// Status Burst to be sent at the end of sequence. #SLnn is waveform slot defined by DSDBM_SELCALL_WAVEFORM_NAME_SLNN
        /// </summary>
        public string DSDBM_SELCALL_FREE_FORM_STATUS_BURST { get { return Parent.DSDBM_SELCALL_FREE_FORM_STATUS_BURST.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_FORM_STATUS_BURST.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_SELCALL_FREE_SEQUENCE string:1093]
        /// The signalling sequence, using the burst slots. e.g. (RPT/3),1;P1=SL9/0,B2=SL9, or 2(RPT/3).
        /// </summary>
        public string DSDBM_SELCALL_FREE_SEQUENCE { get { return Parent.DSDBM_SELCALL_FREE_SEQUENCE.get_ValueStringUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_FREE_SEQUENCE.set_ValueStringUnsafe( RecordNumber, value); } }

        /// <summary>
        /// [DSDBM_PCA_UPDATE_CHANNELS_FLAG enum:1110]
        /// Always off. Only set by PCA application.
        /// </summary>
        public dsdbm_enable_t DSDBM_PCA_UPDATE_CHANNELS_FLAG { get { return (dsdbm_enable_t)Parent.DSDBM_PCA_UPDATE_CHANNELS_FLAG.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_PCA_UPDATE_CHANNELS_FLAG.set_ValueLongUnsafe( RecordNumber, (int)value); } }

        /// <summary>
        /// The identifier column follows the update flag here, matching the field order in
        /// DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT.
        /// </summary>
        public int DSDBM_SELCALL_AUTOACK_ID { get { return Parent.DSDBM_SELCALL_AUTOACK_ID.get_ValueLongUnsafe( RecordNumber); } set { Parent.DSDBM_SELCALL_AUTOACK_ID.set_ValueLongUnsafe( RecordNumber, value); } }
    }
	#endregion
	#region DSDBM_MDC_VIRTUAL_ANILIST
    /// <summary>
    /// The table index attribute ties this row type to its table's entry in _IndexIDs. The other
    /// row types in this file carry no such attribute, so any lookup that relies on it finds only
    /// this one here.
    /// </summary>
    [TableIndex((int)_IndexIDs.DSDBM_MDC_VIRTUAL_ANILIST)]
    public class DSDBM_MDC_VIRTUAL_ANILISTRow : Row<DSDBM_MDC_VIRTUAL_ANILIST>
    {
    }
    #endregion
	#endregion

	#region Tables (AKA DataSchemaItem)
    /// <summary>
    /// Table wrapper for ANI bursts. Each readonly IdbField is resolved once by name in the
    /// constructor, and rows reach their data through these handles.
    /// </summary>
    public class DSDBM_SELCALL_ANI_BURSTS : DataSchemaItem<DSDBM_SELCALL_ANI_BURSTSRow>
        {
            /// <summary>
            /// The gap columns are stored as long values and cast to pcapps_freeFormGapLength_t by
            /// the row. The cast has no range check, so a stored number with no named member comes
            /// back as an unnamed enum value instead of failing.
            /// </summary>
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_RPT_BURST;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP1;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST1;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP2;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST2;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP3;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST3;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP4;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_STATUS_BURST;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_SEQUENCE;
            public readonly Types.IdbField DSDBM_SELCALL_ANI_ID;
            /// <summary>
            /// The number 1077 is passed to the base constructor as the table identifier, along
            /// with the partition that holds the data. Every GetField call below looks up its
            /// column within that table.
            /// </summary>
            public DSDBM_SELCALL_ANI_BURSTS(Types.IdbPartition partition) 
                : base(1077, partition)
            { 
                // All fields must be assigned here, because they are readonly and the row
                // properties dereference them. A name missing from the schema leaves a handle that
                // breaks on first row access, not at this point.
                DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID = GetField("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID");
                DSDBM_SELCALL_FREE_FORM_RPT_BURST = GetField("DSDBM_SELCALL_FREE_FORM_RPT_BURST");
                DSDBM_SELCALL_FREE_FORM_GAP1 = GetField("DSDBM_SELCALL_FREE_FORM_GAP1");
                DSDBM_SELCALL_FREE_FORM_BURST1 = GetField("DSDBM_SELCALL_FREE_FORM_BURST1");
                DSDBM_SELCALL_FREE_FORM_GAP2 = GetField("DSDBM_SELCALL_FREE_FORM_GAP2");
                DSDBM_SELCALL_FREE_FORM_BURST2 = GetField("DSDBM_SELCALL_FREE_FORM_BURST2");
                DSDBM_SELCALL_FREE_FORM_GAP3 = GetField("DSDBM_SELCALL_FREE_FORM_GAP3");
                DSDBM_SELCALL_FREE_FORM_BURST3 = GetField("DSDBM_SELCALL_FREE_FORM_BURST3");
                DSDBM_SELCALL_FREE_FORM_GAP4 = GetField("DSDBM_SELCALL_FREE_FORM_GAP4");
                DSDBM_SELCALL_FREE_FORM_STATUS_BURST = GetField("DSDBM_SELCALL_FREE_FORM_STATUS_BURST");
                DSDBM_SELCALL_FREE_SEQUENCE = GetField("DSDBM_SELCALL_FREE_SEQUENCE");
                // The identifier column is resolved last, mirroring the declaration order above.
                // Keeping the two lists in the same order makes it easy to check that every
                // declared column is fetched.
                DSDBM_SELCALL_ANI_ID = GetField("DSDBM_SELCALL_ANI_ID");
            }
        }

    /// <summary>
    /// This is the current-state ANI table. It has one more field than DSDBM_SELCALL_ANI_BURSTS:
    /// the PCA update flag.
    /// </summary>
    public class DSDBM_SELCALL_ANI_BURSTS_CURRENT : DataSchemaItem<DSDBM_SELCALL_ANI_BURSTS_CURRENTRow>
        {
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_RPT_BURST;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP1;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST1;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP2;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST2;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP3;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST3;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP4;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_STATUS_BURST;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_SEQUENCE;
            /// <summary>
            /// The row exposes this flag as dsdbm_enable_t, cast from the stored long. Its summary
            /// says the flag is set only by the PCA application.
            /// </summary>
            public readonly Types.IdbField DSDBM_PCA_UPDATE_CHANNELS_FLAG;
            public readonly Types.IdbField DSDBM_SELCALL_ANI_ID;
            /// <summary>
            /// The number 1078 is passed here as the table identifier, the one after the 1077
            /// that DSDBM_SELCALL_ANI_BURSTS passes, so this wrapper resolves its columns against
            /// table 1078 in the given partition.
            /// </summary>
            public DSDBM_SELCALL_ANI_BURSTS_CURRENT(Types.IdbPartition partition) 
                : base(1078, partition)
            { 
                DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID = GetField("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID");
                DSDBM_SELCALL_FREE_FORM_RPT_BURST = GetField("DSDBM_SELCALL_FREE_FORM_RPT_BURST");
                DSDBM_SELCALL_FREE_FORM_GAP1 = GetField("DSDBM_SELCALL_FREE_FORM_GAP1");
                DSDBM_SELCALL_FREE_FORM_BURST1 = GetField("DSDBM_SELCALL_FREE_FORM_BURST1");
                DSDBM_SELCALL_FREE_FORM_GAP2 = GetField("DSDBM_SELCALL_FREE_FORM_GAP2");
                DSDBM_SELCALL_FREE_FORM_BURST2 = GetField("DSDBM_SELCALL_FREE_FORM_BURST2");
                DSDBM_SELCALL_FREE_FORM_GAP3 = GetField("DSDBM_SELCALL_FREE_FORM_GAP3");
                DSDBM_SELCALL_FREE_FORM_BURST3 = GetField("DSDBM_SELCALL_FREE_FORM_BURST3");
                DSDBM_SELCALL_FREE_FORM_GAP4 = GetField("DSDBM_SELCALL_FREE_FORM_GAP4");
                DSDBM_SELCALL_FREE_FORM_STATUS_BURST = GetField("DSDBM_SELCALL_FREE_FORM_STATUS_BURST");
                DSDBM_SELCALL_FREE_SEQUENCE = GetField("DSDBM_SELCALL_FREE_SEQUENCE");
                // This name must exist in table 1078 for this wrapper to work.
                // DSDBM_SELCALL_ANI_BURSTS does not fetch it, so adding it there would need the
                // same column.
                DSDBM_PCA_UPDATE_CHANNELS_FLAG = GetField("DSDBM_PCA_UPDATE_CHANNELS_FLAG");
                DSDBM_SELCALL_ANI_ID = GetField("DSDBM_SELCALL_ANI_ID");
            }
        }

    /// <summary>
    /// Table wrapper for auto-acknowledge bursts. It has the same burst layout as the ANI tables,
    /// but is keyed by DSDBM_SELCALL_AUTOACK_ID.
    /// </summary>
    public class DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS : DataSchemaItem<DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTSRow>
        {
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_RPT_BURST;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP1;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST1;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP2;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST2;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP3;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST3;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP4;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_STATUS_BURST;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_SEQUENCE;
            public readonly Types.IdbField DSDBM_SELCALL_AUTOACK_ID;
            /// <summary>
            /// The number 1079 is passed as the table identifier. Columns are looked up by name
            /// within that table in the given partition.
            /// </summary>
            public DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS(Types.IdbPartition partition) 
                : base(1079, partition)
            { 
                DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID = GetField("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID");
                DSDBM_SELCALL_FREE_FORM_RPT_BURST = GetField("DSDBM_SELCALL_FREE_FORM_RPT_BURST");
                DSDBM_SELCALL_FREE_FORM_GAP1 = GetField("DSDBM_SELCALL_FREE_FORM_GAP1");
                DSDBM_SELCALL_FREE_FORM_BURST1 = GetField("DSDBM_SELCALL_FREE_FORM_BURST1");
                DSDBM_SELCALL_FREE_FORM_GAP2 = GetField("DSDBM_SELCALL_FREE_FORM_GAP2");
                DSDBM_SELCALL_FREE_FORM_BURST2 = GetField("DSDBM_SELCALL_FREE_FORM_BURST2");
                DSDBM_SELCALL_FREE_FORM_GAP3 = GetField("DSDBM_SELCALL_FREE_FORM_GAP3");
                DSDBM_SELCALL_FREE_FORM_BURST3 = GetField("DSDBM_SELCALL_FREE_FORM_BURST3");
                DSDBM_SELCALL_FREE_FORM_GAP4 = GetField("DSDBM_SELCALL_FREE_FORM_GAP4");
                DSDBM_SELCALL_FREE_FORM_STATUS_BURST = GetField("DSDBM_SELCALL_FREE_FORM_STATUS_BURST");
                DSDBM_SELCALL_FREE_SEQUENCE = GetField("DSDBM_SELCALL_FREE_SEQUENCE");
                DSDBM_SELCALL_AUTOACK_ID = GetField("DSDBM_SELCALL_AUTOACK_ID");
            }
        }

    /// <summary>
    /// This is the current-state auto-acknowledge table. It adds the PCA update flag to the columns
    /// of DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS.
    /// </summary>
    public class DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT : DataSchemaItem<DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENTRow>
        {
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_RPT_BURST;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP1;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST1;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP2;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST2;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP3;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_BURST3;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_GAP4;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_FORM_STATUS_BURST;
            public readonly Types.IdbField DSDBM_SELCALL_FREE_SEQUENCE;
            public readonly Types.IdbField DSDBM_PCA_UPDATE_CHANNELS_FLAG;
            public readonly Types.IdbField DSDBM_SELCALL_AUTOACK_ID;
            /// <summary>
            /// The number 1080 is passed as the table identifier, distinct from the 1079 used by
            /// the plain auto-acknowledge table.
            /// </summary>
            public DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT(Types.IdbPartition partition) 
                : base(1080, partition)
            { 
                DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID = GetField("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID");
                DSDBM_SELCALL_FREE_FORM_RPT_BURST = GetField("DSDBM_SELCALL_FREE_FORM_RPT_BURST");
                DSDBM_SELCALL_FREE_FORM_GAP1 = GetField("DSDBM_SELCALL_FREE_FORM_GAP1");
                DSDBM_SELCALL_FREE_FORM_BURST1 = GetField("DSDBM_SELCALL_FREE_FORM_BURST1");
                DSDBM_SELCALL_FREE_FORM_GAP2 = GetField("DSDBM_SELCALL_FREE_FORM_GAP2");
                DSDBM_SELCALL_FREE_FORM_BURST2 = GetField("DSDBM_SELCALL_FREE_FORM_BURST2");
                DSDBM_SELCALL_FREE_FORM_GAP3 = GetField("DSDBM_SELCALL_FREE_FORM_GAP3");
                DSDBM_SELCALL_FREE_FORM_BURST3 = GetField("DSDBM_SELCALL_FREE_FORM_BURST3");
                DSDBM_SELCALL_FREE_FORM_GAP4 = GetField("DSDBM_SELCALL_FREE_FORM_GAP4");
                DSDBM_SELCALL_FREE_FORM_STATUS_BURST = GetField("DSDBM_SELCALL_FREE_FORM_STATUS_BURST");
                DSDBM_SELCALL_FREE_SEQUENCE = GetField("DSDBM_SELCALL_FREE_SEQUENCE");
                DSDBM_PCA_UPDATE_CHANNELS_FLAG = GetField("DSDBM_PCA_UPDATE_CHANNELS_FLAG");
                DSDBM_SELCALL_AUTOACK_ID = GetField("DSDBM_SELCALL_AUTOACK_ID");
            }
        }

    /// <summary>
    /// Only two columns are resolved here: the hex identifier and its label. Its row type declares
    /// no properties, so reads and writes of these columns go through the IdbField members directly
    /// rather than through a typed row.
    /// </summary>
    public class DSDBM_MDC_VIRTUAL_ANILIST : DataSchemaItem<DSDBM_MDC_VIRTUAL_ANILISTRow>
        {
            /// <summary>
            /// These fields are readonly and set only in the constructor below, so a wrapper
            /// instance always points at the columns of the partition it was built with.
            /// </summary>
            public readonly Types.IdbField DSDBM_MDC_VIRTUAL_ANI_ID_HEX;
            public readonly Types.IdbField DSDBM_MDC_VIRTUAL_ANIID_LABEL;
            /// <summary>
            /// The number 1150 is passed to the base constructor as this table's identifier. It
            /// must agree with the number the partition uses for this table, or the fields fetched
            /// below belong to a different layout.
            /// </summary>
            public DSDBM_MDC_VIRTUAL_ANILIST(Types.IdbPartition partition) 
                : base(1150, partition)
            { 
                // The field names are passed as literal strings and must match the column names
                // exactly. A misspelt name is not caught when the code is built; it fails or
                // resolves wrongly only when the table is constructed.
                DSDBM_MDC_VIRTUAL_ANI_ID_HEX = GetField("DSDBM_MDC_VIRTUAL_ANI_ID_HEX");
                DSDBM_MDC_VIRTUAL_ANIID_LABEL = GetField("DSDBM_MDC_VIRTUAL_ANIID_LABEL");
            }
        }
	#endregion
}
