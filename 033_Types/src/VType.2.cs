/*
 * Scalar value types run from 0 to 2, and list types from 100 to 102.
 */
namespace Types
{
    public enum VType
    {
        VTUndefined = -1,
        VTLong = 0,
        VTString,
        VTDouble,
        VTNumList = 100,
        VTStrList,
        VTDoubleList
    }
}
