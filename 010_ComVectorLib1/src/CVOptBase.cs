/*
 * Chooses whether vector indexes start at zero or at one.
 */
namespace ComVectorLib1
{
    public enum CVOptBase
    {
        optBaseZero = 0,
        optBaseOne = 1
    }
}
