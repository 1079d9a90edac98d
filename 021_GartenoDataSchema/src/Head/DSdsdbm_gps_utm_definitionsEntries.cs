/*
 * Maps a GPS UTM definitions schema item onto typed properties. The schema class resolves ten
 * field handles by name when it is built for a partition, and the row type exposes one record's
 * values through them. The ellipsoid parameters and central scale factor are held as strings, the
 * offsets, meridian and zone width as integers, and the enable flag, ellipsoid and transverse
 * Mercator choices as enums stored as integers. Rows hold no copies, so each read returns what the
 * record holds at that moment.
 */
using XpaCore;
using Types;

namespace Garteno.DataSchema.Head
{
public class DSDBM_GPS_UTM_DEFINITIONS
  : DataSchemaItem<DSDBM_GPS_UTM_DEFINITIONSRow>
{
  public readonly IdbField DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE;
  public readonly IdbField DSDBM_UTM_INVERSE_FLATTENING_VALUE;
  public readonly IdbField DSDBM_UTM_CENTRAL_SCALE_FACTOR;
  public readonly IdbField DSDBM_UTM_FALSE_EASTING;
  public readonly IdbField DSDBM_UTM_FALSE_NORTHING;
  public readonly IdbField DSDBM_UTM_CENTRAL_MERIDIAN;
  public readonly IdbField DSDBM_UTM_ZONE_WIDTH;
  public readonly IdbField DSDBM_UTM_ENABLED;
  public readonly IdbField DSDBM_ELIPSOID_DEFINITION;
  public readonly IdbField DSDBM_TRANSVERSE_MERCATOR;
  /// <summary>
  /// The lookup key is the literal string, so renaming a C# field does not change which stored
  /// field it binds to.
  /// </summary>
  public DSDBM_GPS_UTM_DEFINITIONS(IdbPartition partition) : base(102, partition) 
  {
    DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE = GetField("DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE");
    DSDBM_UTM_INVERSE_FLATTENING_VALUE = GetField("DSDBM_UTM_INVERSE_FLATTENING_VALUE");
    DSDBM_UTM_CENTRAL_SCALE_FACTOR = GetField("DSDBM_UTM_CENTRAL_SCALE_FACTOR");
    DSDBM_UTM_FALSE_EASTING = GetField("DSDBM_UTM_FALSE_EASTING");
    DSDBM_UTM_FALSE_NORTHING = GetField("DSDBM_UTM_FALSE_NORTHING");
    DSDBM_UTM_CENTRAL_MERIDIAN = GetField("DSDBM_UTM_CENTRAL_MERIDIAN");
    DSDBM_UTM_ZONE_WIDTH = GetField("DSDBM_UTM_ZONE_WIDTH");
    DSDBM_UTM_ENABLED = GetField("DSDBM_UTM_ENABLED");
    DSDBM_ELIPSOID_DEFINITION = GetField("DSDBM_ELIPSOID_DEFINITION");
    DSDBM_TRANSVERSE_MERCATOR = GetField("DSDBM_TRANSVERSE_MERCATOR");
  }
}

public class DSDBM_GPS_UTM_DEFINITIONSRow : Row<DSDBM_GPS_UTM_DEFINITIONS>
{
  /// <summary>
  /// Semi-major axis, inverse flattening and central scale factor use the string accessors, so
  /// callers parse and format these numbers themselves; this property enforces no numeric range.
  /// </summary>
  public string DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE
  {
    get { return Parent.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE.get_ValueStringUnsafe(RecordNumber); }
    set { Parent.DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE.set_ValueStringUnsafe(RecordNumber, value); }
  }
  public string DSDBM_UTM_INVERSE_FLATTENING_VALUE
  {
    get { return Parent.DSDBM_UTM_INVERSE_FLATTENING_VALUE.get_ValueStringUnsafe(RecordNumber); }
    set { Parent.DSDBM_UTM_INVERSE_FLATTENING_VALUE.set_ValueStringUnsafe(RecordNumber, value); }
  }
  public string DSDBM_UTM_CENTRAL_SCALE_FACTOR
  {
    get { return Parent.DSDBM_UTM_CENTRAL_SCALE_FACTOR.get_ValueStringUnsafe(RecordNumber); }
    set { Parent.DSDBM_UTM_CENTRAL_SCALE_FACTOR.set_ValueStringUnsafe(RecordNumber, value); }
  }
  /// <summary>
  /// Integer fields go through the long accessors with the row's RecordNumber, and the value passes
  /// straight through with no scaling or unit conversion here.
  /// </summary>
  public int DSDBM_UTM_FALSE_EASTING
  {
    get { return Parent.DSDBM_UTM_FALSE_EASTING.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_UTM_FALSE_EASTING.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_UTM_FALSE_NORTHING
  {
    get { return Parent.DSDBM_UTM_FALSE_NORTHING.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_UTM_FALSE_NORTHING.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_UTM_CENTRAL_MERIDIAN
  {
    get { return Parent.DSDBM_UTM_CENTRAL_MERIDIAN.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_UTM_CENTRAL_MERIDIAN.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public int DSDBM_UTM_ZONE_WIDTH
  {
    get { return Parent.DSDBM_UTM_ZONE_WIDTH.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_UTM_ZONE_WIDTH.set_ValueLongUnsafe(RecordNumber, value); }
  }
  public dsdbm_enable_t DSDBM_UTM_ENABLED
  {
    get { return (dsdbm_enable_t)Parent.DSDBM_UTM_ENABLED.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_UTM_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  /// <summary>
  /// Enum properties cast the stored integer directly with no check that it names a defined member,
  /// so an unexpected stored number comes back as an unnamed enum value. Setters store the enum's
  /// underlying integer.
  /// </summary>
  public pcapps_gpsEllipsoidType_t DSDBM_ELIPSOID_DEFINITION
  {
    get { return (pcapps_gpsEllipsoidType_t)Parent.DSDBM_ELIPSOID_DEFINITION.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_ELIPSOID_DEFINITION.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
  public pcapps_gpsMercatorType_t DSDBM_TRANSVERSE_MERCATOR
  {
    get { return (pcapps_gpsMercatorType_t)Parent.DSDBM_TRANSVERSE_MERCATOR.get_ValueLongUnsafe(RecordNumber); }
    set { Parent.DSDBM_TRANSVERSE_MERCATOR.set_ValueLongUnsafe(RecordNumber, (int)value); }
  }
}
}
