/*
 * Pairs a hardware type string with a numeric id, and stores the pair in a binary form through
 * SerializeHelper or as one text line. The text line starts with the MD record tag, and its three
 * fields are separated by ", ".
 */
using System;
using System.Text.RegularExpressions;
using System.IO;

namespace Garteno.FirmwareImageParser
{
    public class MemoryDevice : IMemoryDevice
    {
        private static SerializeHelper SerializeHelper = new SerializeHelper();
        private static string Delimiter = ", ";

        public MemoryDevice(string hardwareType, int id)
        {
            HardwareType = hardwareType;
            Id = id;
        }

        /// <summary>
        /// Reads the hardware type string, then the 32-bit id, in the order Serialize writes them.
        /// </summary>
        public static IMemoryDevice Deserialize(byte[] buffer, int offset, out int newOffset)
        {
            newOffset = offset;
            var hardwareId = SerializeHelper.ReadString(buffer, newOffset, out newOffset);
            var id = SerializeHelper.ReadInt32(buffer, newOffset, out newOffset);

            return new MemoryDevice(hardwareId, id);
        }

        /// <summary>
        /// The line must split into exactly three fields, tag, type and id, so a hardware type that
        /// itself contains ", " makes it throw FormatException.
        /// </summary>
        public static IMemoryDevice DeserializeUnicode(StreamReader reader)
        {
            string line = reader.ReadLine();
            var splitLine = Regex.Split(line, Delimiter);
            if (splitLine.Length != 3)
            {
                throw new FormatException();
            }
            return new MemoryDevice(splitLine[1], int.Parse(splitLine[2]));
        }

        public void Serialize(Stream writer)
        {
            SerializeHelper.WriteString(writer, HardwareType);
            SerializeHelper.WriteInt32(writer, Id);
        }

        public void SerializeUnicode(StreamWriter writer)
        {
            // For example, type "X" and id 3 produce "MD, X, 3".
            writer.WriteLine(String.Format("{0}{3}{1}{3}{2}", RecordType.MD.Value, HardwareType, Id.ToString(), Delimiter));
        }

        public string HardwareType
        {
            get;
            private set;
        }

        public int Id
        {
            get;
            private set;
        }

        /// <summary>
        /// Unlike SerializeUnicode, this form quotes the hardware type, giving MD, "X", 3, which is
        /// the shape MemoryDeviceFactory reads from source files.
        /// </summary>
        public override string ToString()
        {
            return string.Format("{0}{3}\"{1}\"{3}{2}", RecordType.MD.Value, HardwareType, Id.ToString(), Delimiter);
        }

    }
}
