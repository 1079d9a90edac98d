using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;
using System.Xml.Linq;
using Garteno.CalibrationParametersReader.Properties;
using Garteno.Utilities;

namespace Garteno.CalibrationParametersReader
{
    /// <summary>
    /// A calibration parameter manifest: the supported hardware and the tables of parameters, each
    /// value given per hardware id and version range. The XML reads
    /// <code>
    /// &lt;CalibrationParameters Version="0001"&gt;
    ///   &lt;SupportedHardware&gt;&lt;Hardware Id="TMAB32-*" VersionStart="0" VersionStop="9999"/&gt;&lt;/SupportedHardware&gt;
    ///   &lt;Table Name="BandLimits"&gt;
    ///     &lt;Parameter Name="TCXO"&gt;
    ///       &lt;Hardware Id="TMAB32-*" VersionStart="0" VersionStop="9999" Value="13000000"&gt;
    ///         &lt;Except Id="TMAB32-H5*" VersionStart="0" VersionStop="9999" Value="12800000"/&gt;
    ///       &lt;/Hardware&gt;
    ///       &lt;Hardware Id="TPAB12-*" VersionStart="0" VersionStop="9999" Pointer="OtherTable.TCXO"/&gt;
    ///     &lt;/Parameter&gt;
    ///   &lt;/Table&gt;
    /// &lt;/CalibrationParameters&gt;
    /// </code>
    /// </summary>
    public class XmlCalibrationParameters
    {
        private XDocument _document;

        public XmlCalibrationParameters()
        {
            Tables = new Dictionary<string, Table>();
            SupportedHardwares = new HardwareList<Hardware>();
            ParametersVersion = string.Empty;
        }

        public Dictionary<string, Table> Tables { get; private set; }

        public HardwareList<Hardware> SupportedHardwares { get; private set; }

        /// <summary>
        /// The Version attribute of the manifest.
        /// </summary>
        public string ParametersVersion { get; private set; }

        /// <summary>
        /// True when the parameters came from a generated parameters file rather than a manifest.
        /// </summary>
        public bool UsingGeneratedXml { get; private set; }

        /// <summary>
        /// Reads and validates the manifest at path.
        /// </summary>
        public ValidationResult Load(string path)
        {
            try
            {
                using (var reader = File.OpenText(path))
                {
                    return Read(reader, path, false);
                }
            }
            catch (IOException e)
            {
                return ValidationResult.Failure(string.Format(Resources.File_IsNotAManifest, path) + Environment.NewLine + e.Message);
            }
        }

        /// <summary>
        /// Reads and validates a generated parameters file (the manifest's XML) from reader.
        /// </summary>
        public ValidationResult LoadFromGeneratedParameters(TextReader reader)
        {
            return Read(reader, string.Empty, true);
        }

        /// <summary>
        /// The values the table holds for the hardware and version; null when the table is unknown or
        /// holds none for it.
        /// </summary>
        public Dictionary<string, string> GetTableValues(string table, string hardwareId, uint version)
        {
            Table found;
            return Tables.TryGetValue(table, out found) ? found.GetValues(hardwareId, version) : null;
        }

        /// <summary>
        /// Writes the manifest as it was loaded.
        /// </summary>
        public void Write(string path)
        {
            _document.Save(path);
        }

        private ValidationResult Read(TextReader reader, string source, bool generated)
        {
            Tables.Clear();
            SupportedHardwares.Clear();
            try
            {
                _document = XDocument.Load(reader);
                XElement root = _document.Root;
                if (root.Name != "CalibrationParameters")
                {
                    return ValidationResult.Failure(string.Format(Resources.File_IsNotAManifest, source));
                }

                ParametersVersion = (string)root.Attribute("Version") ?? string.Empty;
                UsingGeneratedXml = generated;

                foreach (XElement hardware in root.Elements("SupportedHardware").Elements("Hardware"))
                {
                    SupportedHardwares.Add(new Hardware((string)hardware.Attribute("Id"), (uint)hardware.Attribute("VersionStart"), (uint)hardware.Attribute("VersionStop")));
                }

                foreach (XElement tableElement in root.Elements("Table"))
                {
                    var table = new Table((string)tableElement.Attribute("Name"));
                    Tables.Add(table.Name, table);

                    foreach (XElement parameterElement in tableElement.Elements("Parameter"))
                    {
                        var parameter = new Parameter(table.Name, (string)parameterElement.Attribute("Name"));
                        foreach (XElement valueElement in parameterElement.Elements("Hardware"))
                        {
                            parameter.Add(ReadValue(valueElement));
                        }
                        table.Add(parameter.Name, parameter);
                    }
                }
            }
            catch (Exception e) when (e is XmlException || e is FormatException || e is ArgumentException || e is NullReferenceException)
            {
                return ValidationResult.Failure(string.Format(Resources.File_IsNotAManifest, source) + Environment.NewLine + e.Message);
            }

            return Validate();
        }

        /// <summary>
        /// A Hardware element: a literal Value or a Pointer ("Table.Parameter"), and its Except
        /// elements.
        /// </summary>
        private HardwareValue ReadValue(XElement element)
        {
            string id = (string)element.Attribute("Id");
            uint start = (uint)element.Attribute("VersionStart");
            uint stop = (uint)element.Attribute("VersionStop");
            IValue value;
            string pointer = (string)element.Attribute("Pointer");
            if (pointer != null)
            {
                string[] parts = pointer.Split('.');
                value = new PointerValue(() => Tables[parts[0]][parts[1]]);
            }
            else
            {
                value = new LiteralValue((string)element.Attribute("Value"));
            }

            if (!element.Elements("Except").Any())
            {
                return new HardwareValue(id, start, stop, value);
            }

            var complex = new ComplexHardwareValue(id, start, stop, value);
            foreach (XElement except in element.Elements("Except"))
            {
                complex.Excepts.Add(ReadValue(except));
            }
            return complex;
        }

        /// <summary>
        /// The supported hardware, each table, and every parameter giving a value for all of the
        /// supported hardware.
        /// </summary>
        private ValidationResult Validate()
        {
            var errors = new List<string>();
            ValidationResult result = SupportedHardwares.Validate(Resources.SupportedHardware_ + " {0}");
            if (!result.Successful)
            {
                errors.Add(result.ErrorMessage);
            }

            foreach (Table table in Tables.Values)
            {
                result = table.Validate();
                if (!result.Successful)
                {
                    errors.Add(result.ErrorMessage);
                    continue;
                }

                foreach (Parameter parameter in table.Values)
                {
                    foreach (Hardware supported in SupportedHardwares)
                    {
                        result = supported.IsContainedBy(parameter, string.Format(Resources.Table_Parameter_Error_, table.Name, parameter.Name));
                        if (!result.Successful)
                        {
                            errors.Add(result.ErrorMessage);
                        }
                    }
                }
            }

            return errors.Any() ? ValidationResult.Failure(string.Join(Environment.NewLine, errors)) : ValidationResult.Success();
        }
    }
}
