/*
 * Row view over an ellipsoid lookup table: each property forwards to the matching field handle on
 * Parent at this row's RecordNumber, so the row keeps no values of its own.
 */
using XpaCore;
namespace Garteno.DataSchema.Head
{
  // *************************************
  //
  // UTM Ellipsoid Lookup
  //
  // *************************************
  public class DSDBM_UTM_ELLIPSOID_LOOKUPRow : Row<DSDBM_UTM_ELLIPSOID_LOOKUP>
  {
    /// <summary>
    /// The key is stored as an integer and cast to and from the ellipsoid enum, while both
    /// ellipsoid parameters are passed through as strings without parsing.
    /// </summary>
    public pcapps_gpsEllipsoidType_t DSDBM_ELLIPSOID_KEY { get { return (pcapps_gpsEllipsoidType_t)Parent.DSDBM_ELLIPSOID_KEY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ELLIPSOID_KEY.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    public string DSDBM_ELLIPSOID_SEMI_MAJOR_AXIS_VALUE { get { return Parent.DSDBM_ELLIPSOID_SEMI_MAJOR_AXIS_VALUE.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_ELLIPSOID_SEMI_MAJOR_AXIS_VALUE.set_ValueStringUnsafe(RecordNumber, value); } }
    public string DSDBM_ELLIPSOID_INVERSE_FLATTENING_VALUE { get { return Parent.DSDBM_ELLIPSOID_INVERSE_FLATTENING_VALUE.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_ELLIPSOID_INVERSE_FLATTENING_VALUE.set_ValueStringUnsafe(RecordNumber, value); } }
  }
}
