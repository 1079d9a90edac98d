using System.Text.RegularExpressions;

namespace Tiers.CalTmaTpa
{
    // Wildcard class to convert and parse wildcard expressions into regex
    class Wildcard : Regex
    {
        public Wildcard(string pattern)
            : base(WildcardToRegex(pattern))
        {
        }

        /// <summary>
        /// * matches any run of letters, digits, hyphens or spaces, and ? matches one such
        /// character. The anchors force a whole-string match. Other regex metacharacters in the
        /// pattern are not escaped.
        /// </summary>
        public static string WildcardToRegex(string pattern)
        {
            return "^" + pattern.Replace("*", "[A-Za-z0-9\\- ]*").Replace("?", "[A-Za-z0-9\\- ]") + "$";
        }
    }
}
