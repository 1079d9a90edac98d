/*
 * Describes the MPT idle display behaviour schema item and a row type for one record of it. The
 * schema class is built for a partition and resolves fifteen field handles by name once, in its
 * constructor. The row class then forwards every property read and write to those handles at its
 * RecordNumber. Menu choices, idle display mode, last dialled call display and a set of on/off
 * flags are enums stored as integers. The alert, hold, display and selection times are plain
 * integers.
 */
using XpaCore;
using Types;

namespace Garteno.DataSchema.Head
{
public class DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR
  : DataSchemaItem<DSDBM_MPT_IDLE_DISPLAY_BEHAVIOURRow>
{
  public readonly IdbField DSDBM_MPT_QUICK_ACCESS_MENU;
  public readonly IdbField DSDBM_MPT_LSK_ACCESS_MENU;
  public readonly IdbField DSDBM_MPT_IDLE_DISPLAY;
  public readonly IdbField DSDBM_MPT_CHANNEL_DISPLAY;
  public readonly IdbField DSDBM_MPT_CALL_QUEUED_ALERT_TIME;
  public readonly IdbField DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME;
  public readonly IdbField DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL;
  public readonly IdbField DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL;
  public readonly IdbField DSDBM_MPT_PTT_LAST_DIALLED_CALL;
  public readonly IdbField DSDBM_MPT_PTT_LAST_INCOMING_CALL;
  public readonly IdbField DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME;
  public readonly IdbField DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME;
  public readonly IdbField DSDBM_MPT_SCANNING_ICON_DISPLAY;
  public readonly IdbField DSDBM_MPT_IDLE_DISPLAY_CALL_QUEUE;
  public readonly IdbField DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT;
  /// <summary>
  /// The base constructor takes the number and the partition first. The read-only handles can only
  /// be assigned here, so every lookup must stay in this constructor.
  /// </summary>
  public DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR(IdbPartition partition) : base(100, partition) 
  {
    // Each string literal is the stored field name and must match exactly; the lookup does not use
    // the C# field name.
    DSDBM_MPT_QUICK_ACCESS_MENU = GetField("DSDBM_MPT_QUICK_ACCESS_MENU");
    DSDBM_MPT_LSK_ACCESS_MENU = GetField("DSDBM_MPT_LSK_ACCESS_MENU");
    DSDBM_MPT_IDLE_DISPLAY = GetField("DSDBM_MPT_IDLE_DISPLAY");
    DSDBM_MPT_CHANNEL_DISPLAY = GetField("DSDBM_MPT_CHANNEL_DISPLAY");
    DSDBM_MPT_CALL_QUEUED_ALERT_TIME = GetField("DSDBM_MPT_CALL_QUEUED_ALERT_TIME");
    DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME = GetField("DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME");
    DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL = GetField("DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL");
    DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL = GetField("DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL");
    DSDBM_MPT_PTT_LAST_DIALLED_CALL = GetField("DSDBM_MPT_PTT_LAST_DIALLED_CALL");
    DSDBM_MPT_PTT_LAST_INCOMING_CALL = GetField("DSDBM_MPT_PTT_LAST_INCOMING_CALL");
    DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME = GetField("DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME");
    DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME = GetField("DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME");
    DSDBM_MPT_SCANNING_ICON_DISPLAY = GetField("DSDBM_MPT_SCANNING_ICON_DISPLAY");
    DSDBM_MPT_IDLE_DISPLAY_CALL_QUEUE = GetField("DSDBM_MPT_IDLE_DISPLAY_CALL_QUEUE");
    DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT = GetField("DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT");
  }
}

/// <summary>
/// A row holds no data of its own: Parent supplies the field handles and RecordNumber selects the
/// record, so all properties of one row address the same record.
/// </summary>
public class DSDBM_MPT_IDLE_DISPLAY_BEHAVIOURRow : Row<DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR>
{
  /// <summary>
  /// Enum getters cast the stored integer with no check, so a number that is not a named member
  /// comes back as an unnamed enum value. Setters write the enum's underlying integer.
  /// </summary>
  public uichwm_mptQuickAccessMenu_t DSDBM_MPT_QUICK_ACCESS_MENU
  {
    get { return (uichwm_mptQuickAccessMenu_t)Parent.DSDBM_MPT_QUICK_ACCESS_MENU.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_QUICK_ACCESS_MENU.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  public uichwm_mptLskAccessMenu_t DSDBM_MPT_LSK_ACCESS_MENU
  {
    get { return (uichwm_mptLskAccessMenu_t)Parent.DSDBM_MPT_LSK_ACCESS_MENU.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_LSK_ACCESS_MENU.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  public uichwm_mptIdleDisplay_t DSDBM_MPT_IDLE_DISPLAY
  {
    get { return (uichwm_mptIdleDisplay_t)Parent.DSDBM_MPT_IDLE_DISPLAY.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_IDLE_DISPLAY.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  public dsdbm_enable_t DSDBM_MPT_CHANNEL_DISPLAY
  {
    get { return (dsdbm_enable_t)Parent.DSDBM_MPT_CHANNEL_DISPLAY.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_CHANNEL_DISPLAY.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  /// <summary>
  /// Time-like settings are raw integers with no unit conversion or range check here, and whatever
  /// integer is set is written through to the stored field.
  /// </summary>
  public int DSDBM_MPT_CALL_QUEUED_ALERT_TIME
  {
    get { return Parent.DSDBM_MPT_CALL_QUEUED_ALERT_TIME.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_CALL_QUEUED_ALERT_TIME.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME
  {
    get { return Parent.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.set_ValueLongUnsafe(RecordNumber, value); }
  }
  /// <summary>
  /// The neighbouring call-history settings use the on/off enable type, but this one uses its own
  /// last-dialled-call enum, so its stored number follows that enum.
  /// </summary>
  public dsdbm_displayLastDialledCall_t DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL
  {
    get { return (dsdbm_displayLastDialledCall_t)Parent.DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  public dsdbm_enable_t DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL
  {
    get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  /// <summary>
  /// The PTT last dialled and last incoming call settings are enable flags separate from the
  /// matching display flags, each with its own field.
  /// </summary>
  public dsdbm_enable_t DSDBM_MPT_PTT_LAST_DIALLED_CALL
  {
    get { return (dsdbm_enable_t)Parent.DSDBM_MPT_PTT_LAST_DIALLED_CALL.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_PTT_LAST_DIALLED_CALL.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  public dsdbm_enable_t DSDBM_MPT_PTT_LAST_INCOMING_CALL
  {
    get { return (dsdbm_enable_t)Parent.DSDBM_MPT_PTT_LAST_INCOMING_CALL.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_PTT_LAST_INCOMING_CALL.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  /// <summary>
  /// The display times for the last dialled and last incoming call are independent integers, read
  /// and written at the same RecordNumber as the flags above.
  /// </summary>
  public int DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME
  {
    get { return Parent.DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME
  {
    get { return Parent.DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public dsdbm_enable_t DSDBM_MPT_SCANNING_ICON_DISPLAY
  {
    get { return (dsdbm_enable_t)Parent.DSDBM_MPT_SCANNING_ICON_DISPLAY.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_SCANNING_ICON_DISPLAY.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  public dsdbm_enable_t DSDBM_MPT_IDLE_DISPLAY_CALL_QUEUE
  {
    get { return (dsdbm_enable_t)Parent.DSDBM_MPT_IDLE_DISPLAY_CALL_QUEUE.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_IDLE_DISPLAY_CALL_QUEUE.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  /// <summary>
  /// The workgroup selection timeout is the last of the fifteen fields. Adding a field takes three
  /// matching parts: a read-only handle, a GetField line in the constructor and a property here.
  /// </summary>
  public int DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT
  {
    get { return Parent.DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT.set_ValueLongUnsafe(RecordNumber, value); }
  }
}
}
