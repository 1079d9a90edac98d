/*
 * Gathers into one disposable contract the operations the command-line layer calls: port and reset
 * settings, reading, programming and interrogating devices, per-record tag and value access by
 * uiid, grid record edits, feature enabling, and file upgrade and validation. It also declares
 * events through which an implementation reports status and progress and asks the caller for input
 * or device choice. Because it extends three further facade interfaces and IDisposable, an
 * implementer must satisfy all of them.
 */
using System;
using System.Collections.Generic;
using Types;
using Garteno.XpaPublicInterface;
using Garteno.Utilities;
using Transformer;

namespace CommandLineInterface {
    public interface ITransformerFacade : IFleetProFacade, ISoftwareFeatureEnablerFacade, IXpaFacade, IDisposable {
        bool ResetAfterReadingOrProgramming { get; set; }
        string ComPort { get; set; }
        bool ResetRadio();
        void Read();
        void Program();
        IRadioInfo Interrogate();
        /// <summary>
        /// The overloads let a caller choose whether a tier change follows interrogation; the
        /// parameterless form leaves that choice to the implementation.
        /// </summary>
        IRadioInfo Interrogate(bool changeTierAfterInterrogate);
        IEnumerable<IRadioInfo> InterrogateDevices();
        IEnumerable<IRadioInfo> InterrogateDevices(bool changeTierAfterInterrogate);
        /// <summary>
        /// The printData flag lets the same device scan run with or without printed output.
        /// </summary>
        IEnumerable<IRadioInfo> InterrogateDevices(bool changeTierAfterInterrogate, bool printData);
        string GetFrequencyBandName();
        void ReadRadioTierAndBand();
        void TransferToTier(string tierKey);
        void SaveFile(string fileName);
        void GetTag(string tag, int recordNumber);
        bool SetTag(KeyValuePair<string, string> tag, int recordNumber);
        bool SetValue(string uiid, int recordNumber, int value);
        bool SetValue(string uiid, int recordNumber, string value);
        ValidationResult SetValues(IEnumerable<MappedValue> values);
        int GetRecordCount(string uiid);
        /// <summary>
        /// The print flag lets a caller get the count with or without output.
        /// </summary>
        int GetRecordCount(string uiid, bool print);
        bool GetEnabledDisabledState(string uiid, int recordNumber);
        void FormValidation(string usercontrolName);
        string GetDataFileExtension();

        /// <summary>
        /// InputRequired and SelectDevices let an implementation ask the caller for input while an
        /// operation runs, so handlers must be attached before the calls that raise them.
        /// </summary>
        event EventHandler<StatusUpdateEventArgs<string>> StatusUpdate;
        event EventHandler<StatusUpdateEventArgs<int>> ProgressPing;
        event EventHandler<EventArgs> ProgressStart;
        event EventHandler<InputRequiredEventArgs> InputRequired;
        event EventHandler<SelectDevicesEventArgs> SelectDevices;

        /// <summary>
        /// With the default of false, the caller does not ask for enabling to go on after an error.
        /// </summary>
        ValidationResult EnableFeatures(string path, bool continueAfterError = false);
        /// <summary>
        /// The serial number comes back through the out parameter, alongside the returned feature
        /// list.
        /// </summary>
        IEnumerable<SoftwareFeatureEnabler> ReadEnabledFeatures(out int serialNumber);
        IEnumerable<SoftwareFeatureEnabler> ReadAllFeatures(out int serialNumber);

        
        void MoveRecordUpByGridId(string gridId, int currentRow);
        void MoveRecordDownByGridId(string gridId, int currentRow);
        void DeleteGridRecord(string uiid, string gridId, int rowNumber);
        void AddGridRecord(string uiid, string gridId, int rowNumber);

        bool IsFleetProFile { get; }

        ValidationResult<IEnumerable<int>> GetSerialNumbers();
        ValidationResult ValidateCalibrationParameters(string filePath, string buildPath);
        bool AutoAddRadio { get; set; }
        ValidationResult UpgradeFiles(string path, string exclusionsFile);
        IEnumerable<FieldDefinition> GetFieldDefinitionsByUiidOrFieldId(string uiidOrFieldId, string databaseVersion);
        IEnumerable<ItemDefinition> GetReadOnlyItemDefinitions(string databaseVersion);
        bool ReadRadioAndSaveAtRadioVersion(string filePath);
        string GetEnableFeatureCommand(string[] licenseKey);
        void SetSystemKeyFileDirectory(string directory);
        bool SafeMode { get; set; }
        int SafeModeBaudRate { get; set; }

        bool LogAllDialogBoxes { get; set; }

        string SerialNumber { get; set; }
    }
}
