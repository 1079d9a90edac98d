/*
 * Compares calibration parameter values loaded from .dat files against those from an XML manifest
 * and writes every mismatch to a text report. Execute first builds the list of supported
 * band/model pairs from the .dat tables. For each pair the manifest also supports, it walks every
 * XML table and parameter, fetches the matching .dat table and compares the value strings.
 * Mismatches collect in a table → parameter → lines map, which is then flattened into indented
 * text and written to the output path.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Tiers.CalTmaTpa;
using Garteno.CalibrationParametersReader;
using Garteno.Utilities;

namespace CommandLineInterface
{
    /// <summary>
    /// Task to compare Calibration Parameters between legacy implementation and XML implementation.
    /// </summary>
    public class CompareCalibrationParametersTask : ITask
    {
        /// <summary>
        /// Folder the .dat parameters are loaded from; the two-argument constructor sets it to the
        /// current directory.
        /// </summary>
        string _datFilesPath;
        string _xmlManifestPath;
        string _outputPath;

        /// <summary>
        /// Constructor, without parameter for the path to .dat files. Assumes Current Directory.
        /// </summary>
        /// <param name="xmlManifestPath">Full path to an XML Manifest file.</param>
        /// <param name="outputPath">Output path for the comparison result.</param>
        public CompareCalibrationParametersTask(string xmlManifestPath, string outputPath)
            : this(xmlManifestPath, outputPath, Directory.GetCurrentDirectory())
        {

        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="xmlManifestPath">Full path to an XML Manifest file.</param>
        /// <param name="outputPath">Output path for the comparison result.</param>
        /// <param name="datFilesPath">Full path to build folder (Dat Files).</param>
        public CompareCalibrationParametersTask(string xmlManifestPath, string outputPath, string datFilesPath)
        {
            _xmlManifestPath = xmlManifestPath;
            _outputPath = outputPath;
            _datFilesPath = datFilesPath;
        }

        // ITask
        public bool RequiresComPort
        {
            get
            {
                return false;
            }
        }

        // ITask
        public ValidationResult Execute(ITransformerFacade transformer)
        {
            // Load the Old / Legacy Version.
            clsCalibrationParameters legacy = new clsCalibrationParameters(_datFilesPath, new string[] { "parameters", "parameters_digital", "parameters_analog" });
            // The PossibleRadios table holds comma-separated BandList and ModelList entries; if
            // either key is missing, the dictionary indexer throws KeyNotFoundException.
            Dictionary<string, string> possibleRadios = legacy.GetTable("Default", "Default", 0, "PossibleRadios", "Default", false);
            // Split keeps empty entries and surrounding spaces, so "A, B" yields "A" and " B".
            string[] bandsList = possibleRadios["BandList"].Split(new char[] { ',' });
            string[] modelList = possibleRadios["ModelList"].Split(new char[] { ',' });

            List<Tuple<string, string>> radios = new List<Tuple<string, string>>();
            // Every band is paired with every model, so 2 bands and 3 models mean 6
            // RadioIsSupported lookups; only pairs whose Supported value is exactly "1" are kept.
            foreach (string band in bandsList)
            {
                foreach (string model in modelList)
                {
                    Dictionary<string, string> supported = legacy.GetTable(band, model, 0, "RadioIsSupported", "Default", false);
                    if (supported["Supported"] == "1")
                    {
                        radios.Add(new Tuple<string, string>(band, model));
                    }
                }
            }

            // Load the new XML version.
            XmlCalibrationParameters xml = new XmlCalibrationParameters();
            xml.Load(_xmlManifestPath);

            string feature = "00";
            string hardware = string.Empty;

            Dictionary<string, Dictionary<string, List<string>>> different = new Dictionary<string, Dictionary<string, List<string>>>();

            // Tuple equality is by value, so Distinct drops repeated pairs that arise when a band
            // or model appears twice in its list.
            foreach (var r in radios.Distinct())
            {
                // The hardware id is model, dash, band, then feature: model M and band B give
                // "M-B00".
                hardware = string.Format("{0}-{1}{2}", r.Item2, r.Item1, feature);

                // Pairs not contained by any of the manifest's supported hardwares are skipped and
                // never appear in the report.
                if (xml.SupportedHardwares.Any(h => (new HardwareId(hardware).IsContainedBy(h))))
                {
                    foreach (Table table in xml.Tables.Values)
                    {
                        // The .dat table is looked up by the XML table's name with feature "00",
                        // once per table per radio.
                        Dictionary<string, string> old = legacy.GetTable(r.Item1, r.Item2, 0, table.Name, feature, false);

                        foreach (Parameter parameter in table.Values)
                        {
                            string newValue = parameter.GetValue(hardware, 0);
                            // "[NULL]" marks a parameter the .dat table lacks, so that parameter
                            // counts as different unless its XML value is that same text.
                            string oldValue = "[NULL]";

                            if (old.ContainsKey(parameter.Name))
                            {
                                oldValue = old[parameter.Name];
                            }

                            // String inequality is ordinal, so "1.0" and "1" count as different.
                            if (newValue != oldValue)
                            {
                                // Table and parameter entries are created on first mismatch, so
                                // only tables and parameters with at least one difference appear.
                                if (!different.ContainsKey(table.Name))
                                {
                                    different.Add(table.Name, new Dictionary<string, List<string>>());
                                }

                                var t = different[table.Name];
                                if(!t.ContainsKey(parameter.Name))
                                {
                                    t.Add(parameter.Name, new List<string>());
                                }

                                var p = t[parameter.Name];
                                // Padding aligns the columns: the hardware id to 25 characters and
                                // the .dat value to 15, followed by the XML value.
                                p.Add(string.Format("{0} INI = {1} XML = {2}", hardware.PadRight(25), oldValue.PadRight(15), newValue));
                            }
                        }
                    }
                }
            } // foreach r

            //
            // Write different
            //
            StringBuilder text = new StringBuilder();
            foreach (string tableName in different.Keys)
            {
                var table = different[tableName];
                text.AppendLine(string.Format("Table: '{0}'", tableName));
                foreach (string parameterName in table.Keys)
                {
                    var parameter = table[parameterName];
                    text.AppendLine(string.Format("\tParameter: '{0}'", parameterName));

                    // Every line begins with the hardware id, so sorting a parameter's lines
                    // orders them by radio.
                    foreach (string s in parameter.OrderBy(s => s))
                    {
                        text.AppendLine(string.Format("\t\t{0}", s));
                    }
                    text.AppendLine();
                }
                text.AppendLine();
            }

            // Trailing blank lines are trimmed; with no mismatches an empty file is written,
            // replacing any existing file at the path.
            File.WriteAllText(_outputPath, text.ToString().TrimEnd());

            return ValidationResult.Success();
        }
    }
}
