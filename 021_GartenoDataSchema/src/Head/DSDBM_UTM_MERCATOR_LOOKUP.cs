/*
 * Binds a Mercator projection lookup table to typed C# members. The schema class passes 1103 and
 * the partition to its base, then looks up six field handles by name. Each row object reads and
 * writes those fields at its RecordNumber through Parent. The handles must be resolved in the
 * constructor before any row property is used, because every accessor dereferences them.
 */
using XpaCore;
namespace Garteno.DataSchema.Head
{
  // *************************************
  //
  // UTM Mercator Lookup
  //
  // *************************************
  public class DSDBM_UTM_MERCATOR_LOOKUP : DataSchemaItem<DSDBM_UTM_MERCATOR_LOOKUPRow>
  {
    /// <summary>
    /// Readonly handles, each set once in the constructor; every row reaches them through Parent
    /// and does not hold its own.
    /// </summary>
    public readonly Types.IdbField DSDBM_MERCATOR_KEY;
    public readonly Types.IdbField DSDBM_MERCATOR_CENTRAL_SCALE_FACTOR;
    public readonly Types.IdbField DSDBM_MERCATOR_FALSE_EASTING;
    public readonly Types.IdbField DSDBM_MERCATOR_FALSE_NORTHING;
    public readonly Types.IdbField DSDBM_MERCATOR_CENTRAL_MERIDIAN;
    public readonly Types.IdbField DSDBM_MERCATOR_ZONE_WIDTH;
    public DSDBM_UTM_MERCATOR_LOOKUP(Types.IdbPartition partition) : base(1103, partition)
    {
      // Each name passed to GetField matches the member it fills, so the row properties and the
      // stored fields line up by name.
      DSDBM_MERCATOR_KEY = GetField("DSDBM_MERCATOR_KEY");
      DSDBM_MERCATOR_CENTRAL_SCALE_FACTOR = GetField("DSDBM_MERCATOR_CENTRAL_SCALE_FACTOR");
      DSDBM_MERCATOR_FALSE_EASTING = GetField("DSDBM_MERCATOR_FALSE_EASTING");
      DSDBM_MERCATOR_FALSE_NORTHING = GetField("DSDBM_MERCATOR_FALSE_NORTHING");
      DSDBM_MERCATOR_CENTRAL_MERIDIAN = GetField("DSDBM_MERCATOR_CENTRAL_MERIDIAN");
      DSDBM_MERCATOR_ZONE_WIDTH = GetField("DSDBM_MERCATOR_ZONE_WIDTH");
    }
  }
  public class DSDBM_UTM_MERCATOR_LOOKUPRow : Row<DSDBM_UTM_MERCATOR_LOOKUP>
  {
    public pcapps_gpsMercatorType_t DSDBM_MERCATOR_KEY { get { return (pcapps_gpsMercatorType_t)Parent.DSDBM_MERCATOR_KEY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MERCATOR_KEY.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    /// <summary>
    /// Only the scale factor is kept as a string; the other numeric fields go through the long
    /// accessor as int.
    /// </summary>
    public string DSDBM_MERCATOR_CENTRAL_SCALE_FACTOR { get { return Parent.DSDBM_MERCATOR_CENTRAL_SCALE_FACTOR.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_MERCATOR_CENTRAL_SCALE_FACTOR.set_ValueStringUnsafe(RecordNumber, value); } }
    public int DSDBM_MERCATOR_FALSE_EASTING { get { return Parent.DSDBM_MERCATOR_FALSE_EASTING.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MERCATOR_FALSE_EASTING.set_ValueLongUnsafe(RecordNumber, value); } }
    public int DSDBM_MERCATOR_FALSE_NORTHING { get { return Parent.DSDBM_MERCATOR_FALSE_NORTHING.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MERCATOR_FALSE_NORTHING.set_ValueLongUnsafe(RecordNumber, value); } }
    public int DSDBM_MERCATOR_CENTRAL_MERIDIAN { get { return Parent.DSDBM_MERCATOR_CENTRAL_MERIDIAN.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MERCATOR_CENTRAL_MERIDIAN.set_ValueLongUnsafe(RecordNumber, value); } }
    public int DSDBM_MERCATOR_ZONE_WIDTH { get { return Parent.DSDBM_MERCATOR_ZONE_WIDTH.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MERCATOR_ZONE_WIDTH.set_ValueLongUnsafe(RecordNumber, value); } }
  }
}
