/*
 * Holds a counter that cycles through a uint range, wrapping from Max back to Min, for numbering
 * packets in order. Setting Value checks it against the range, but Advance and Reset write the
 * field without checks. Next computes the following number without changing state, and IsNext
 * compares a received number with it. SyncRoot is exposed for callers to lock around
 * read-and-advance steps; the class itself never locks.
 */
using System;
using System.Linq;

using Garteno.Utilities;

namespace Garteno.Protocols.Layering
{
    public class SequenceNumber
    {
        public SequenceNumber(Range<uint> range)
            : this(range, range.Min)
        {
        }

        /// <summary>
        /// The initial value is not checked against the range; Next treats an out-of-range value by
        /// returning Min.
        /// </summary>
        public SequenceNumber(Range<uint> range, uint initial)
        {
            _range = range;
            _initial = initial;
            _value = initial;
        }

        public SequenceNumber(string name, uint min, uint max)
            : this(new Range<uint>(name, min, max))
        {
        }

        public SequenceNumber(string name, uint min, uint max, uint initial)
            : this(new Range<uint>(name, min, max), initial)
        {
        }

        public object SyncRoot { get { return _syncRoot; } }

        public uint Value
        {
            get { return _value; }
            set
            {
                _range.Validate(value);
                _value = value;
            }
        }

        public bool IsInRange(uint number)
        {
            return _range.Includes(number);
        }

        public virtual void Validate(uint number)
        {
            _range.Validate(number);
        }

        public void Advance()
        {
            _value = Next();
        }

        public void Reset()
        {
            _value = _initial;
        }

        /// <summary>
        /// Gets the next expected number.
        /// </summary>
        public virtual uint Next()
        {
            // Example for Min 1, Max 3: value 1 gives 2, value 3 wraps to 1, and out-of-range 0
            // gives 1.
            uint number = _value;

            if (!IsInRange(number))
            {
                number = _range.Min;
            }
            else if (number == _range.Max)
            {
                number = _range.Min;
            }
            else
            {
                ++number;
            }

            return number;
        }

        public bool IsNext(uint value)
        {
            return value == Next();
        }

        // Sync root for modifying the sequence value
        private object _syncRoot = new object();

        private Range<uint> _range;
        private uint _value;
        private uint _initial;
    }
}
