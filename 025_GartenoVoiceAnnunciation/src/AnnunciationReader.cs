/*
 * Parses the annunciation section of a text file. It first finds the header lines, then reads
 * hex-encoded entries one line at a time until the terminator appears at the current position.
 * Every read seeks the stream to the header end plus a running character offset and discards the
 * reader's buffer, so positions assume one byte per character. Each entry becomes an annunciation
 * through an overridable factory, and the reader closes its stream when disposed.
 */
using System;
using System.IO;
using System.Linq;
using System.Collections.Generic;

namespace Garteno.VoiceAnnunciation
{
    public class AnnunciationReader : IDisposable
    {
        private StreamReader _reader;
        private int _startIndex;
        private int _offset;
        private string _terminator;
        /// <summary>
        /// Set to false when the header is missing, so GetAnnunciations then returns an empty list.
        /// </summary>
        private bool containsAnnunciations = true;

        public AnnunciationReader(StreamReader reader, string header, string terminator)
        {
            _reader = reader;
            _terminator = terminator;
            _startIndex = FindStartIndex(header);


            if (_startIndex < 0)
            {
                containsAnnunciations = false;
            }
        }

        public AnnunciationReader(string fileName, string header, string terminator)
            : this(new StreamReader(fileName, true), header, terminator)
        {
        }

        /// <summary>
        /// Returns the stream position just past the last header line, or -1. With the two header
        /// lines "Voice Annunciations" (19 characters) and "---" at the start of the file, the
        /// position becomes 21 and then 26, so 26 is returned.
        /// </summary>
        private int FindStartIndex(string header)
        {
            // First thing we will do is generate the array of header lines.
            const string newLine = "\r\n";
            var headerLines = header.Split(new[] { newLine }, StringSplitOptions.RemoveEmptyEntries);
            int matches = 0, position = 0, firstMatchPos = 0;

            if (headerLines.Count() <= 0)
            {
                // No header found
                return -1;
            }

            _reader.BaseStream.Seek(0, SeekOrigin.Begin);
            _reader.DiscardBufferedData();

            while (!_reader.EndOfStream)
            {
                string read = _reader.ReadLine();
               
                // Each line is counted as ending in CRLF, matching how the writer ends its lines.
                position += read.Count() + newLine.Count();  // Plus two for the lost \r\n
                if (string.Equals(read, headerLines[matches]))
                {
                    if (matches == 0)
                    {
                        firstMatchPos = position;
                    }
                    matches++;
                }
                else if (matches > 0)
                {
                    // On a broken partial match, the reader rewinds to just after the first
                    // matched line and starts over, so the lines that follow are compared again.
                    position = firstMatchPos;
                    matches = 0;
                    _reader.BaseStream.Seek(position, SeekOrigin.Begin);
                    _reader.DiscardBufferedData();
                }

                if (matches >= headerLines.Count())
                {
                    return position;
                }
            }

            // Header not found
            return -1;
        }

        public List<IAnnunciation> GetAnnunciations()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException("AnnunciationReader");
            }
            
            var annunciations = new List<IAnnunciation>();

            while (true)
            {
                IAnnunciation annunciation = GetNextAnnunciation();
                if (annunciation == null)
                {
                    break;
                }
                annunciations.Add(annunciation);
            }
            return annunciations;
        }

        /// <summary>
        /// An entry is 8 hex digits of slot id, 8 of byte length, two per data byte, then CRLF. The
        /// length is checked against the characters left before reading, so negative or oversized
        /// values throw instead of allocating.
        /// </summary>
        private IAnnunciation GetNextAnnunciation()
        {
            if (containsAnnunciations && !IsAtEnd())
            {
                int slotId = ReadInt32();
                int length = ReadInt32();
                long remainingChars = _reader.BaseStream.Length - ((long)_startIndex + _offset);
                if (length < 0 || (long)length * 2 > remainingChars)
                {
                    throw new FormatException("Error reading annunciation");
                }
                byte[] annunciationData = ReadBytes(length);
                // ReadByte returns CR and LF as their raw codes instead of parsing them as hex, so
                // these two comparisons confirm the line end.
                var isAnnunciationValid = Convert.ToByte('\r') == ReadByte() &&
                                          Convert.ToByte('\n') == ReadByte();
                if (isAnnunciationValid)
                {
                    return GetNewAnnunciation(annunciationData, slotId);
                }
                throw new FormatException("Error reading annunciation");
            }
            return null;
        }

        /// <summary>
        /// Virtual, so a subclass can supply its own annunciation objects.
        /// </summary>
        public virtual IAnnunciation GetNewAnnunciation(byte[] data, int slotId)
        {
            if (Disposed)
            {
                throw new ObjectDisposedException("AnnunciationReader");
            }
            
            return new Annunciation(data, slotId);
        }

        public void Close()
        {
            Dispose(true);
        }

        private char[] ReadChars(int length)
        {
            return ReadChars(length, true);
        }

        /// <summary>
        /// Passing false reads without advancing, which IsAtEnd uses to peek.
        /// </summary>
        private char[] ReadChars(int length, bool incrementOffset)
        {
            char[] data = ReadCharsFromFile(_startIndex + _offset, length);
            if (incrementOffset)
            {
                _offset += length;
            }
            return data;
        }

        private char[] ReadCharsFromFile(int position, int length)
        {
            var data = new char[length];
            _reader.BaseStream.Seek(position, SeekOrigin.Begin);
            _reader.DiscardBufferedData();
            _reader.Read(data, 0, length);
            return data;
        }

        private int ReadInt32()
        {
            return Convert.ToInt32(new string(ReadChars(8)), 16);
        }

        /// <summary>
        /// A CR or LF is returned as its character code. Any other character is paired with the
        /// next one and parsed as a hex byte, so "A0" gives 160.
        /// </summary>
        private byte ReadByte()
        {
            var holding = new string(ReadChars(1));

            // get rid of newline chars
            if (holding == "\n" || holding == "\r")
            {
                return Convert.ToByte(holding.ToCharArray()[0]);
            }
            
            holding = holding + new string(ReadChars(1));
            return Convert.ToByte(holding, 16);
        }

        private byte[] ReadBytes(int length)
        {
            var chars = new byte[length];
            for (int i = 0; i < length; i++)
            {
                chars[i] = ReadByte();
            }
            return chars;
        }

        /// <summary>
        /// Peeks the length of the terminator without moving the offset, so a failed test leaves
        /// the next entry unread.
        /// </summary>
        private bool IsAtEnd()
        {
            return new string(ReadChars(_terminator.Length, false)) == _terminator;
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        
        protected bool Disposed { get; private set; }

        /// <summary>
        /// Repeated calls do nothing after the first.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                if (disposing)
                {
                    if (_reader != null)
                    {
                        _reader.Close();
                    }
                }
                Disposed = true;
            }
        }
    }
}
