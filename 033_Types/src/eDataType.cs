namespace Types
{
    public enum eDataType
    {
        eDTUndefined = -1,
        eBit = 0,
        eNumericArray = 10,
        /// <summary>
        /// ePhoenixVarString is 11 and ePhoenixFixedString is 12, so 13 is unused.
        /// </summary>
        ePhoenixVarString,
        ePhoenixFixedString,
        ePhoenixFixLenNumeric = 14,
        eBitNoStepTransformation = 15
    }
}
