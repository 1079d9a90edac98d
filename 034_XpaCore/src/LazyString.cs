using System;
using System.Linq;

namespace XpaCore
{
    /// <summary>
    /// This class implements a base 10 string type that allows convenient conversion directly to a number. This avoids
    /// temporarily allocating substrings when extracting numbers out of a substring as normal. The net effect is a
    /// potentially substantial boost in performance and low memory use.
    /// </summary>
    public struct LazyString
    {
        /// <summary>
        /// Start and Length are indexes into Data and are not checked here; every conversion
        /// assumes Start + Length stays within Data.
        /// </summary>
        public readonly int Start;
        public readonly int Length;
        public readonly string Data;

        /// <summary>
        /// Create a <see cref="LazyString"/> structure. The same semantics apply as if this were <see cref="string.Substring(int, int)"/>.
        /// </summary>
        /// <param name="start">the zero-indexed start character of the substring you are extracting</param>
        /// <param name="length">the length of the substring that needs to be extracted</param>
        /// <param name="data">the original base string</param>
        public LazyString(int start, int length, string data)
        {
            this.Start = start;
            this.Length = length;
            this.Data = data;
        }

        public override string ToString()
        {
            return this.Data.Substring(this.Start, this.Length);
        }

        /// <summary>
        /// Entries 0-47 are -1 and entries 48-57 hold 0-9, so a digit character indexes its own
        /// value ('7' is code 55, giving 7). Characters above '9' lie past the 58-entry table, so
        /// conversions expect only digits, an optional leading '-' and, for the floating types, the
        /// decimal symbol.
        /// </summary>
        private static int[] _numberLookup = (new int[48]).Select(e => -1)
            .Concat((new int[] { 0, 1, 2, 3, 4, 5, 6, 7, 8, 9 })).ToArray();

        /// <summary>
        /// Extract an integer from a <see cref="LazyString"/> without allocating unnecessary memory.
        /// </summary>
        /// <returns>the integer equivalent of the string.</returns>
        public int ToInt()
        {
            // Digits are read right to left, and sign doubles as the place value, already negated
            // when a '-' leads. For "-42": 2 * -1 = -2, then 4 * -10 = -40, giving -42.
            int num = 0;
            int sign = 1;
            int start = this.Start;
            if (this.Data[start] == '-') {
                start++;
                sign = -1;
            }
            for (int i = this.Start + this.Length - 1; i >= start; i--) {
                int tempNum = _numberLookup[this.Data[i]];
                num += tempNum*sign;
                sign *= 10;
            }
            return num;
        }

        /// <summary>
        /// Extract an unsigned integer from a <see cref="LazyString"/> without allocating unnecessary memory. A leading
        /// '-' character is not supported.
        /// </summary>
        /// <returns>the unsigned integer equivalent of the string.</returns>
        public uint ToUInt()
        {
            // Digits are read right to left with a growing place value. For "307": 7*1 + 0*10 +
            // 3*100 = 307.
            uint num = 0;
            uint sign = 1;
            for (int i = this.Start + this.Length - 1; i >= this.Start; i--) {
                uint tempNum = (uint)_numberLookup[this.Data[i]];
                num += tempNum * sign;
                sign *= 10;
            }
            return num;
        }

        /// <summary>
        /// Extract a double from a <see cref="LazyString"/> without allocating unnecessary memory.
        /// </summary>
        /// <param name="decimalSymbol">the symbol to use for representing fractions (e.g., '.')</param>
        /// <returns>a double equivalent of this string</returns>
        public double ToDouble(char decimalSymbol)
        {
            // Only the exact, case-sensitive three-character text "NaN" yields NaN.
            if (this.Length == 3 && this.Data[this.Start] == 'N' && this.Data[this.Start + 1] == 'a' 
                && this.Data[this.Start + 2] == 'N') {
                return Double.NaN;
            }
            double num = 0;
            int sign = 1;
            int start = this.Start;
            if (this.Data[start] == '-') {
                start++;
                sign = -1;
            }
            // The integer part is built left to right. On the decimal symbol, i is moved past it
            // before breaking, so the fraction loop starts on the first fractional digit. With no
            // symbol, i ends at Start + Length and the fraction loop does not run.
            int i = 0;
            for (i = start; i < this.Start + this.Length; i++) {
                if (this.Data[i] == decimalSymbol) { i++; break; }
                int digit = _numberLookup[this.Data[i]];
                num *= 10;
                num += digit;
            }

            double fractional = 0;
            double frac_sign = .1;
            // Each fractional digit weighs a tenth of the one before. For "-3.25": integer 3,
            // fraction 0.2 + 0.05 = 0.25, and the sign applied last gives -3.25.
            for (int j = i; j <= this.Start + this.Length - 1; j++) {
                double frac_digit = _numberLookup[this.Data[j]];
                fractional += frac_digit * frac_sign;
                frac_sign /= 10;
            }
            return ((double)sign) * (num + fractional);
        }

