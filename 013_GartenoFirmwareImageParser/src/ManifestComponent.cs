/*
 * Describes one entry of the firmware manifest: its code, the path of its .srec file and its
 * memory devices. It is stored as text lines of code, path, device count, and then one line per
 * device. Id and Version come from the file name, not from parsing firmware data.
 */
using System.IO;
using System.Collections.Generic;
using System;
using System.Linq;

namespace Garteno.FirmwareImageParser
{
    public class ManifestComponent : IManifestComponent
    {
        public string QCode { get; private set; }
        public string Path { get; private set; }
        public bool CameFromFile { get; set; }

        public IEnumerable<IMemoryDevice> MemoryDevices { get; private set; }

        public ManifestComponent(string qCode, string path, IEnumerable<IMemoryDevice> memoryDevices)
        {
            QCode = qCode;
            Path = path;
            CameFromFile = true;
            MemoryDevices = memoryDevices;
        }

        /// <summary>
        /// Reads the lines in the order Serialize writes them, then joins firmwarePath with the
        /// stored path; a missing count line or a non-numeric count makes int.Parse throw.
        /// </summary>
        public static ManifestComponent Deserialize(StreamReader stream, string firmwarePath)
        {
            string qCode = stream.ReadLine();
            string path = stream.ReadLine();
            int memCount = int.Parse(stream.ReadLine());
            IList<IMemoryDevice> devices = new List<IMemoryDevice>();
            for (int i = 0; i < memCount; i++)
            {
                devices.Add((MemoryDevice)MemoryDevice.DeserializeUnicode(stream));
            }
            return new ManifestComponent(qCode, System.IO.Path.Combine(firmwarePath, path), devices);
        }

        public void Serialize(StreamWriter stream)
        {
            stream.WriteLine(QCode);
            stream.WriteLine(Path);
            stream.WriteLine(MemoryDevices.Count());
            foreach (var dev in MemoryDevices)
            {
                dev.SerializeUnicode(stream);
            }
        }


        /// <summary>
        /// For example, a Path of "fw/ABC_2.srec" gives "ABC_2".
        /// </summary>
        public string Id
        {
            get { return System.IO.Path.GetFileNameWithoutExtension(Path); }
        }


        /// <summary>
        /// Takes the text after the last underscore, so "ABC_2" gives "2"; an Id without an
        /// underscore gives an empty string.
        /// </summary>
        public string Version
        {
            get
            {
                var idx = Id.LastIndexOf('_');
                if (idx == -1) return string.Empty;
                return Id.Substring(idx + 1);
            }
        }

        public byte TargetNetworkId
        {
            get { return FirmwareComponent.NoTargetNetworkId; }
        }
    }
}
