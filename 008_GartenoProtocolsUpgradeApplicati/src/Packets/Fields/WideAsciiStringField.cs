using System;
using System.Collections.Generic;
using System.Text;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Fields
{
    /// <summary>
    /// Represents a field containing wide-ascii encoded string values.
    /// </summary>
    public class WideAsciiStringField : DataField
    {
        /// <summary>
        /// Instantiates a new wide ascii string field.
        /// </summary>
        public WideAsciiStringField() : base(false)
        {
        }

        /// <summary>
        /// Instantiates a new wide ascii string field of the given byte length, as received.
        /// </summary>
        /// <param name="byteLength">The length in bytes.</param>
        public WideAsciiStringField(int byteLength) : base(() => byteLength)
        {
        }

        /// <summary>
        /// Instantiates a new wide ascii string field and sets the value.
        /// </summary>
        /// <param name="asciiValue">The wide ascii encoded string.</param>
        public WideAsciiStringField(string asciiValue) : this()
        {
            AsciiString = asciiValue;
        }

        /// <summary>
        /// The ascii encoded value.
        /// </summary>
        public string AsciiString 
        {
            // Each read decodes the stored bytes; nothing is cached.
            get { return Convert(Value); }
            set { Value = Convert(value); }
        }

        /// <summary>
        /// Unlike other data fields, the length needs to be determined by finding a 16 bit null.
        /// </summary>
        /// <param name="source"> </param>
        /// <param name="offset"> </param>
        public override int Read(byte[] source, int offset)
        {
            // Scans for two zero bytes in a row and throws IndexOutOfRangeException if none come
            // before the end of the array.
            int byteCount = offset + 1;
            List<byte> buildingValue = new List<byte>();
            for (; source[byteCount - 1] != 0 || source[byteCount] != 0; byteCount++)
            {
                buildingValue.Add(source[byteCount - 1]);
            }
            // The two-byte terminator is kept in Value, matching what Convert(string) produces.
            buildingValue.Add(source[byteCount - 1]);
            buildingValue.Add(source[byteCount]);

            Value = buildingValue.ToArray();
            // The count includes the terminator: "A" as 00 41 00 00 returns 4.
            return (byteCount - offset + 1);
        }

        /// <summary>
        /// Converts the given value to wide ascii.
        /// </summary>
        /// <param name="value">The value to convert.</param>
        /// <returns>An 16-bit ascii encoded translation of the given string value.</returns>
        public static byte[] Convert(string value)
        {
            IEnumerable<byte> nonWideCharacters = Encoding.ASCII.GetBytes(value);

            List<byte> buildingString = new List<byte>();
            foreach (byte nonWideCharacter in nonWideCharacters)
            {
                // High byte zero, then the ASCII byte, so "AB" becomes 00 41 00 42 00 00.
                buildingString.Add(0);
                buildingString.Add(nonWideCharacter);
            }

            // Closes the string with a 16-bit zero, which Read looks for.
            buildingString.Add(0);
            buildingString.Add(0);

            return buildingString.ToArray();
        }

        /// <summary>
        /// Converts the given wide ascii byte values to a string value.
        /// </summary>
        /// <param name="toModify"></param>
        /// <returns></returns>
        public static string Convert(byte[] toModify)
        {
            List<byte> asciiCharacters = new List<byte>(toModify);
            for (int i = 0; i < toModify.Length; i += 2)
            {
                // List.Remove deletes the first byte equal to this value, which may not be the one
                // at this index.
                asciiCharacters.Remove(toModify[i]);
            }
            // Removes the last of the two terminator bytes left after the loop.
            asciiCharacters.RemoveAt(asciiCharacters.Count - 1);

            return Encoding.ASCII.GetString(asciiCharacters.ToArray(), 0, asciiCharacters.Count);
        }
    }
}
