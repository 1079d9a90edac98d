using System.Collections.Generic;
using Microsoft.VisualBasic;

namespace Types
{
    /// <summary>
    /// The messenger a tier and its provider talk to the application through: messages and
    /// prompts, UI refreshes, progress, settings, the connected radio (Phoenix commands, feature
    /// licence codes, the last decoded configuration), trunking keys, import and the creation of
    /// other tiers by name.
    /// </summary>
    public interface ITransMessage
    {
        /// <summary>
        /// Shows prompt with the given buttons and icon; args fill its {n} placeholders.
        /// </summary>
        MsgBoxResult MsgBox(string prompt, MsgBoxStyle buttons, params object[] args);

        /// <summary>
        /// False while messages are suppressed.
        /// </summary>
        bool DisplayMessages { get; set; }

        void ShowTodoList(string prompt, IEnumerable<string> items);

        void ShowValidationForm(string messages, bool hasErrors, bool hasWarnings, ref bool cancel);

        bool ConfirmDependentChanges(string question, IEnumerable<string> changes);

        bool RaiseConfirmDependentChanges(string question, IEnumerable<string> changes);

        string GetFieldLabel(string uiid);

        /// <summary>
        /// Translates a text of the user interface; args fill its {n} placeholders.
        /// </summary>
        string Translate(string text, params string[] args);

        string GetSetting(string name, string defaultValue = "");

        bool IsAlphaBuild { get; }

        string UIVersion { get; }

        void UpdateUIField(string uiid, int recordNumber, object value);

        void RefreshGridByUIID(string uiid);

        void UpdateNavigatorByGridId(string gridId);

        void AddRecord(string uiid, string gridId, int recordNumber = 0);

        void DeleteRecord(string uiid, string gridId, int recordNumber);

        void DisableUserEvents(bool disable);

        void RaiseDisableUserEvents(bool disable);

        void RaiseChangeToSpecificationsForm();

        void RaiseProcessingStart(string message);

        void RaiseProcessingProgress(string message, int percentage);

        void RaiseProcessingEnd();

        void RaiseProgressBarStart(int max, string progressTitle);

        void RaiseProgressPing(int lngIncrement, string strItemName, string strItemPercentage);

        /// <summary>
        /// Lets the user pick devices from devices; selected marks the chosen ones.
        /// </summary>
        void RaiseGetSelectedDevices(bool multiSelect, string[] devices, ref bool[] selected, ref bool cancelled, bool checkBand);

        /// <summary>
        /// Creates and initialises the tier registered under tierName.
        /// </summary>
        Itier CreateTier(string tierName);

        /// <summary>
        /// Sends one command to the radio in test mode. Returns the radio's reply split into its
        /// values, or null when the command failed (after showing errorMessage, if given).
        /// </summary>
        string[] PhoenixCommand(int command, string parameters = "", string errorMessage = "");

        /// <summary>
        /// Sends the commands in order; false when one of them fails.
        /// </summary>
        bool MultiplePhoenixCommands(PhoenixCommands commands);

        /// <summary>
        /// Sends a command while the slider for uiid is being moved; EndPhoenixSlider ends it.
        /// </summary>
        void PhoenixSliderCommand(string uiid, int command, string parameters, string errorMessage = "");

        void EndPhoenixSlider(string uiid = null);

        ePhoenix_Radio_State PhoenixRadioState { get; }

        bool ChangePhoenixRadioState(ePhoenix_Radio_State state, string commPort, bool showErrors);

        void ReadItemFromRadio(int itemNumber);

        ReadFlcResponse ReadFLC(string featureCodesToRead, bool stayConnected, bool programming);

        /// <summary>
        /// The configuration the last interrogation decoded.
        /// </summary>
        IRadioInfo GetLastDecodedConfigData();

        void ClearLastDecodedConfig();

        /// <summary>
        /// Answers the radio's authorisation challenge.
        /// </summary>
        string EncryptAuthorisationChallenge(string strPlainTextChallenge);

        string TEAEncryptString(string text, string key, bool hex);

        string TEADecryptString(string text, string key, bool hex);

        bool IsValidTrunkingKeyConnected(string systemId, string wacn, int keyType = 0);

        int GetTypeOfMatchingTrunkingKey(string systemId, string wacn);

        IEnumerable<string> GetTrunkedSystemIds();

        IEnumerable<string> GetTrunkedWacns(string systemId);

        uint GetKeySerialNumberBySystemIDAndWacn(string systemId, string wacn);

        IEnumerable<int> GetValuesInRestrictedRange(string uiid, string systemId, string wacn);

        bool IsValueAllowedByTrunkingRestrictions(string uiid, int value, string systemId, string wacn);

        IEnumerable<KeyValuePair<string, int>> GetKeyNamesAndRemainingPrograms(IEnumerable<uint> keySerials);

        IEnumerable<KeyValuePair<string, int>> GetKeyNamesAndRemainingDays(IEnumerable<uint> keySerials);

        bool TryDecrementKeyCounts(IEnumerable<uint> keySerials, ref string errorMessage);

        IComboImportHelper BuildComboHelper(Iprovider provider, string uiid);

        /// <summary>
        /// Pastes one spreadsheet row into recordNumber; false stops the import.
        /// </summary>
        bool PasteDataToRecord(Iprovider provider, int recordNumber, int dataRowIndex, IEnumerable<IColumnImportHelper> columns, string worksheetName, bool showMessages);

        bool PasteData(Iprovider provider, IEnumerable<IColumnImportHelper> columns, int firstRow, int rowCount, string gridId, string message, string worksheetName);

        bool PasteData(Iprovider provider, IEnumerable<IColumnImportHelper> columns, int rowCount, string gridId, string message, string worksheetName);

        void ResetShowMessagesWhilePasting();
    }
}
