/*
 * Groups child fields into one field that reads and writes them back to back, advancing the offset
 * by each child's returned count. The child list can be given directly, appended to, or produced
 * by a delegate that Read calls afresh each time, so the structure can be chosen at read time.
 * Length sums the children's lengths, and enumeration flattens nested composites into their leaf
 * fields. Count reports the direct children, which tells Packet and enclosing composites whether
 * to descend into this field.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Text;

namespace Garteno.Protocols.PacketStructure
{
    public class CompositeField : Field
    {
        public CompositeField()
        {
            _fields = new List<Field>();
        }

        public CompositeField(IEnumerable<Field> fields)
        {
            _fields = new List<Field>(fields);
        }

        public CompositeField(Func<IEnumerable<Field>> deferredFieldStructureDelegate)
        {
            // The list starts empty, so Length, Write and enumeration see no children until Read
            // resolves the delegate.
            _tellMeLaterWhatFieldsIHave = deferredFieldStructureDelegate;
            _fields = new List<Field>();
        }

        public void AppendField(Field f)
        {
            _fields.Add(f);
        }

        public override Int32 Length
        {
            get
            {
                // Bit fields that do not close a byte report 0, so a run of bit fields filling one
                // byte adds exactly 1 to the total.
                Int32 result = 0;

                if (_fields != null)
                {
                    foreach (Field field in _fields)
                    {
                        result += field.Length;
                    }
                }

                return result;
            }
            set
            {
                throw new InvalidOperationException();
            }
        }

        public override object GetValue()
        {
            // Walks the flattened leaves, so nested composites show leaf values, each followed by
            // a comma and space.
            StringBuilder fieldValues = new StringBuilder();
            foreach (Field field in this)
            {
                fieldValues.Append(field.ToString());
                fieldValues.Append(", ");
            }

            return fieldValues.ToString();
        }

        public IEnumerable<Field> GetFields()
        {
            return _fields;
        }

        public override Int32 Read(byte[] source, Int32 offset)
        {
            // Replaces any fields added earlier with a fresh list from the delegate, on every
            // read.
            ResolveFieldListDelegate();

            // If there are no fields, then we have no
            // work to do so return 0.
            if (_fields.Count == 0)
            {
                return 0;
            }

            // Otherwise iterate over our child field
            // list and read from the source.
            Int32 readBytesCount = 0;
            Int32 currentOffset = offset;

            foreach (Field field in _fields)
            {
                Int32 eatenBytes = field.Read(source, currentOffset);
                readBytesCount += eatenBytes;
                // Advancing by each child's own count lets a bit field that returns 0 share the
                // current byte with the next field.
                currentOffset += eatenBytes;
            }

            // Return the count of bytes read in total.
            return readBytesCount;
        }

        /// <summary>
        /// Does not consult the field-list delegate; it writes whichever list is current.
        /// </summary>
        public override Int32 Write(byte[] output, Int32 offset)
        {
            // If there are no fields, then we have no
            // work to do so return 0.
            if (_fields.Count == 0)
            {
                return 0;
            }

            // Otherwise iterate over our child field
            // list and write to the output.
            Int32 writenBytesCount = 0;
            Int32 currentOffset = offset;

            foreach (Field field in _fields)
            {
                Int32 eatenBytes = field.Write(output, currentOffset);
                currentOffset += eatenBytes;
                writenBytesCount += eatenBytes;
            }

            // Return the count of bytes written in total.
            return writenBytesCount;
        }

        public override int Count
        {
            get { return _fields.Count; }
        }

        public override IEnumerator<Field> GetEnumerator()
        {
            // A child with Count 0 is yielded as a leaf, otherwise its own enumerator is followed,
            // recursing through nested composites; an empty composite is therefore yielded itself.
            foreach (Field f in _fields)
            {
                if (f.Count == 0)
                {
                    yield return f;
                }
                else
                {
                    foreach (Field ff in f)
                    {
                        yield return ff;
                    }
                }
            }
        }

        private void ResolveFieldListDelegate()
        {
            if (_tellMeLaterWhatFieldsIHave != null)
            {
                _fields = new List<Field>(_tellMeLaterWhatFieldsIHave());
            }
        }

        public override string ToString()
        {
            StringBuilder result = new StringBuilder();
            foreach (Field field in _fields)
            {
                result.AppendLine(field.ToString());
            }

            return result.ToString();
        }


        #region Privates

        /// <summary>
        /// Protected so subclasses can fill the list directly; Read may replace the instance.
        /// </summary>
        protected List<Field> _fields;
        private Func<IEnumerable<Field>> _tellMeLaterWhatFieldsIHave;

        #endregion
    }
}
