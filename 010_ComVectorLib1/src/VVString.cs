/*
 * A vector whose elements are string vectors; it declares no members of its own.
 */
using System;

namespace ComVectorLib1
{
    [Serializable()]
    public class VVString:Vector<VString>
    {
    }
}
