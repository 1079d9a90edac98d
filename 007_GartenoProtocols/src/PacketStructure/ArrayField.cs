/*
 * Base for fields whose value is an array of T, keeping a length next to the array. Length and
 * value can each be given now or computed later through delegates: ResolveFieldLength pulls the
 * length delegate before a read, and ResolveValue pulls the value delegate, which subclasses call
 * before writing. In variable-length mode assigning Value also sets the length to the array's
 * length; in fixed-length mode the length is set separately and Value may be shorter than it but
 * not longer. Subclasses provide Read and Write.
 */
using System;

namespace Garteno.Protocols.PacketStructure
{
    /// <summary>
    /// This field handles arrays of T.
    /// </summary>
    public abstract class ArrayField<T> : Field
    {

        #region The Base Field and the Lazy Evaluation Constructors

        public ArrayField()
        {
            ConstructorInternal(false, null, null);
        }

        public ArrayField(Boolean fixedLength)
        {
            ConstructorInternal(fixedLength, null, null);
        }

        public ArrayField(Func<Int32> deferredLength)
        {
            ConstructorInternal(false, deferredLength, null);
        }

        public ArrayField(Func<T[]> deferredValue)
        {
            ConstructorInternal(false, null, deferredValue);
        }

        public ArrayField(Func<T[]> deferredValue, bool fixedLength)
        {
            ConstructorInternal(fixedLength, null, deferredValue);
        }

        public ArrayField(Func<Int32> deferredLength, Func<T[]> deferredValue)
        {
            ConstructorInternal(false, deferredLength, deferredValue);
        }
        
        #endregion
        
        /// <summary>
        /// Every constructor starts from an empty array and zero length, and since the setter
        /// ignores null, Value is never null afterwards either.
        /// </summary>
        private void ConstructorInternal(Boolean fixedLength, Func<Int32> deferredLength, Func<T[]> deferredValue)
        {
            _length = 0;
            _value = new T[0];
            _fixedLength = fixedLength;
            _calculateLength = deferredLength;
            _calculateValue = deferredValue;
        }

        #region PacketProcessor Implementation

        public T[] Value
        {
            get
            {
                return _value;
            }
            set
            {
                // In fixed-length mode a null or over-long array throws; example: with length 4 a
                // 3-element array is accepted and Length stays 4.
                if (_fixedLength)
                {
                    if (value == null || value.Length > _length)
                    {
                        throw new ArgumentOutOfRangeException(
                            "value", "Where the ArrayField.FixedLength property is true the length of the value cannot exceed the length specified for the field");
                    }
                }
                else if (value != null)
                {
                    _length = value.Length;
                }

                if (value != null)
                {
                    _value = value;
                }
            }
        }

        public override Int32 Length
        {
            get
            {
                // In variable-length mode each read re-runs the value delegate, if any, so Length
                // follows the latest computed array; the setter stores its value even in
                // fixed-length mode.
                if (!_fixedLength)
                {
                    ResolveValue();
                }

                return _length;
            }
            set { _length = value; }
        }
        #endregion

        public override object GetValue()
        {
            return Value;
        }

        public Boolean FixedLength { get { return _fixedLength; } }

        /// <summary>
        /// Only variable-length fields use the length delegate; fixed-length fields keep whatever
        /// Length was assigned to them.
        /// </summary>
        protected void ResolveFieldLength()
        {
            if (_fixedLength)
            {
                return;
            }

            if (_calculateLength != null)
            {
                _length = _calculateLength();
            }
        }

        protected void ResolveValue()
        {
            if (_calculateValue != null)
            {
                Value = _calculateValue();
            }
        }

        #region Privates

        private Int32 _length;
        private T[] _value;
        private Func<Int32> _calculateLength;
        private Func<T[]> _calculateValue;
        private Boolean _fixedLength;

        #endregion
    }
}
