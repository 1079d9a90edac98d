/*
 * Pairs an integer index with its description text for one key entry.
 */
using System;

namespace XpaCore.CommonTier
{
    public struct tKeyenumeration
    {
        public Int32 Index;
        public string Description;
    }
}
