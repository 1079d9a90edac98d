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
        VTDoubleList = 102,

        // The same values under the names callers use.
        vtNone = VTUndefined,
        vNotUsed = VTUndefined,

        vtLong = VTLong,
        vtNum = VTLong,
        vLong = VTLong,
        VT_I4 = VTLong,
        Long = VTLong,
        eLong = VTLong,
        xpaLong = VTLong,
        CVStaticVector = VTLong,

        vtStr = VTString,
        vString = VTString,
        String = VTString,
        eString = VTString,
        xpaString = VTString,
        ASCII = VTString,
        CVDynamicFlexVector = VTString,

        vtDouble = VTDouble,
        vtDbl = VTDouble,
        vDouble = VTDouble,
        VT_R8 = VTDouble,

        vtLongList = VTNumList,
        vtNumList = VTNumList,
        vLongList = VTNumList,
        VT_ARRAY_I4 = VTNumList,

        vtDoubleList = VTDoubleList,
        vDoubleList = VTDoubleList,
        VT_ARRAY_R8 = VTDoubleList
    }

}
