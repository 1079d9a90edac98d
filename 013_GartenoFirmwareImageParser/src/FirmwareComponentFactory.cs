/*
 * Parses an S-record text file into a list of firmware components, reporting load progress as it
 * goes. Build reads the stream into one buffer, then splits it into components. Each component
 * takes lines until its terminating record or the end of the buffer. A leading two- or four-letter
 * prefix picks the handler for each line: S-records, data width, memory devices, target network
 * id, blank lines and "//" comments. Any line that fails to parse makes Build return null, and an
 * unrecognised line throws FormatException.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Garteno.FirmwareImageParser.SRecords;
using Garteno.Utilities;
using Garteno.Utilities.ByteArrays;

namespace Garteno.FirmwareImageParser
{
    public class FirmwareComponentFactory : IFirmwareComponentFactory
    {
        public FirmwareComponentFactory()
        {
            EventLock = new object();
        }

        /// <summary>
        /// Guards the add and remove accessors so that subscribers can change from more than one
        /// thread without losing updates to the delegate.
        /// </summary>
        private object EventLock { get; set; }

        private EventHandler<LoadFileProgressEventArgs> LoadFileProgressEvent { get; set; }

        public event EventHandler<LoadFileProgressEventArgs> LoadFileProgress
        {
            add
            {
                lock (EventLock)
                {
                    LoadFileProgressEvent += value;
                }
            }
            remove 
            {
                lock (EventLock)
                {
                    LoadFileProgressEvent -= value;
                }
            }
        }

        /// <summary>
        /// Passes the current delegate to EventFiringProxy.Fire, with the fixed task text and the
        /// given percentage.
        /// </summary>
        private void ReportProgress(int percentage)
        {
            EventFiringProxy.Fire(LoadFileProgressEvent, this, new LoadFileProgressEventArgs("Loading File", percentage));
        }
        
        public IEnumerable<IFirmwareComponent> Build(Stream sRecordFileStream, long length)
        {
            int progress = 0;

            // The stream is read into one buffer of the given length with a single Read call and
            // then closed, and all later parsing indexes this buffer.
            byte[] buffer = new byte[length];
            sRecordFileStream.Read(buffer, 0, (int)length);
            sRecordFileStream.Close();

            List<IFirmwareComponent> result = new List<IFirmwareComponent>();

            int offset = 0;
            int outOffset = 0;// Bug fix - need to start from the beginning of the file.

            byte[] bufferData = buffer;

            // Each pass of this loop builds one component, and offset marks where that component's
            // text began.
            while (outOffset + 1 < buffer.Length)
            {
                var component = new FirmwareComponent();
                do
                {
                    if (outOffset + 1 < buffer.Length)
                    {
                        if (SRecordType.IsSRecord(buffer[outOffset], buffer[outOffset + 1]))
                        {
                            ISRecord sRecord;
                            // The component's current DataWidth is passed in, so a DW line only
                            // affects S-records that come after it.
                            if (!SRecordFactory.TryBuild(buffer, outOffset, component.DataWidth, out outOffset, out sRecord)) return null;
                            component.AddSRecord(sRecord);
                        }
                        else if (RecordType.IsDWLine(buffer[outOffset], buffer[outOffset + 1]))
                        {
                            if (!TryProcessNumericalValue(buffer, outOffset, out outOffset, v => { component.DataWidth = v; })) return null;
                        }
                        else if (RecordType.IsMDLine(buffer[outOffset], buffer[outOffset + 1]))
                        {
                            IMemoryDevice device;
                            if (!MemoryDeviceFactory.TryBuild(buffer, outOffset, out outOffset, out device)) return null;
                            component.AddMemoryDevice(device);
                        }
                        else if (RecordType.IsNTIdLine(new LazyArray(buffer, outOffset, 4)))
                        {
                            // Target ->NTId<ws>;<ws>[0x0 .. 0xFF]<eol>
                            if (!TryProcessNumericalValue(buffer, outOffset, out outOffset, v => { component.TargetNetworkId = v; })) return null;
                        }
                        else if (!NewLine.Get().IfNewLineSkip(buffer, outOffset, out outOffset))
                        {
                            // Lines starting with "//" are skipped to the next CRLF; any other
                            // text at a line start is an error.
                            if (buffer[outOffset] == '/' && buffer[outOffset + 1] == '/')
                            {
                                NewLine.Get().ReadToNewLine(buffer, outOffset, out outOffset);
                            }
                            else
                            {
                                throw new FormatException("Unrecognised line");
                            }
                        }
                        // Example: outOffset 512 of a 2048-byte file gives 25; an event fires only
                        // when this whole-number percentage rises.
                        var newProgress = (int)((((double)outOffset) / ((double)length)) * 100);
                        if (newProgress - progress > 0)
                        {
                            ReportProgress(newProgress);
                            progress = newProgress;
                        }
                    }
                    

                    
                } while (!component.IsTerminated && outOffset + 1 < buffer.Length);

                // Keeps the exact text of this component, from where the previous one ended to the
                // end of its terminating record.
                component.RawData = bufferData.Skip((int)offset).Take(outOffset - offset).ToArray();
                offset = outOffset;
                // A component with no MD lines of its own reuses the devices of the component
                // before it; the first component gets none this way.
                if (component.MemoryDevices.Count() == 0 && result.Count() > 0)
                {
                    foreach (var device in result.Last().MemoryDevices)
                    {
                        component.AddMemoryDevice(device);
                    }
                }

                if (component.Validate())
                {
                    result.Add(component);
                }
                else
                {
                    return null;
                }

                var newLine = NewLine.Get();
                // Skips any run of blank CRLF lines between components so that the next pass
                // starts on real content.
                while (newLine.IfNewLineSkip(buffer, outOffset, out outOffset)) { }
            }

            return result;
        }

        /// <summary>
        /// Takes a 0x-prefixed hexadecimal value, or else the first run of digits on the line, as a
        /// byte; no digits or a value above 255 fails.
        /// </summary>
        private bool TryProcessNumericalValue(byte[] buffer, int offset, out int newOffset, Action<byte> setComponent)
        {
            // Target ->NTId<ws>;<ws>[0x0 .. 0xFF]<eol>
            var bytes = buffer.ReadTo(offset, Encoding.ASCII.GetBytes("\r\n"), out offset);
            string s = Encoding.ASCII.GetString(bytes, 0, bytes.Length);
            newOffset = offset;

            // A hex value wins when one is present anywhere on the line; for example "DW ; 0x10"
            // gives 16, while "NTId ; 12" falls through to the decimal match and gives 12.
            var hexMatch = Regex.Match(s, @"0[xX]([0-9A-Fa-f]+)");
            string byteStr = hexMatch.Success ? hexMatch.Groups[1].Value : Regex.Match(s, @"\d+").Value;
            if (string.IsNullOrEmpty(byteStr))
                return false;

            byte nTIdByte = 0;
            try
            {
                nTIdByte = hexMatch.Success ? byte.Parse(byteStr, System.Globalization.NumberStyles.HexNumber) : byte.Parse(byteStr);
            }
            catch (FormatException)
            {
                return false;
            }
            catch (OverflowException)
            {
                return false;
            }

            setComponent(nTIdByte);
            return true;
        }

        /// <summary>
        /// Wraps SRecordFactory.TryBuild with the two out parameters in the opposite order.
        /// </summary>
        private bool TryProcessSRecord(byte[] buffer, int offset, byte dataWidth, out ISRecord sRecord, out int newOffset)
        {
            return SRecordFactory.TryBuild(buffer, offset, dataWidth, out newOffset, out sRecord);
        }

    }
}
