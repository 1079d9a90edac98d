namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    /// Loads S-record files, firmware archives and folders of S-record files.
    /// </summary>
    public interface ISRecordFileLoader : IFileLoader
    {
    }
}
