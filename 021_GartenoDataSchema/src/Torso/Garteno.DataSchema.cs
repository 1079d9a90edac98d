/*
 * Typed access to radio configuration tables held in a database partition. Each table class passes
 * a numeric table id and the partition to its base class, then looks up its columns by name in the
 * constructor and keeps the resulting field handles. Each row class reads and writes one record by
 * handing its RecordNumber to those handles on its Parent table. Numeric columns go through the
 * long accessors, text columns through the string accessors, and one column through a number-list
 * accessor. Enum-typed properties are stored as plain integers.
 */
namespace Garteno.DataSchema.Torso
{
  /// <summary>
  /// Row view over the trunked channel-id table. Each property forwards to the same-named field
  /// handle on Parent and passes this row's RecordNumber. These properties keep no copy of the
  /// data, so every get and set goes straight to the underlying field.
  /// </summary>
  public class DSDBM_APCO_TRUNKED_CHANNELID_LISTRow : Row<DSDBM_APCO_TRUNKED_CHANNELID_LIST>
  {
    /// <summary>
    /// Integer columns use the long accessors. The values are exchanged as int in both directions,
    /// with no conversion in this class.
    /// </summary>
    public int DSDBM_CHANNEL_PROFILE_ID
    {
      get => Parent.DSDBM_CHANNEL_PROFILE_ID.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_CHANNEL_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER
    {
      get => Parent.DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY
    {
      get => Parent.DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_APCO_TRUNKED_CHANNEL_SPACING
    {
      get => Parent.DSDBM_APCO_TRUNKED_CHANNEL_SPACING.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CHANNEL_SPACING.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET
    {
      get => Parent.DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET.set_ValueLongUnsafe(RecordNumber, value);
    }
    /// <summary>
    /// The channel type is stored as an integer and cast to and from the enum. C# enum casts do not
    /// check their input, so a stored value that matches no member comes back as that raw number.
    /// For example, a stored 9 returns (cpapcv_trunkedChannelType_t)9 rather than throwing.
    /// </summary>
    public cpapcv_trunkedChannelType_t DSDBM_APCO_TRUNKED_CHANNEL_TYPE
    {
      get => (cpapcv_trunkedChannelType_t)Parent.DSDBM_APCO_TRUNKED_CHANNEL_TYPE.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CHANNEL_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    /// <summary>
    /// Text columns use the string accessors in place of the long ones.
    /// </summary>
    public string DSDBM_APCO_TRUNKED_CHANNEL_LABEL
    {
      get => Parent.DSDBM_APCO_TRUNKED_CHANNEL_LABEL.get_ValueStringUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CHANNEL_LABEL.set_ValueStringUnsafe(RecordNumber, value);
    }
    /// <summary>
    /// The three _UI text columns are separate fields from the integer base frequency, spacing and
    /// TX offset columns. Each setter in this class writes only its own field, so changing one form
    /// leaves the other as it was.
    /// </summary>
    public string DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI
    {
      get => Parent.DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI.get_ValueStringUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI.set_ValueStringUnsafe(RecordNumber, value);
    }
    public string DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI
    {
      get => Parent.DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI.get_ValueStringUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI.set_ValueStringUnsafe(RecordNumber, value);
    }
    public string DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI
    {
      get => Parent.DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI.get_ValueStringUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI.set_ValueStringUnsafe(RecordNumber, value);
    }
  }
  /// <summary>
  /// Table wrapper for control channel lists. The base class receives the table id 228 together
  /// with the partition.
  /// </summary>
  public class DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS : DataSchemaItem<DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTSRow>
  {
    /// <summary>
    /// The base constructor runs before this body. The name strings must match the column names
    /// exactly, because they are the only link between each handle and its column.
    /// </summary>
    public DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS(Types.IdbPartition partition) : base(228,partition)
    {
      DSDBM_APCO_CONTROL_CHANNEL_LIST_ID = GetField("DSDBM_APCO_CONTROL_CHANNEL_LIST_ID");
      DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER = GetField("DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER");
      DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL = GetField("DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL");
    }
    /// <summary>
    /// These field handles are readonly, so only the constructor can set them. Every row of this
    /// table reads through the same three handles.
    /// </summary>
    public readonly Types.IdbField DSDBM_APCO_CONTROL_CHANNEL_LIST_ID;
    public readonly Types.IdbField DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER;
    public readonly Types.IdbField DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL;
  }
  /// <summary>
  /// Row view over the control channel list table. It reads and writes the parent's handles at this
  /// row's RecordNumber.
  /// </summary>
  public class DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTSRow : Row<DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS>
  {
    public int DSDBM_APCO_CONTROL_CHANNEL_LIST_ID
    {
      get => Parent.DSDBM_APCO_CONTROL_CHANNEL_LIST_ID.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_CONTROL_CHANNEL_LIST_ID.set_ValueLongUnsafe(RecordNumber, value);
    }
    /// <summary>
    /// The label pointer is an integer column. The label text is held in the separate VFIELD_LABEL
    /// column, and nothing in this class keeps the two in step.
    /// </summary>
    public int DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER
    {
      get => Parent.DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value);
    }
    public string DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL
    {
      get => Parent.DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber);
      set => Parent.DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value);
    }
  }
  /// <summary>
  /// Table wrapper for control channels. It uses table id 232 and binds nine columns by name in its
  /// constructor.
  /// </summary>
  public class DSDBM_APCO_TRUNKED_CONTROL_CHANNELS : DataSchemaItem<DSDBM_APCO_TRUNKED_CONTROL_CHANNELSRow>
  {
    public DSDBM_APCO_TRUNKED_CONTROL_CHANNELS(Types.IdbPartition partition) : base(232,partition)
    {
      DSDBM_CC_CHANNEL_LIST_ID = GetField("DSDBM_CC_CHANNEL_LIST_ID");
      DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY = GetField("DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY");
      DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY = GetField("DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY");
      DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE = GetField("DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE");
      DSDBM_APCO_TRUNKED_CC_LABEL_POINTER = GetField("DSDBM_APCO_TRUNKED_CC_LABEL_POINTER");
      DSDBM_APCO_CC_TX_FREQ_UI = GetField("DSDBM_APCO_CC_TX_FREQ_UI");
      DSDBM_APCO_CC_RX_FREQ_UI = GetField("DSDBM_APCO_CC_RX_FREQ_UI");
      DSDBM_APCO_CC_CHANNEL_TYPE_UI = GetField("DSDBM_APCO_CC_CHANNEL_TYPE_UI");
      DSDBM_APCO_CC_VFIELD_LABEL = GetField("DSDBM_APCO_CC_VFIELD_LABEL");
    }
    public readonly Types.IdbField DSDBM_CC_CHANNEL_LIST_ID;
    public readonly Types.IdbField DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY;
    public readonly Types.IdbField DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY;
    public readonly Types.IdbField DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE;
    public readonly Types.IdbField DSDBM_APCO_TRUNKED_CC_LABEL_POINTER;
    public readonly Types.IdbField DSDBM_APCO_CC_TX_FREQ_UI;
    public readonly Types.IdbField DSDBM_APCO_CC_RX_FREQ_UI;
    public readonly Types.IdbField DSDBM_APCO_CC_CHANNEL_TYPE_UI;
    public readonly Types.IdbField DSDBM_APCO_CC_VFIELD_LABEL;
  }
  /// <summary>
  /// Row view over the control channel table. Each get and set works directly on the Parent field
  /// at RecordNumber.
  /// </summary>
  public class DSDBM_APCO_TRUNKED_CONTROL_CHANNELSRow : Row<DSDBM_APCO_TRUNKED_CONTROL_CHANNELS>
  {
    public int DSDBM_CC_CHANNEL_LIST_ID
    {
      get => Parent.DSDBM_CC_CHANNEL_LIST_ID.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_CC_CHANNEL_LIST_ID.set_ValueLongUnsafe(RecordNumber, value);
    }
    /// <summary>
    /// The RX and TX frequencies are separate integer columns. They are read and written
    /// independently of the _UI text columns further down.
    /// </summary>
    public int DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY
    {
      get => Parent.DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY
    {
      get => Parent.DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value);
    }
    /// <summary>
    /// Values are cast between int and pscvcc_controlChannelType_t. An out-of-range stored integer
    /// is returned unchanged as an undefined enum value.
    /// </summary>
    public pscvcc_controlChannelType_t DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE
    {
      get => (pscvcc_controlChannelType_t)Parent.DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    public int DSDBM_APCO_TRUNKED_CC_LABEL_POINTER
    {
      get => Parent.DSDBM_APCO_TRUNKED_CC_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_TRUNKED_CC_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value);
    }
    public string DSDBM_APCO_CC_TX_FREQ_UI
    {
      get => Parent.DSDBM_APCO_CC_TX_FREQ_UI.get_ValueStringUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_CC_TX_FREQ_UI.set_ValueStringUnsafe(RecordNumber, value);
    }
    public string DSDBM_APCO_CC_RX_FREQ_UI
    {
      get => Parent.DSDBM_APCO_CC_RX_FREQ_UI.get_ValueStringUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_CC_RX_FREQ_UI.set_ValueStringUnsafe(RecordNumber, value);
    }
    /// <summary>
    /// This _UI column is not text like the other _UI columns. It uses the long accessors and the
    /// same enum type as DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE, yet it is a distinct column with its
    /// own stored value.
    /// </summary>
    public pscvcc_controlChannelType_t DSDBM_APCO_CC_CHANNEL_TYPE_UI
    {
      get => (pscvcc_controlChannelType_t)Parent.DSDBM_APCO_CC_CHANNEL_TYPE_UI.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_CC_CHANNEL_TYPE_UI.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    public string DSDBM_APCO_CC_VFIELD_LABEL
    {
      get => Parent.DSDBM_APCO_CC_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_CC_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value);
    }
  }
  /// <summary>
  /// Table wrapper for KMF profiles. It uses table id 233 and binds seventeen columns in its
  /// constructor.
  /// </summary>
  public class DSDBM_APCO_KMF_PROFILES : DataSchemaItem<DSDBM_APCO_KMF_PROFILESRow>
  {
    public DSDBM_APCO_KMF_PROFILES(Types.IdbPartition partition) : base(233,partition)
    {
      DSDBM_APCO_KMF_PROFILE_ID = GetField("DSDBM_APCO_KMF_PROFILE_ID");
      DSDBM_APCO_OTAR_RX_SECURITY_LEVEL = GetField("DSDBM_APCO_OTAR_RX_SECURITY_LEVEL");
      DSDBM_APCO_OTAR_TX_SECURITY_LEVEL = GetField("DSDBM_APCO_OTAR_TX_SECURITY_LEVEL");
      DSDBM_APCO_OTAR_KIND3_RSP_TIMER = GetField("DSDBM_APCO_OTAR_KIND3_RSP_TIMER");
      DSDBM_APCO_OTAR_DLI = GetField("DSDBM_APCO_OTAR_DLI");
      // The KMF IP address column is bound here and read as a number list. The four VIRTUAL
      // ..._NUM columns below are bound as separate scalar fields.
      DSDBM_APCO_OTAR_KMF_IP_ADDRESS = GetField("DSDBM_APCO_OTAR_KMF_IP_ADDRESS");
      DSDBM_APCO_OTAR_KMF_UDP_PORT = GetField("DSDBM_APCO_OTAR_KMF_UDP_PORT");
      DSDBM_APCO_OTAR_SU_OTAR_UDP_PORT = GetField("DSDBM_APCO_OTAR_SU_OTAR_UDP_PORT");
      DSDBM_APCO_OTAR_KMF_REGISTRATION = GetField("DSDBM_APCO_OTAR_KMF_REGISTRATION");
      DSDBM_APCO_OTAR_KMF_DEREGISTRATION = GetField("DSDBM_APCO_OTAR_KMF_DEREGISTRATION");
      DSDBM_APCO_OTAR_KIND3_RETRY_COUNT = GetField("DSDBM_APCO_OTAR_KIND3_RETRY_COUNT");
      DSDBM_APCO_OTAR_INACTIVITY_TIMER = GetField("DSDBM_APCO_OTAR_INACTIVITY_TIMER");
      DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1 = GetField("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1");
      DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2 = GetField("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2");
      DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3 = GetField("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3");
      DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4 = GetField("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4");
      // This handle is looked up under the column name "KMFProfileIDID", not under its own member
      // name. Renaming the C# member does not change which column it reads.
      DSDBM_KMF_PROFILE_IDTRACKER = GetField("KMFProfileIDID");
    }
    public readonly Types.IdbField DSDBM_APCO_KMF_PROFILE_ID;
    public readonly Types.IdbField DSDBM_APCO_OTAR_RX_SECURITY_LEVEL;
    public readonly Types.IdbField DSDBM_APCO_OTAR_TX_SECURITY_LEVEL;
    public readonly Types.IdbField DSDBM_APCO_OTAR_KIND3_RSP_TIMER;
    public readonly Types.IdbField DSDBM_APCO_OTAR_DLI;
    public readonly Types.IdbField DSDBM_APCO_OTAR_KMF_IP_ADDRESS;
    public readonly Types.IdbField DSDBM_APCO_OTAR_KMF_UDP_PORT;
    public readonly Types.IdbField DSDBM_APCO_OTAR_SU_OTAR_UDP_PORT;
    public readonly Types.IdbField DSDBM_APCO_OTAR_KMF_REGISTRATION;
    public readonly Types.IdbField DSDBM_APCO_OTAR_KMF_DEREGISTRATION;
    public readonly Types.IdbField DSDBM_APCO_OTAR_KIND3_RETRY_COUNT;
    public readonly Types.IdbField DSDBM_APCO_OTAR_INACTIVITY_TIMER;
    public readonly Types.IdbField DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1;
    public readonly Types.IdbField DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2;
    public readonly Types.IdbField DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3;
    public readonly Types.IdbField DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4;
    public readonly Types.IdbField DSDBM_KMF_PROFILE_IDTRACKER;
  }
  /// <summary>
  /// Row view over the KMF profile table. Each property forwards to the matching Parent handle at
  /// RecordNumber.
  /// </summary>
  public class DSDBM_APCO_KMF_PROFILESRow : Row<DSDBM_APCO_KMF_PROFILES>
  {
    public int DSDBM_APCO_KMF_PROFILE_ID
    {
      get => Parent.DSDBM_APCO_KMF_PROFILE_ID.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_KMF_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value);
    }
    /// <summary>
    /// The RX and TX security levels are separate integer columns that share the
    /// dsdbm_otarSecurityLevel_t enum. Each is cast on read and write with no range check.
    /// </summary>
    public dsdbm_otarSecurityLevel_t DSDBM_APCO_OTAR_RX_SECURITY_LEVEL
    {
      get => (dsdbm_otarSecurityLevel_t)Parent.DSDBM_APCO_OTAR_RX_SECURITY_LEVEL.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_RX_SECURITY_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    public dsdbm_otarSecurityLevel_t DSDBM_APCO_OTAR_TX_SECURITY_LEVEL
    {
      get => (dsdbm_otarSecurityLevel_t)Parent.DSDBM_APCO_OTAR_TX_SECURITY_LEVEL.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_TX_SECURITY_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    public int DSDBM_APCO_OTAR_KIND3_RSP_TIMER
    {
      get => Parent.DSDBM_APCO_OTAR_KIND3_RSP_TIMER.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_KIND3_RSP_TIMER.set_ValueLongUnsafe(RecordNumber, value);
    }
    /// <summary>
    /// Switch-style columns use dsdbm_enable_t, stored as an integer through the long accessors.
    /// </summary>
    public dsdbm_enable_t DSDBM_APCO_OTAR_DLI
    {
      get => (dsdbm_enable_t)Parent.DSDBM_APCO_OTAR_DLI.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_DLI.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    /// <summary>
    /// This is the only property here that uses the number-list accessors. It returns and accepts a
    /// ComVectorLib1.VLong for the whole address instead of a single integer.
    /// </summary>
    public ComVectorLib1.VLong DSDBM_APCO_OTAR_KMF_IP_ADDRESS
    {
      get => Parent.DSDBM_APCO_OTAR_KMF_IP_ADDRESS.get_ValueNumListUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_KMF_IP_ADDRESS.set_ValueNumListUnsafe(RecordNumber, value);
    }
    public int DSDBM_APCO_OTAR_KMF_UDP_PORT
    {
      get => Parent.DSDBM_APCO_OTAR_KMF_UDP_PORT.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_KMF_UDP_PORT.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_APCO_OTAR_SU_OTAR_UDP_PORT
    {
      get => Parent.DSDBM_APCO_OTAR_SU_OTAR_UDP_PORT.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_SU_OTAR_UDP_PORT.set_ValueLongUnsafe(RecordNumber, value);
    }
    public dsdbm_enable_t DSDBM_APCO_OTAR_KMF_REGISTRATION
    {
      get => (dsdbm_enable_t)Parent.DSDBM_APCO_OTAR_KMF_REGISTRATION.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_KMF_REGISTRATION.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    public dsdbm_enable_t DSDBM_APCO_OTAR_KMF_DEREGISTRATION
    {
      get => (dsdbm_enable_t)Parent.DSDBM_APCO_OTAR_KMF_DEREGISTRATION.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_KMF_DEREGISTRATION.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    public int DSDBM_APCO_OTAR_KIND3_RETRY_COUNT
    {
      get => Parent.DSDBM_APCO_OTAR_KIND3_RETRY_COUNT.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_KIND3_RETRY_COUNT.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_APCO_OTAR_INACTIVITY_TIMER
    {
      get => Parent.DSDBM_APCO_OTAR_INACTIVITY_TIMER.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_APCO_OTAR_INACTIVITY_TIMER.set_ValueLongUnsafe(RecordNumber, value);
    }
    /// <summary>
    /// Each _NUM property is its own integer column. Setting these does not write into
    /// DSDBM_APCO_OTAR_KMF_IP_ADDRESS, and setting the list does not update them, as far as this
    /// class goes.
    /// </summary>
    public int DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1
    {
      get => Parent.DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2
    {
      get => Parent.DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3
    {
      get => Parent.DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4
    {
      get => Parent.DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4.set_ValueLongUnsafe(RecordNumber, value);
    }
    /// <summary>
    /// This reads and writes the column bound as "KMFProfileIDID" in the table constructor.
    /// </summary>
    public int DSDBM_KMF_PROFILE_IDTRACKER
    {
      get => Parent.DSDBM_KMF_PROFILE_IDTRACKER.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_KMF_PROFILE_IDTRACKER.set_ValueLongUnsafe(RecordNumber, value);
    }
  }
  /// <summary>
  /// Table wrapper for repeater activation settings. It uses table id 23 and binds six columns.
  /// </summary>
  public class DSDBM_REPEATER_ACTIVATION : DataSchemaItem<DSDBM_REPEATER_ACTIVATIONRow>
  {
    public DSDBM_REPEATER_ACTIVATION(Types.IdbPartition partition) : base(23,partition)
    {
      DSDBM_REPEATER_CHANNEL_TYPE = GetField("DSDBM_REPEATER_CHANNEL_TYPE");
      DSDBM_REPEATER_CHANNEL = GetField("DSDBM_REPEATER_CHANNEL");
      DSDBM_REPEATER_FORCE_AUDIO_MUTE = GetField("DSDBM_REPEATER_FORCE_AUDIO_MUTE");
      DSDBM_REPEATER_ACTIVATION_TYPE = GetField("DSDBM_REPEATER_ACTIVATION_TYPE");
      DSDBM_REPEATER_ZONE_ID = GetField("DSDBM_REPEATER_ZONE_ID");
      DSDBM_REPEATER_CHANNEL_NUMBER = GetField("DSDBM_REPEATER_CHANNEL_NUMBER");
    }
    public readonly Types.IdbField DSDBM_REPEATER_CHANNEL_TYPE;
    public readonly Types.IdbField DSDBM_REPEATER_CHANNEL;
    public readonly Types.IdbField DSDBM_REPEATER_FORCE_AUDIO_MUTE;
    public readonly Types.IdbField DSDBM_REPEATER_ACTIVATION_TYPE;
    public readonly Types.IdbField DSDBM_REPEATER_ZONE_ID;
    public readonly Types.IdbField DSDBM_REPEATER_CHANNEL_NUMBER;
  }
  /// <summary>
  /// Row view over the repeater activation table. Each get and set goes directly to the Parent
  /// field at RecordNumber.
  /// </summary>
  public class DSDBM_REPEATER_ACTIVATIONRow : Row<DSDBM_REPEATER_ACTIVATION>
  {
    /// <summary>
    /// The repeater channel type and activation type are integers cast to their enums. Casting does
    /// not validate, so unknown stored values pass through unchanged.
    /// </summary>
    public pscvcb_repeaterChannelType_t DSDBM_REPEATER_CHANNEL_TYPE
    {
      get => (pscvcb_repeaterChannelType_t)Parent.DSDBM_REPEATER_CHANNEL_TYPE.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_REPEATER_CHANNEL_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    /// <summary>
    /// DSDBM_REPEATER_CHANNEL and DSDBM_REPEATER_CHANNEL_NUMBER are two different integer columns.
    /// Writing one does not change the other.
    /// </summary>
    public int DSDBM_REPEATER_CHANNEL
    {
      get => Parent.DSDBM_REPEATER_CHANNEL.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_REPEATER_CHANNEL.set_ValueLongUnsafe(RecordNumber, value);
    }
    public dsdbm_enable_t DSDBM_REPEATER_FORCE_AUDIO_MUTE
    {
      get => (dsdbm_enable_t)Parent.DSDBM_REPEATER_FORCE_AUDIO_MUTE.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_REPEATER_FORCE_AUDIO_MUTE.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    public pscvcb_repeaterActivationType_t DSDBM_REPEATER_ACTIVATION_TYPE
    {
      get => (pscvcb_repeaterActivationType_t)Parent.DSDBM_REPEATER_ACTIVATION_TYPE.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_REPEATER_ACTIVATION_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
    }
    public int DSDBM_REPEATER_ZONE_ID
    {
      get => Parent.DSDBM_REPEATER_ZONE_ID.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_REPEATER_ZONE_ID.set_ValueLongUnsafe(RecordNumber, value);
    }
    public int DSDBM_REPEATER_CHANNEL_NUMBER
    {
      get => Parent.DSDBM_REPEATER_CHANNEL_NUMBER.get_ValueLongUnsafe(RecordNumber);
      set => Parent.DSDBM_REPEATER_CHANNEL_NUMBER.set_ValueLongUnsafe(RecordNumber, value);
    }
  }
  /// <summary>
  /// Table wrapper for phone call list sets. It uses table id 234 and its rows are typed as
  /// DSDBM_APCO_PHONE_CALLLIST_SETRow.
  /// </summary>
  public class DSDBM_APCO_PHONE_CALLLIST_SET : DataSchemaItem<DSDBM_APCO_PHONE_CALLLIST_SETRow>
  {
    public DSDBM_APCO_PHONE_CALLLIST_SET(Types.IdbPartition partition) : base(234,partition)
    {
      // Three columns are bound by name: the set id, an integer label pointer, and a separate
      // label text field.
      DSDBM_APCO_PHONE_CALLLIST_SET_ID = GetField("DSDBM_APCO_PHONE_CALLLIST_SET_ID");
      DSDBM_APCO_PHONE_CALLLIST_SET_LABEL_POINTER = GetField("DSDBM_APCO_PHONE_CALLLIST_SET_LABEL_POINTER");
      DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL = GetField("DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL");
    }
    public readonly Types.IdbField DSDBM_APCO_PHONE_CALLLIST_SET_ID;
    public readonly Types.IdbField DSDBM_APCO_PHONE_CALLLIST_SET_LABEL_POINTER;
    public readonly Types.IdbField DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL;
  }
}
