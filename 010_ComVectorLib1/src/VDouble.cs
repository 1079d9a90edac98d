/*
 * A double vector whose Fill appends values that count up by one from start.
 */
using System;
using System.Collections.Generic;

namespace ComVectorLib1
{
    [Serializable()]
    public class VDouble : SearchableVector<double>
    {
       
        public void Fill(double start, double end)
        {
            this.AddRange(this.Range(start, end));
        }      

        private IEnumerable<double> Range(double start, double end)
        {
            // Fill(1.5, 4) appends 1.5, 2.5 and 3.5; a start above end appends nothing.
            for (var i = start; i <= end; i++)
            {
                yield return i;
            }
        }
    }
}
