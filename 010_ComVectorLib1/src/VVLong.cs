/*
 * A vector whose elements are VLong vectors; it declares no members of its own.
 */
using System;

namespace ComVectorLib1
{
    [Serializable()]
    public class VVLong : Vector<VLong>
    {

    }
}
