/*
 * Lists the firmware components available as separate .srec files, each with its code, file path
 * and memory devices. It is built from parsed components or read back from a UTF-16 text file that
 * starts with a component count. After that, each entry is stored in the line format of
 * ManifestComponent.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.IO;

namespace Garteno.FirmwareImageParser
{
    public class FirmwareComponentManifest : IFirmwareComponentManifest
    {
        /// <summary>
        /// Each entry's path is the component Id plus ".srec", so a component with Id "ABC_2" maps
        /// to "ABC_2.srec".
        /// </summary>
        public FirmwareComponentManifest(IEnumerable<IFirmwareComponent> components)
        {
            IList<IManifestComponent> available = new List<IManifestComponent>();
            foreach (var component in components)
            {
                var manComponent = new ManifestComponent(component.QCode, component.Id + ".srec", component.MemoryDevices);
                available.Add(manComponent);
            }
            AvailableComponents = available;
        }

        /// <summary>
        /// Reads the count line, then that many entries; firmwarePath is passed to each entry so
        /// that it can be combined with its stored file name.
        /// </summary>
        public static IFirmwareComponentManifest Deserialize(string path, string firmwarePath)
        {
            using (FileStream fileRead = System.IO.File.Open(path, FileMode.Open, FileAccess.Read, FileShare.Read))
            {
                using (StreamReader readStream = new StreamReader(fileRead, Encoding.Unicode))
                {
                    int componentCount = int.Parse(readStream.ReadLine());
                    IList<IManifestComponent> available = new List<IManifestComponent>();
                    for (int i = 0; i < componentCount; i++)
                    {
                        available.Add(ManifestComponent.Deserialize(readStream, firmwarePath));
                    }
                    // Starts from an empty component list, then replaces AvailableComponents with
                    // the entries read from the file.
                    return new FirmwareComponentManifest(new List<IFirmwareComponent>()) { AvailableComponents = available };
                }
            }
        }

        public IEnumerable<IManifestComponent> AvailableComponents
        {
            get;
            private set;
        }

        /// <summary>
        /// Writes the count line followed by each entry, in the same UTF-16 encoding that
        /// Deserialize reads.
        /// </summary>
        public void Serialize(string path)
        {
            using (FileStream fileWrite = System.IO.File.Open(path, FileMode.OpenOrCreate))
            {
                using (StreamWriter writeStream = new StreamWriter(fileWrite, Encoding.Unicode))
                {
                    writeStream.WriteLine(AvailableComponents.Count());
                    foreach (var component in AvailableComponents)
                    {
                        component.Serialize(writeStream);
                    }
                }
            }
        }
    }
}
