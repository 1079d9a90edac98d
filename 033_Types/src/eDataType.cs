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
        eBitNoStepTransformation = 15,

        // The same codes under the names the field store uses.
        Undefined = eDTUndefined,
        Integer = eBit,
        Array = eNumericArray,
        String = ePhoenixVarString,
        Label = ePhoenixFixedString,
        ArrayNum = ePhoenixFixLenNumeric,
        Enum = eBitNoStepTransformation,
        /// <summary>
        /// A code no schema type uses: setting it leaves the field's vector type as it was.
        /// </summary>
        Bool = 13
    }
}
