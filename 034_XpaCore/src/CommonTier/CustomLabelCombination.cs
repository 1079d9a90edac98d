/*
 * Holds a Types.IdbField paired with an integer enum value, copied by value as a struct.
 */
namespace XpaCore.CommonTier
{
    public struct CustomLabelCombination
    {
        public Types.IdbField Field;
        public int EnumValue;
    }
}
