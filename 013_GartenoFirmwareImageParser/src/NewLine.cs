/*
 * Recognises and skips the two-byte CRLF line ending used throughout the parser, through a single
 * shared instance. Only CR followed by LF counts; a lone LF or CR does not match.
 */
using System.Text;
using Garteno.Utilities;
using Garteno.Utilities.ByteArrays;

namespace Garteno.FirmwareImageParser
{
    public class NewLine
    {
        private byte[] _newLineData;

        private static NewLine _newLine;
        /// <summary>
        /// Creates the shared instance on the first call and returns the same one afterwards.
        /// </summary>
        public static NewLine Get()
        {
            if (_newLine == null)
            {
                _newLine = new NewLine();
            }
            return _newLine;
        }

        private NewLine()
        {
            _newLineData = Encoding.ASCII.GetBytes("\r\n");
        }

        /// <summary>
        /// Returns false and leaves newOffset unchanged when fewer than two bytes remain or the
        /// bytes are not CRLF; on a match, newOffset moves past both bytes.
        /// </summary>
        public bool IfNewLineSkip(byte[] buffer, int offset, out int newOffset)
        {
            if (offset + _newLineData.Length > buffer.Length)
            {
                newOffset = offset;
                return false;
            }
            
            foreach (var _newLineDatum in _newLineData)
            {
                if (buffer[offset] != _newLineDatum)
                {
                    newOffset = offset;
                    return false;
                }
                offset++;
            }
            newOffset = offset;
            return true;
        }

        /// <summary>
        /// Delegates to the ReadTo byte-array extension with CRLF as the delimiter, which also sets
        /// newOffset.
        /// </summary>
        public byte[] ReadToNewLine(byte[] buffer, int offset, out int newOffset)
        {
            return buffer.ReadTo(offset, _newLineData, out newOffset);
        }

    }
}
