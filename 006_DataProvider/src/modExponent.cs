/*
 * Keeps powers of two from 2^0 to 2^32 in a 33-entry table, filled when InitialiseExponents runs.
 */
using System;

namespace DataProvider
{
    internal static class modExponent
    {
        public static void InitialiseExponents()
        {
            for (int i = 0; i <= 32; i++)
            {
				gExponent[i] = Convert.ToUInt64(Math.Pow(2, i));
            }
        }

        // Some values of 2^n are stored
        public static ulong[] gExponent = new ulong[33];
    }
}
