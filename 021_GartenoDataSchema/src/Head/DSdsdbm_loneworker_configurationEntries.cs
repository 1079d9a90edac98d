/*
 * Exposes the lone worker and man-down configuration record as typed properties. The schema class
 * is built for a partition and resolves thirteen field handles by name in its constructor. The row
 * type then reads and writes one record through those handles using its RecordNumber. Startup,
 * emergency type, monitor type, display enable and the conventional-or-trunked selector are enums
 * kept as integers. The timing and retry values are plain integers, with no unit or range check
 * applied here.
 */
using XpaCore;
using Types;

namespace Garteno.DataSchema.Head
{
public class DSDBM_LONEWORKER_CONFIGURATION
  : DataSchemaItem<DSDBM_LONEWORKER_CONFIGURATIONRow>
{
  public readonly IdbField DSDBM_LONEWORKER_STARTUP;
  public readonly IdbField DSDBM_LONEWORKER_EMERGENCY_TYPE;
  public readonly IdbField DSDBM_LONEWORKER_MONITOR_TYPE;
  public readonly IdbField DSDBM_LONEWORKER_ENABLE_DISPLAY;
  public readonly IdbField DSDBM_LONEWORKER_CHECKING_TIME;
  public readonly IdbField DSDBM_LONEWORKER_RESET_TIME;
  public readonly IdbField DSDBM_LONEWORKER_DELAY_TIME;
  public readonly IdbField DSDBM_MANDOWN_CHECKING_TIME;
  public readonly IdbField DSDBM_MANDOWN_RESET_TIME;
  public readonly IdbField DSDBM_MANDOWN_DELAY_TIME;
  public readonly IdbField DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED;
  public readonly IdbField DSDBM_MANDOWN_ERROR_RETRY_PERIOD;
  public readonly IdbField DSDBM_MANDOWN_RETRY_ATTEMPTS;
  /// <summary>
  /// The lookups run after the base constructor has received the number and partition. Because the
  /// fields are read-only, the handles cannot change after construction.
  /// </summary>
  public DSDBM_LONEWORKER_CONFIGURATION(IdbPartition partition) : base(223, partition) 
  {
    DSDBM_LONEWORKER_STARTUP = GetField("DSDBM_LONEWORKER_STARTUP");
    DSDBM_LONEWORKER_EMERGENCY_TYPE = GetField("DSDBM_LONEWORKER_EMERGENCY_TYPE");
    DSDBM_LONEWORKER_MONITOR_TYPE = GetField("DSDBM_LONEWORKER_MONITOR_TYPE");
    DSDBM_LONEWORKER_ENABLE_DISPLAY = GetField("DSDBM_LONEWORKER_ENABLE_DISPLAY");
    DSDBM_LONEWORKER_CHECKING_TIME = GetField("DSDBM_LONEWORKER_CHECKING_TIME");
    DSDBM_LONEWORKER_RESET_TIME = GetField("DSDBM_LONEWORKER_RESET_TIME");
    DSDBM_LONEWORKER_DELAY_TIME = GetField("DSDBM_LONEWORKER_DELAY_TIME");
    DSDBM_MANDOWN_CHECKING_TIME = GetField("DSDBM_MANDOWN_CHECKING_TIME");
    DSDBM_MANDOWN_RESET_TIME = GetField("DSDBM_MANDOWN_RESET_TIME");
    DSDBM_MANDOWN_DELAY_TIME = GetField("DSDBM_MANDOWN_DELAY_TIME");
    DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED = GetField("DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED");
    DSDBM_MANDOWN_ERROR_RETRY_PERIOD = GetField("DSDBM_MANDOWN_ERROR_RETRY_PERIOD");
    DSDBM_MANDOWN_RETRY_ATTEMPTS = GetField("DSDBM_MANDOWN_RETRY_ATTEMPTS");
  }
}

/// <summary>
/// A row is a view over record RecordNumber of its Parent and holds no values, so writes reach the
/// parent's fields at once and a later read returns whatever is stored then.
/// </summary>
public class DSDBM_LONEWORKER_CONFIGURATIONRow : Row<DSDBM_LONEWORKER_CONFIGURATION>
{
  /// <summary>
  /// The cast from the stored integer is not validated: a number outside the enum's named members
  /// still casts and is returned unchanged.
  /// </summary>
  public uichlw_loneworkerStartup_t DSDBM_LONEWORKER_STARTUP
  {
    get { return (uichlw_loneworkerStartup_t)Parent.DSDBM_LONEWORKER_STARTUP.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_LONEWORKER_STARTUP.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  public uichlw_loneworkerEmergencyType_t DSDBM_LONEWORKER_EMERGENCY_TYPE
  {
    get { return (uichlw_loneworkerEmergencyType_t)Parent.DSDBM_LONEWORKER_EMERGENCY_TYPE.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_LONEWORKER_EMERGENCY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  public uichlw_loneworkerSensorType_t DSDBM_LONEWORKER_MONITOR_TYPE
  {
    get { return (uichlw_loneworkerSensorType_t)Parent.DSDBM_LONEWORKER_MONITOR_TYPE.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_LONEWORKER_MONITOR_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  public dsdbm_enable_t DSDBM_LONEWORKER_ENABLE_DISPLAY
  {
    get { return (dsdbm_enable_t)Parent.DSDBM_LONEWORKER_ENABLE_DISPLAY.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_LONEWORKER_ENABLE_DISPLAY.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  /// <summary>
  /// Lone worker checking, reset and delay times are passed through as stored integers; these
  /// accessors do no unit conversion or range check.
  /// </summary>
  public int DSDBM_LONEWORKER_CHECKING_TIME
  {
    get { return Parent.DSDBM_LONEWORKER_CHECKING_TIME.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_LONEWORKER_CHECKING_TIME.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_LONEWORKER_RESET_TIME
  {
    get { return Parent.DSDBM_LONEWORKER_RESET_TIME.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_LONEWORKER_RESET_TIME.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_LONEWORKER_DELAY_TIME
  {
    get { return Parent.DSDBM_LONEWORKER_DELAY_TIME.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_LONEWORKER_DELAY_TIME.set_ValueLongUnsafe(RecordNumber, value); }
  }
  /// <summary>
  /// The man-down timings have the same shape as the lone worker timings, each backed by its own
  /// field handle.
  /// </summary>
  public int DSDBM_MANDOWN_CHECKING_TIME
  {
    get { return Parent.DSDBM_MANDOWN_CHECKING_TIME.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MANDOWN_CHECKING_TIME.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_MANDOWN_RESET_TIME
  {
    get { return Parent.DSDBM_MANDOWN_RESET_TIME.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MANDOWN_RESET_TIME.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_MANDOWN_DELAY_TIME
  {
    get { return Parent.DSDBM_MANDOWN_DELAY_TIME.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MANDOWN_DELAY_TIME.set_ValueLongUnsafe(RecordNumber, value); }
  }
  /// <summary>
  /// The conventional-or-trunked choice reuses the portable selector enum type. The setter writes
  /// that enum's underlying integer, so the stored number follows its member values.
  /// </summary>
  public iohp_portableSelectorSettings_t DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED
  {
    get { return (iohp_portableSelectorSettings_t)Parent.DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  /// <summary>
  /// Retry period and retry attempts are plain integers, and these properties do not reject zero or
  /// negative values.
  /// </summary>
  public int DSDBM_MANDOWN_ERROR_RETRY_PERIOD
  {
    get { return Parent.DSDBM_MANDOWN_ERROR_RETRY_PERIOD.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MANDOWN_ERROR_RETRY_PERIOD.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_MANDOWN_RETRY_ATTEMPTS
  {
    get { return Parent.DSDBM_MANDOWN_RETRY_ATTEMPTS.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MANDOWN_RETRY_ATTEMPTS.set_ValueLongUnsafe(RecordNumber, value); }
  }
}
}
