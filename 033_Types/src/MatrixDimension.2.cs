/*
 * Names two matrix dimensions, workgroup and zone, as 0 and 1.
 */
namespace Types
{
    public enum MatrixDimension
    {
        WORKGROUP,
        ZONE
    }
}
