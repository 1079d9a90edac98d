/*
 * Task that enables features from a given path through the facade; it requires a COM port and
 * returns the facade's result unchanged.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
    /// <summary>
    /// Task that will enable features.
    /// </summary>
    internal class EnableFeaturesTask: ITask
    {
        private string _path;

        // ITask
        bool ITask.RequiresComPort
        {
            get
            {
                return true;
            }
        }

        internal EnableFeaturesTask(string path)
        {
            _path = path;
        }

        // ITask
        ValidationResult ITask.Execute(ITransformerFacade transformer)
        {
            // The second argument is always false.
            return transformer.EnableFeatures(_path, false);
        }
    }
}
