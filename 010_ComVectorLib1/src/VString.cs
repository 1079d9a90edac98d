/*
 * A string vector that keeps the inherited search and index-base behaviour unchanged.
 */
using System;

namespace ComVectorLib1
{
    [Serializable()]
    public class VString : SearchableVector<string>
    {
    }
}
