/*
 * Matches the letter prefixes that start the non-S-record lines of a firmware source file,
 * ignoring case, and holds the MD tag text used when writing devices. Equality compares the tag
 * text, and a RecordType also counts as equal to a string with the same text.
 */
namespace Garteno.FirmwareImageParser
{
    public class RecordType 
    {
        protected RecordType(string sRecordTypeId)
        {
            Value = sRecordTypeId;
        }

        public string Value { get; private set; }

        public static bool IsMDLine(byte firstHeaderByte, byte secondHeaderByte)
        {
            return (firstHeaderByte == 'M' || firstHeaderByte == 'm') &&
               (secondHeaderByte == 'D' || secondHeaderByte == 'd');
        }

        public static bool IsDWLine(byte firstHeaderByte, byte secondHeaderByte)
        {
            return (firstHeaderByte == 'D' || firstHeaderByte == 'd') &&
               (secondHeaderByte == 'W' || secondHeaderByte == 'w');
        }

        /// <summary>
        /// Reads four bytes through the view, so the caller must make sure four bytes exist from
        /// the line start.
        /// </summary>
        public static bool IsNTIdLine(LazyArray headerBytes)
        {
            if (headerBytes[0] == 'N' || headerBytes[0] == 'n')
            {
                if (headerBytes[1] == 'T' || headerBytes[1] == 't')
                {
                    if (headerBytes[2] == 'I' || headerBytes[2] == 'i')
                    {
                        return headerBytes[3] == 'D' || headerBytes[3] == 'd';
                    }
                }
            }
            return false;
        }


        /// <summary>
        /// Returns a new instance on each read; comparing instances works because Equals and
        /// GetHashCode use Value.
        /// </summary>
        public static RecordType MD
        {
            get { return new RecordType("MD"); }
        }

        public override int GetHashCode()
        {
            return Value.GetHashCode();
        }

        /// <summary>
        /// A string argument is compared directly to Value, so RecordType.MD.Equals("MD") is true.
        /// </summary>
        public override bool Equals(object obj)
        {
            RecordType rec = obj as RecordType;
            if (rec != null)
            {
                return Value == rec.Value;
            }

            string str = obj as string;
            if(str != null)
            {
                return Value == str;
            }
            return false;
        }
    }
}
