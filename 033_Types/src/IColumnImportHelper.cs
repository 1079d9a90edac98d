namespace Types
{
    /// <summary>
    /// One imported spreadsheet column: the field it fills, its header, its values and the helper
    /// that checks them.
    /// </summary>
    public interface IColumnImportHelper
    {
        string Uiid { get; }

        string Header { get; }

        string[] Values { get; }

        IComboImportHelper ComboHelper { get; }

        bool IgnoreBlankValues { get; }
    }
}
