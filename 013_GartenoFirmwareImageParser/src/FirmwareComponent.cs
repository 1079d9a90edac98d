/*
 * Turns one parsed firmware image into an object that can be saved and reloaded as a binary file
 * or byte array, and works out its identifying code and version. FirmwareComponentFactory builds
 * each instance by calling AddSRecord, AddMemoryDevice and the DataWidth and TargetNetworkId
 * setters as it reads lines, then sets RawData to the source text. QCode and Version are filled
 * lazily on first read, either from the initial record or by searching the S2 data records for an
 * id tag. The binary layout written by Serialize is the one Deserialize reads back.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using Garteno.FirmwareImageParser.SRecords;
using Garteno.Utilities;

namespace Garteno.FirmwareImageParser
{
    public class FirmwareComponent : IFirmwareComponent, IExtendedComponent
    {
        private static SerializeHelper SerializeHelper = new SerializeHelper();

        /// <summary>
        /// Marker meaning no target network id was given; every component starts with it, and
        /// ManifestComponent always reports it.
        /// </summary>
        public const byte NoTargetNetworkId = 255;
        /// <summary>
        /// Magic value written first by both Serialize overloads; Deserialize throws
        /// FormatException when the first four bytes hold anything else.
        /// </summary>
        private const uint ComponentHeader = 0xDEADD00D;

        private string _qCode;
        private string _version;

        /// <summary>
        /// Defaults apply before any line is parsed: 16-bit data width, no target network id, and
        /// an empty record collection.
        /// </summary>
        public FirmwareComponent()
        {
            MemoryDevicesLookup = new Dictionary<int, IMemoryDevice>();
            SRecords = new SRecordCollection();
            DataWidth = 16;
            CameFromFile = false;
            TargetNetworkId = NoTargetNetworkId;
        }

        public bool CameFromFile { get; set; }

        /// <summary>
        /// Replaces the empty collection from this() with the given one, and adds devices one at a
        /// time so that duplicates by hash code are dropped.
        /// </summary>
        public FirmwareComponent(IEnumerable<IMemoryDevice> memoryDevices, ISRecordCollection sRecords)
            : this()
        {
            SRecords = sRecords;
            foreach (var memDevice in memoryDevices)
            {
                AddMemoryDevice(memDevice);
            }
        }

        /// <summary>
        /// Keyed by each device's GetHashCode, so at most one device per hash value is kept.
        /// </summary>
        private Dictionary<int, IMemoryDevice> MemoryDevicesLookup { get; set; }

        /// <summary>
        /// Reads the whole file into memory, then decodes the header, width byte, device count,
        /// devices and S-records in that order, moving offset forward through each read.
        /// </summary>
        public static IFirmwareComponent Deserialize(string path)
        {
            byte[] byteSeq = null;
            int offset = 0;
            using (System.IO.Stream inStream = System.IO.File.Open(path, System.IO.FileMode.Open, System.IO.FileAccess.Read))
            {
                byteSeq = SerializeHelper.ReadAllBytes(inStream);
                inStream.Close();
            }

            uint header = SerializeHelper.ReadUInt32(byteSeq, offset, out offset);
            if (header != ComponentHeader) throw new System.FormatException();
            byte dataWidth = SerializeHelper.ReadByte(byteSeq, offset, out offset);
            int memCount = SerializeHelper.ReadInt32(byteSeq, offset, out offset);
            // Every serialized memory device holds at least its 4-byte id.
            if (memCount < 0 || memCount > (byteSeq.Length - offset) / sizeof(int)) throw new System.FormatException();
            IMemoryDevice[] memdevices = new IMemoryDevice[memCount];
            for (int i = 0; i < memCount; i++)
                memdevices[i] = MemoryDevice.Deserialize(byteSeq, offset, out offset);
            // The S-record section is read last and uses the width byte read earlier, so the width
            // must come before it in the layout.
            ISRecordCollection sRecords = SRecordCollection.Deserialize(byteSeq, offset, dataWidth, out offset);

            // DataWidth is set after construction because the constructors always start from the
            // default of 16.
            return new FirmwareComponent(memdevices, sRecords) { DataWidth = dataWidth };
        }

        /// <summary>
        /// Writes header, width byte, device count, each device, then the S-records, matching the
        /// order Deserialize expects.
        /// </summary>
        public void Serialize(string path)
        {
            using (System.IO.Stream outStream = System.IO.File.Open(path, System.IO.FileMode.Create, System.IO.FileAccess.Write))
            {
                SerializeHelper.WriteUInt32(outStream, ComponentHeader);
                SerializeHelper.WriteByte(outStream, DataWidth);
                SerializeHelper.WriteInt32(outStream, MemoryDevices.Count());
                foreach (var mem in MemoryDevices)
                {
                    mem.Serialize(outStream);
                }

                SRecords.Serialize(outStream);
                outStream.Flush();
                outStream.Close();
            }
        }

        /// <summary>
        /// Same layout as the file overload, returned as a byte array instead of written to disk.
        /// </summary>
        public byte[] Serialize()
        {
            byte[] result = null;
            using (System.IO.MemoryStream outStream = new System.IO.MemoryStream())
            {
                SerializeHelper.WriteUInt32(outStream, ComponentHeader);
                SerializeHelper.WriteByte(outStream, DataWidth);
                SerializeHelper.WriteInt32(outStream, MemoryDevices.Count());
                foreach (var mem in MemoryDevices)
                {
                    mem.Serialize(outStream);
                }

                SRecords.Serialize(outStream);
                result = outStream.ToArray();
            }
            return result;
        }

        /// <summary>
        /// Joins QCode and Version with an underscore, for example "ABC" and "2" give "ABC_2"; with
        /// no version it is just QCode.
        /// </summary>
        public string Id
        {
            get
            {
                if (!string.IsNullOrEmpty(Version))
                    return String.Format("{0}_{1}", QCode, Version);
                return QCode;

            }
        }

        public string QCode
        {
            get
            {
                InitialiseQCodeAndVersion();
                return _qCode;
            }
        }

        public string Version
        {
            get
            {
                InitialiseQCodeAndVersion();
                return _version;
            }
        }

        public byte TargetNetworkId { get; set; }

        /// <summary>
        /// Runs its search only while _qCode is null or empty, so a search that finds nothing runs
        /// again on the next read of QCode or Version.
        /// </summary>
        private void InitialiseQCodeAndVersion()
        {
            string idTag = "*/iBbbEl/*";
            // Example: a DataWidth of 16 gives byteCount 2 and minIdStrLength 62; a width of 8
            // gives 31.
            int byteCount = DataWidth / 8;
            int minIdStrLength = 31 * byteCount; // Introduced to optimse.  The Id tag should never take
            //more than one S2 record (currently 31 bytes per record).  Should never look at another S2 after
            //reaching this base length.

            if (string.IsNullOrEmpty(_qCode))
            {
                //There are some unusual situations where the ID tag was not used in an S0 header.
                //In this case (based on everything we've seen) the ID string will always be the first 
                //thing in the first S2 record.  The following implements that behaviour.
                if (string.IsNullOrEmpty(SRecords.InitialRecord.QCode) || SRecords.InitialRecord.QCode == "HDR")
                {
                    //This is where the QCode should be - but it's usually not, so we need to do more searching.
                    List<byte> idStr = null;
                    foreach (var record in SRecords)
                    {
                        if (record is S2Record)
                        {
                            if (idStr == null)
                            {
                                // Until the tag is found, each S2 payload is searched for the tag
                                // bytes; a result of -1 means it is absent, and the first record
                                // that holds it starts the collection.
                                int pos = record.Payload.ContainsSequence(idTag.Select(ch => (byte)ch));
                                if (pos > -1)
                                {
                                    int newPos = pos + idTag.Length;
                                    idStr = new List<byte>();
                                    // Keeps everything in that record after the tag, since the id
                                    // string follows it directly.
                                    idStr.AddRange(record.Payload.Skip(newPos).Take(record.Payload.Count() - newPos));
                                }
                            }
                            else
                            {
                                // Stops reading later records once enough bytes have been gathered
                                // for one record's worth of id text.
                                if (idStr.Count >= minIdStrLength) break;

                                // Later S2 records add the bytes that follow their address field,
                                // at most minIdStrLength - 2 bytes from each.
                                idStr.AddRange(record.Payload.Skip(((Data)record).StartAddressByteCount).Take(minIdStrLength - 2));
                            }
                        }

                    }

                    var s = new SRecIDString(DataWidth, idStr);
                    // Each value falls back to the initial record's field when SRecIDString gives
                    // null.
                    _qCode = s.QCode ?? SRecords.InitialRecord.QCode;
                    _version = s.Version ?? SRecords.InitialRecord.Version;
                }
                else
                {
                    _qCode = SRecords.InitialRecord.QCode;
                    _version = SRecords.InitialRecord.Version;
                }
            }
        }


        public IEnumerable<IMemoryDevice> MemoryDevices { get { return MemoryDevicesLookup.Values; } }

        /// <summary>
        /// A device whose hash code is already a key is ignored, so the first one added wins.
        /// </summary>
        public void AddMemoryDevice(IMemoryDevice memoryDevice)
        {
            if (!MemoryDevicesLookup.Keys.Contains(memoryDevice.GetHashCode()))
                MemoryDevicesLookup.Add(memoryDevice.GetHashCode(), memoryDevice);
        }

        public byte DataWidth { get; set; }

        public ISRecordCollection SRecords { get; private set; }

        /// <summary>
        /// Data records go through AddDataRecord and all others through AddSRecord, which lets the
        /// collection keep data apart from the header and terminator.
        /// </summary>
        public void AddSRecord(ISRecord sRecord)
        {
            var dataRec = sRecord as IData;
            if (dataRec != null)
            {
                SRecords.AddDataRecord(dataRec);
            }
            else
            {
                SRecords.AddSRecord(sRecord);
            }
        }

        /// <summary>
        /// The factory's inner loop stops adding lines to a component as soon as this becomes true.
        /// </summary>
        public bool IsTerminated
        {
            get
            {
                return SRecords.TerminatingRecord != null;
            }
        }

        /// <summary>
        /// A component counts as complete only when it has both an initial and a terminating
        /// record; the factory rejects the whole build otherwise.
        /// </summary>
        public bool Validate()
        {
            if (SRecords.InitialRecord == null) return false;
            if (SRecords.TerminatingRecord == null) return false;
            return true;
        }

        public byte[] RawData { get; set; }

        /// <summary>
        /// Returns the source text slice stored by the factory unchanged; it is null if RawData was
        /// never set.
        /// </summary>
        public byte[] SerializeAsS2Format() 
        {
            return RawData;
        }

    }
}
