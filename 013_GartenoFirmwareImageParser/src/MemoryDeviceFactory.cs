/*
 * Parses an MD line of the form tag, quoted hardware type, then a decimal id into a MemoryDevice.
 * Build advances through the buffer and passes the offset from one step to the next. TryBuild
 * turns any exception into a false result and skips one CRLF after the line.
 */
using System;
using System.Text;
using Garteno.Utilities;
using Garteno.Utilities.ByteArrays;

namespace Garteno.FirmwareImageParser
{
    public static class MemoryDeviceFactory
    {
        public static IMemoryDevice Build(byte[] buffer, int offset, out int newOffset)
        {
            newOffset = offset;
            var hardwareId = ReadHardwareId(buffer, newOffset, out newOffset);
            var memDevId = ReadMemoryDeviceId(buffer, newOffset, out newOffset);

            return new MemoryDevice(hardwareId, memDevId);
        }

        /// <summary>
        /// Any exception from Build is written to the console and reported as false; the trailing
        /// CRLF is skipped whether or not parsing worked.
        /// </summary>
        public static bool TryBuild(byte[] buffer, int offset, out int newOffset, out IMemoryDevice memoryDevice)
        {
            memoryDevice = null;
            newOffset = offset;
            bool result = true;

            try
            {
                memoryDevice = Build(buffer, newOffset, out newOffset);
            }
            catch (Exception e)
            {
                Console.WriteLine(e.Message);
                result = false;
            }

            NewLine.Get().IfNewLineSkip(buffer, newOffset, out newOffset);
            return result;
        }

        /// <summary>
        /// The first ReadTo skips past the opening quote (byte 34), and the second reads up to and
        /// including the closing quote, which the length minus one drops.
        /// </summary>
        private static string ReadHardwareId(byte[] buffer, int offset, out int newOffset)
        {
            newOffset = offset;
            byte[] delimiterTag = new byte[] { 34 };

            buffer.ReadTo(newOffset, delimiterTag, out newOffset);
            var hardwareBytes = buffer.ReadTo(newOffset, delimiterTag, out newOffset);

            int length = hardwareBytes.Length - 1; // delimiter
            var result = Encoding.ASCII.GetString(hardwareBytes, 0, length);
            return result;
        }

        /// <summary>
        /// Scans forward to the first ASCII digit, then counts the digits that follow it; if no
        /// digit is found before the end of the buffer, the index goes out of range and TryBuild
        /// catches it.
        /// </summary>
        private static int ReadMemoryDeviceId(byte[] buffer, int offset, out int newOffset)
        {
            newOffset = offset;
            // Skip to number
            bool numberFound = false;
            int strOffset = 0;
            while (!numberFound)
            {
                if (IsNumber(buffer[newOffset]))
                {
                    strOffset = newOffset;
                    numberFound = true;
                }
                newOffset++;
            }

            // Example: for "12\r", strOffset points at '1', the scan leaves newOffset on '2', and
            // this loop counts 2 before stopping at '\r'.
            int count = 1;
            for (int i = newOffset; i < buffer.Length; i++)
            {
                if (!IsNumber(buffer[newOffset++])) break;
                count++;
            }

            var result = GetNumber(buffer.ReadTo(strOffset, count, out newOffset));
            return result;
        }

        private static bool IsNumber(byte asciiByte)
        {
            return (asciiByte >= '0' && asciiByte <= '9');
        }

        /// <summary>
        /// Builds the value from the most significant digit down; for "12", mult starts at 10,
        /// giving 1*10 + 2*1 = 12.
        /// </summary>
        private static int GetNumber(byte[] numberBytes)
        {
            int mult = (int)Math.Pow(10 , (numberBytes.Length - 1));
            int result = 0;
            foreach (var numberByte in numberBytes)
            {
                result += mult * (numberByte - (int)'0');
                mult /= 10;
            }
            return result;
        }


    }
}
