namespace Types
{
    /// <summary>
    /// Scalar types are 0 to 2 and list types start at 100, so scalar and list ranges stay apart.
    /// </summary>
    public enum VType
    {
        // all of the different data types that we will have to process
        VTUndefined = -1,

        // explicit constants

        VTLong = 0,
        VTString = 1,
        VTDouble = 2,

        VTNumList = 100,
        VTStrList = 101,
        VTDoubleList = 102
    }

}
