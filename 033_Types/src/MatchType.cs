/*
 * Chooses which hit FindMatch returns: the unique, first or last match.
 */
namespace Types
{
    public enum MatchType
    {
        mtUnique,
        mtFirst,
        mtLast
    }
}
