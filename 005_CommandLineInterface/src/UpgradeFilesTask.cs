/*
 * Queued task that asks the facade to upgrade the files at a path, using an exclusions file path;
 * it needs no COM port.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
    /// <summary>
    /// Task to backup and upgrade installed dat files.
    /// </summary>
    internal class UpgradeFilesTask : ITask
    {
        private string _path;
        private string _exclusionsFilePath;

        bool ITask.RequiresComPort
        {
            get
            {
                return false;
            }
        }

        internal UpgradeFilesTask(string path, string exclusionsFilePath)
        {
            _path = path;
            _exclusionsFilePath = exclusionsFilePath;
        }
        ValidationResult ITask.Execute(ITransformerFacade transformer)
        {
            // The facade's ValidationResult is returned as is, so a failure stops the queue in
            // RunTasks.
            return transformer.UpgradeFiles(_path, _exclusionsFilePath);
        }
    }
}
