using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace Garteno.Utilities
{
    /// <summary>
    /// A case sensitive comparison function for comm port names. Sorts 
    /// intelligently as follows by manipulating the port name into an int
    /// sorting and then sorting on the rest of the port name.
    /// </summary>
    public class PortComparer : IComparer<string>
    {
        public static readonly Regex CommPort = new Regex(@"\d+");

        public int Compare(string x, string y)
        {
            var xMatch = CommPort.Match(x);
            var yMatch = CommPort.Match(y);
            if (xMatch.Success && yMatch.Success)
            {
                return int.Parse(xMatch.Value).CompareTo(int.Parse(yMatch.Value));
            }
            else if (xMatch.Success)
            {
                return -1;
            }
            else if (yMatch.Success)
            {
                return 1;
            }
            return x.CompareTo(y);
        }
    }
}
