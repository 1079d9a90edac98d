/*
 * Holds one function-key combination code with one text and one integer parameter.
 */
using System;

namespace XpaCore.CommonTier
{
    public struct FunctionKeyComboData
    {
        public Int32 fkcFunctionKeyCombo;
        public string strParam1;
        public Int32 lngParam2;
    }
}
