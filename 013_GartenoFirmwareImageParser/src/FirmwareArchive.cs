/*
 * Reads a firmware zip archive from a path or a stream, loads and schema-validates its single
 * manifest.xml entry to fill the id, database versions and features, then turns every .SREC entry
 * into firmware components. Both constructors lead into ProcessArchive; the path constructor opens
 * and disposes its own file stream. The manifest is fully read before any S-record is touched, so
 * a missing or invalid manifest fails before any component is built.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;
using Ionic.Zip;
using System.Xml.Linq;
using Garteno.FirmwareImageParser.Properties;
using System.Xml.Schema;

namespace Garteno.FirmwareImageParser
{
	public class FirmwareArchive : IFirmwareArchive
	{
		#region IFirmwareArchive Members

		public string Id
		{
			get;
			private set;
		}

		public int ProgrammingDatabaseVersion
		{
			get;
			private set;
		}

		public int CalibrationDatabaseVersion
		{
			get;
			private set;
		}

		public IEnumerable<Feature> Features
		{
			get;
			private set;
		}

		public IEnumerable<IFirmwareComponent> Components
		{
			get;
			private set;
		}

		#endregion IFirmwareArchive Members

		public FirmwareArchive(string fileName)
		{
			// Checked up front so a missing path raises FileNotFoundException with the resource
			// message.
			if (!File.Exists(fileName))
			{
				throw new FileNotFoundException(string.Format(Resources.FileNotFound, fileName));
			}
			using (FileStream fileStream = File.OpenRead(fileName))
			{
				ProcessArchive(fileStream);
			}
		}

		public FirmwareArchive(Stream fileStream)
		{
			ProcessArchive(fileStream);
		}

		private void ProcessArchive(Stream fileStream)
		{
			ZipFile zipFile = ZipFile.Read(fileStream);

			// Matches case-insensitively and in any folder, so "Docs/Manifest.XML" counts as a
			// manifest too.
			IEnumerable<ZipEntry> manifestEntries = zipFile.Where(file => (file.FileName.ToLower().EndsWith("manifest.xml")));

			// SingleOrDefault throws InvalidOperationException when two entries match; none gives
			// null and the FormatException below.
			ZipEntry manifestEntry = manifestEntries.SingleOrDefault();

			if (manifestEntry == null)
			{
				throw new FormatException(Resources.ManifestCouldNotBeFound);
			}

			XDocument document;
			
			using (MemoryStream manifestStream = new MemoryStream())
			{
				manifestEntry.Extract(manifestStream);

				// Extract leaves the position at the end, so without rewinding the reader would
				// see no input.
				manifestStream.Position = 0;

				// DTDs are refused and no resolver is set, so the manifest cannot pull in external
				// resources; whitespace-only nodes are dropped.
				XmlReaderSettings manifestSettings = new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null, IgnoreWhitespace = true };

				using (XmlReader manifestReader = XmlReader.Create(new StreamReader(manifestStream), manifestSettings))
				{
					document = XDocument.Load(manifestReader);
				}

				// Validation runs before any property is set, so a manifest that breaks the schema
				// throws here rather than leaving the object half filled.
				ValidateManifest(document);

				// get the programming DB version
				ProgrammingDatabaseVersion = int.Parse(document.Root.Element("programmingDatabaseVersion").Value);

				// get the calibration DB version
				CalibrationDatabaseVersion = int.Parse(document.Root.Element("calibrationDatabaseVersion").Value);

				// get the ID string
				Id = document.Root.Attribute("id").Value;

				// create a set of builtin features
				IEnumerable<Feature> tempFeatures = from feature in document.Root.Element("features").Elements()
													let code = int.Parse(feature.Element("code").Value)
													let description = feature.Element("description").Value
													let id_node = feature.Element("id")
													// the ID is optional
													let id = id_node == null ? null : id_node.Value
													select new Feature(code, description, id);

				// ToArray runs the deferred query now, so a bad feature code throws during
				// construction instead of on first enumeration.
				Features = tempFeatures.ToArray();
			}

			// Matched case-insensitively; if there are no such entries, Components ends up empty
			// rather than null.
			IEnumerable<ZipEntry> sRecordFiles = zipFile.Where(file => (file.FileName.ToUpper().EndsWith(".SREC")));

			List<IFirmwareComponent> components = new List<IFirmwareComponent>();

			foreach (ZipEntry sRecordFile in sRecordFiles)
			{
				FirmwareComponentFactory factory = new FirmwareComponentFactory();

				using (MemoryStream sRecordFileStream = new MemoryStream())
				{
					sRecordFile.Extract(sRecordFileStream);

					sRecordFileStream.Position = 0;

                    IEnumerable<IFirmwareComponent> firmwareComponents = factory.Build(sRecordFileStream, sRecordFileStream.Length);

					// A null result aborts the whole archive, while an empty sequence just adds
					// nothing.
					if (firmwareComponents == null)
					{
						throw new FormatException(string.Format(Resources.InvalidSrec, sRecordFile.FileName));
					}

					components.AddRange(firmwareComponents);
				}
			}
			Components = components;
		}

		private void ValidateManifest(XDocument document)
		{
			XmlSchemaSet schemas = new XmlSchemaSet();

			schemas.Add("", XmlReader.Create(new StringReader(Resources.firmwareApplication)));

			// The handler rethrows every reported validation event, so the first schema problem
			// stops loading.
			document.Validate(schemas, (object sender, ValidationEventArgs args) => { throw args.Exception; });
		}
	}
}
