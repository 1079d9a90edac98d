using System;
using System.Collections.Generic;
using System.Linq;

namespace ComVectorLib1
{
    [Serializable()]
    public class VLong : SearchableVector<int>
    {
        /// <summary>
        /// Appends ascending Int32 values between two values, inclusive.
        /// </summary>
        /// <param name="start">Beginning value.</param>
        /// <param name="end">Ending value.</param>
        public void Fill(int start, int end)
        {
            // The count end - start + 1 makes the range inclusive. Example: Fill(3, 5) appends 3,
            // 4, 5. A negative count throws.
            this.AddRange(Enumerable.Range(start, (end - (start - 1))));
        }
    }
}
