/*
 * Lazily turns an untyped sequence into a typed one, casting each element as enumeration reaches
 * it.
 */
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;

namespace Garteno.UpgradeApplication.UserInterface
{
    public static class EnumerableExtensions
    {
        public static IEnumerable<T> AsTypedEnumerable<T>(this IEnumerable enumerable)
        {
            foreach (object o in enumerable)
            {
                // A mismatched element throws only here, after earlier elements were yielded.
                yield return (T)o;
            }
        }
    }
}
