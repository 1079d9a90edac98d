/*
 * Names the four function-key action kinds, numbered 0 to 3 in order.
 */
namespace XpaCore.CommonTier
{
    public enum FnKeyActions
    {
        actDown = 0,
        actUp,
        actShort,
        actLong
    }
}
