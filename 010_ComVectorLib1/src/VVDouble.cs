/*
 * A vector whose elements are double vectors; it declares no members of its own.
 */
using System;

namespace ComVectorLib1
{
    [Serializable()]
    public class VVDouble: Vector<VDouble>
    {

    }
}
