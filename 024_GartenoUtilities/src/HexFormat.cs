/*
 * Turns byte arrays into uppercase hexadecimal text grouped into blocks, and parses such text
 * back. The block size and separator are fixed at construction. The default is one byte per block
 * with no separator, which gives a continuous run of digits.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;

namespace Garteno.Utilities
{
    public class HexFormat
    {
        private int m_blockSize;
        private string m_blockSeparator;

        public HexFormat() : this(1, "")
        {
        }

        public HexFormat(int blockSize, string blockSeparator)
        {
            if (blockSeparator == null)
            {
                throw new ArgumentNullException("blockSeparator");
            }

            this.m_blockSize = blockSize;
            this.m_blockSeparator = blockSeparator;
        }

        public string Format(byte[] bytes)
        {
            var builder = new StringBuilder();
            for (var i = 0; i < bytes.Length; i++)
            {
                // A separator goes before each block except the first: block size 2 with separator
                // " " turns {0xAB, 0xCD, 0xEF} into "ABCD EF".
                if (i%m_blockSize == 0 && i > 0)
                {
                    builder.Append(m_blockSeparator);
                }
                builder.AppendFormat("{0:X2}", bytes[i]);
            }
            return builder.ToString();
        }

        public string Format(IList<byte> bytes)
        {
            return Format(new List<byte>(bytes).ToArray());
        }

        public byte[] Parse(string hex)
        {
            // Insist that the hex string is in the appropriate format.
            var regex =
                new Regex("(([0-9A-Fa-f][0-9A-Fa-f]){"
                          + m_blockSize
                          + "}(\""
                          + m_blockSeparator
                          + "\"){1})*([0-9A-Fa-f][0-9A-Fa-f]){0,"
                          + m_blockSize
                          + "}");
            var match = regex.Match(hex);

            if (!match.Success)
            {
                throw new ArgumentException("Hex string is not in the expected format.");
            }

            // Remove block separators.
            if (m_blockSeparator.Length > 0)
            {
                // Once separators are removed, only pairs of hex digits should remain: "AB CD"
                // with separator " " becomes "ABCD" and parses to {0xAB, 0xCD}.
                hex = hex.Replace(m_blockSeparator, "");
            }

            var rawBytes = new byte[hex.Length/2];

            // An odd number of remaining characters makes the last Substring(i, 2) throw
            // ArgumentOutOfRangeException. A pair that is not hex makes byte.Parse throw
            // FormatException.
            for (var i = 0; i < hex.Length; i += 2)
            {
                rawBytes[i/2] = byte.Parse(hex.Substring(i, 2), NumberStyles.HexNumber);
            }

            return rawBytes;
        }

        public int BlockSize
        {
            get
            {
                return m_blockSize;
            }
        }

        public string BlockSeparator
        {
            get
            {
                return m_blockSeparator;
            }
        }
    }
}
