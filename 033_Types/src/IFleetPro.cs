using System.Collections.Generic;
using Garteno.Utilities;

namespace Types
{
    /// <summary>
    /// What a fleet configuration spreadsheet is used for: a plain fleet, or one that enables
    /// features (FuFw) or not (NonFuFw).
    /// </summary>
    public enum FleetType
    {
        Normal,
        EnableFleet,
        FuFw,
        NonFuFw
    }

    /// <summary>
    /// What a spreadsheet column holds: a value for the fields mapped to it, or the serial number
    /// that picks the row of a radio.
    /// </summary>
    public enum FleetColumnType
    {
        Text,
        SerialNumber
    }

    /// <summary>
    /// One field record a spreadsheet column sets.
    /// </summary>
    [System.Serializable]
    public class FleetMappingUiid
    {
        public FleetMappingUiid(string uiid, int recordNumber)
        {
            Uiid = uiid;
            RecordNumber = recordNumber;
        }

        public string Uiid { get; private set; }

        public int RecordNumber { get; private set; }
    }

    /// <summary>
    /// A navigator position that selects the record of a mapped field: the navigator's guide and
    /// storage fields, and the position stored.
    /// </summary>
    [System.Serializable]
    public class FleetMappingNavigator
    {
        public FleetMappingNavigator(string guideUiid, string storageUiid, int value)
        {
            GuideUiid = guideUiid;
            StorageUiid = storageUiid;
            Value = value;
        }

        public string GuideUiid { get; private set; }

        public string StorageUiid { get; private set; }

        public int Value { get; private set; }
    }

    /// <summary>
    /// A field of the configuration that a spreadsheet column sets, with the navigator positions
    /// that lead to its record.
    /// </summary>
    public interface IFleetMapping
    {
        IEnumerable<FleetMappingUiid> Uiids { get; }

        IEnumerable<FleetMappingNavigator> Navigators { get; }
    }

    /// <summary>
    /// A column of the fleet spreadsheet and the fields mapped to it.
    /// </summary>
    public interface IFleetColumn
    {
        string Name { get; }

        FleetColumnType Type { get; set; }

        IEnumerable<IFleetMapping> Mappings { get; }

        bool IsUsed { get; set; }

        bool IsDisplayedInClient { get; set; }

        bool IsEditableInClient { get; set; }

        bool IsSearchable { get; set; }

        /// <summary>
        /// True when the spreadsheet no longer has this column.
        /// </summary>
        bool IsMissing { get; }

        bool IsSerialNumberMapping(IFleetMapping mapping);

        void RemoveMapping(IFleetMapping mapping);
    }

    /// <summary>
    /// The fleet configuration of a data file: a spreadsheet whose rows are radios (picked by
    /// their serial number column) and whose columns set the fields mapped to them.
    /// </summary>
    public interface IFleetPro
    {
        /// <summary>
        /// The columns by name.
        /// </summary>
        IDictionary<string, IFleetColumn> Columns { get; }

        void AddHeader(string columnName);

        /// <summary>
        /// Maps the field that fieldMappingInfo describes ([uiid, record, (guide, storage,
        /// position)*]) to the column, adding the column when it is new.
        /// </summary>
        void AddMapping(string columnName, string[] fieldMappingInfo);

        bool FleetConfigurationFieldIsMapped(string[] fieldMappingInfo);

        void FleetConfigurationRemoveMapping(string[] fieldMappingInfo);

        bool FleetConfigurationSpreadsheetExists();

        FleetType FleetConfigurationFleetType { get; set; }

        bool FleetConfigurationAutoAddTerminal { get; set; }

        bool InFleetConfigurationMode { get; }

        string SerialNumberColumn { get; set; }

        string GroupName { get; set; }

        string GroupNameColumn { get; set; }

        bool IsMultiGroupSpreadSheet { get; set; }

        IEnumerable<string> GetWorkSheets(string path);

        ValidationResult SetSpreadsheet(string path, string worksheetName);

        ValidationResult<IEnumerable<int>> GetSerialNumbers();

        ValidationResult ValidateFleetProData();

        void ResetToDefaults();

        void SaveSerializationFormat(string fileName);
    }
}
