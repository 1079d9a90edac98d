/*
 * Describes a control head clock shifter schema item with three fields (two DAC values and an
 * enable flag) and a row type that reads and writes them for one record. The schema class resolves
 * the field handles by name when it is constructed. The row forwards each property to those
 * handles along with its own record number.
 */
using Types;

namespace Garteno.DataSchema.Head
{
public class DSDBM_CONTROL_HEAD_CLOCK_SHIFTER
  : DataSchemaItem<DSDBM_CONTROL_HEAD_CLOCK_SHIFTERRow>
{
  public readonly IdbField DSDBM_CLOCK_SHIFTED_DACVALUE;
  public readonly IdbField DSDBM_NON_CLOCK_SHIFTED_DACVALUE;
  public readonly IdbField DSDBM_CLOCK_SHIFTER_ENABLED;
  public DSDBM_CONTROL_HEAD_CLOCK_SHIFTER(IdbPartition partition) : base(103, partition) 
  {
    DSDBM_CLOCK_SHIFTED_DACVALUE = GetField("DSDBM_CLOCK_SHIFTED_DACVALUE");
    DSDBM_NON_CLOCK_SHIFTED_DACVALUE = GetField("DSDBM_NON_CLOCK_SHIFTED_DACVALUE");
    DSDBM_CLOCK_SHIFTER_ENABLED = GetField("DSDBM_CLOCK_SHIFTER_ENABLED");
  }
}

/// <summary>
/// A row keeps no values of its own: every get and set goes to the parent's field at RecordNumber,
/// so rows that share a parent and record number see the same data.
/// </summary>
public class DSDBM_CONTROL_HEAD_CLOCK_SHIFTERRow : Row<DSDBM_CONTROL_HEAD_CLOCK_SHIFTER>
{
  public int DSDBM_CLOCK_SHIFTED_DACVALUE
  {
    get { return Parent.DSDBM_CLOCK_SHIFTED_DACVALUE.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_CLOCK_SHIFTED_DACVALUE.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_NON_CLOCK_SHIFTED_DACVALUE
  {
    get { return Parent.DSDBM_NON_CLOCK_SHIFTED_DACVALUE.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_NON_CLOCK_SHIFTED_DACVALUE.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public dsdbm_enable_t DSDBM_CLOCK_SHIFTER_ENABLED
  {
    get { return (dsdbm_enable_t)Parent.DSDBM_CLOCK_SHIFTER_ENABLED.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_CLOCK_SHIFTER_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
}
}