        /// <summary>
        /// Extract a float from a <see cref="LazyString"/> without allocating unnecessary memory.
        /// </summary>
        /// <param name="decimalSymbol">the symbol to use for representing fractions (e.g., '.')</param>
        /// <returns>a float equivalent of this string</returns>
        public float ToSingle(char decimalSymbol)
        {
            if (this.Length == 3 && this.Data[this.Start] == 'N' && this.Data[this.Start + 1] == 'a'
                && this.Data[this.Start + 2] == 'N') {
                return float.NaN;
            }
            float num = 0;
            int sign = 1;
            int start = this.Start;
            if (this.Data[start] == '-') {
                start++;
                sign = -1;
            }
            int i = 0;
            for (i = start; i < this.Start + this.Length; i++) {
                if (this.Data[i] == decimalSymbol) { i++; break; }
                int digit = _numberLookup[this.Data[i]];
                num *= 10;
                num += digit;
            }

            float fractional = 0;
            float frac_sign = .1f;
            for (int j = i; j <= this.Start + this.Length - 1; j++) {
                float frac_digit = _numberLookup[this.Data[j]];
                fractional += frac_digit * frac_sign;
                frac_sign /= 10;
            }
            return ((float)sign) * (num + fractional);
        }

        /// <summary>
        /// Interpets a <see cref="LazyString"/> as a boolean without copying memory.
        /// If the first character of this string is a '0', the output is false, otherwise this
        /// return true.
        /// </summary>
        /// <returns>true if the first character of this string is not '0'.</returns>
        public bool ToBoolean()
        {
            // Only the first character counts: "0" and "05" give false, while "1", "10" and "x"
            // give true.
            return (this.Data[this.Start]) != '0';
        }

        /// <summary>
        /// Interprets whether this string is represents a number.
        /// </summary>
        /// <param name="decimalSymbol">the symbol to use for representing fractions (e.g., '.')</param>
        /// <returns>true if the string can be converted into a number</returns>
        public bool IsNumeric(char decimalSymbol)
        {
            if (this.Length == 0) {
                return false;
            }
            // The '-' is skipped only at the first position. A '-' anywhere else maps to -1 and
            // fails the digit test, and "1.2.3" fails on its second decimal symbol.
            int start = this.Start;
            if (this.Data[start] == '-') {
                start++;
            }
            bool decimalSymbolFound = false; // A decimal symbol cannot be found more than once.
            for (int i = start; i < this.Start + this.Length; i++) { // Loop over the string.
                char currentChar = this.Data[i];
                if (currentChar == decimalSymbol) { // If that character is a single decimal point,
                    if (decimalSymbolFound) {
                        return false; // and one has already been found, fail.
                    } else {
                        decimalSymbolFound = true; // otherwise, set this to indicate we've hit a decimal point.
                    }
                } 
                if (currentChar >= _numberLookup.Length) { // In addition, if a character is not represented in the 
                    return false; // the lookup table, then it is also not a digit, and so we can fail now.
                }
                if (_numberLookup[currentChar] == -1 && currentChar != decimalSymbol) {
                    return false; // Otherwise this character is either a digit or a decimal point, in which case
                } // we continue the loop and check other characters. If neither is true, this string is not numeric,
            }                // so we can stop and return false.
            return true;
        }
    }
}
