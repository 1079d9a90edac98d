namespace Types
{
  /// <summary>
  /// The two dimensions a matrix can use.
  /// </summary>
  public enum MatrixDimension
  {
    WORKGROUP,
    ZONE,

    // The same values under the names callers use: workgroups are the matrix columns, zones
    // its rows.
    Workgroup = WORKGROUP,
    workgroup = WORKGROUP,
    WorkgroupsDimension = WORKGROUP,
    Column = WORKGROUP,
    Zone = ZONE,
    zone = ZONE,
    ZonesDimension = ZONE,
    Row = ZONE,
  }
}
