using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using Resources = UpgradeApplicationResources.Properties.Resources;

namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// Reads and writes the device configuration window's files (the rows as XML), and saves the
    /// system configuration table of each row as an S-record file.
    /// </summary>
    public class DeviceConfigFileManager
    {
        private static readonly XmlSerializer Serializer = new XmlSerializer(typeof(List<MultiDeviceConfigBindingSource>));

        public IList<MultiDeviceConfigBindingSource> FromFile(string fileName)
        {
            try
            {
                using (var reader = File.OpenRead(fileName))
                {
                    return (List<MultiDeviceConfigBindingSource>) Serializer.Deserialize(reader);
                }
            }
            catch (InvalidOperationException e)
            {
                throw new FileFormatException(string.Format(Resources.FileFormatInvalid, fileName), e);
            }
        }

        public void ToFile(List<MultiDeviceConfigBindingSource> devices, string fileName)
        {
            using (var writer = File.Create(fileName))
            {
                Serializer.Serialize(writer, devices);
            }
        }

        /// <summary>
        /// One file a row, SCT_NTIDn.srec, each with that row's table for the radio type it names,
        /// at the place the last configuration report gave for a table.
        /// </summary>
        public void SaveSRecords(IEnumerable<MultiDeviceConfigBindingSource> devices, string folder)
        {
            var identity = SystemConfigurationTable.LastReportedIdentity;
            if (identity == null)
            {
                throw new DeviceConfigurationException(Resources.ReportConfigurationFirst);
            }
            var radios = new List<MultiDeviceConfigBindingSource>(devices);
            foreach (var device in radios)
            {
                var table = new SystemConfigurationTable(device.DeviceType.ToString(), identity, device.NetworkId,
                                                         device.NetworkId, device.Priority, 0, radios);
                File.WriteAllText(Path.Combine(folder, string.Format("SCT_NTID{0}.srec", device.NetworkId)), table.ToSRecords());
            }
        }
    }
}
