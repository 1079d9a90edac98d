/*
 * Saves the facade's data to a file, optionally at a given database version; it needs no COM port.
 */
using Garteno.Utilities;
using Garteno.XpaPublicInterface;

namespace CommandLineInterface
{
    /// <summary>
    /// Saves data to a file.
    /// </summary>
    internal class SaveFileTask : ITask
    {
        private string _filePath;
        private string _databaseVersion;

        public bool RequiresComPort
        {
            get
            {
                return false;
            }
        }

        internal SaveFileTask(string filePath, string databaseVersion)
        {
            _filePath = filePath;
            _databaseVersion = databaseVersion;
        }

        public ValidationResult Execute(ITransformerFacade transformer)
        {
            // A null or empty version uses the plain facade save; otherwise the facade is cast to
            // IXpaFacade, which throws InvalidCastException if the facade does not implement it.
            if (string.IsNullOrEmpty(_databaseVersion))
            {
                transformer.SaveFile(_filePath);
            }
            else
            {
                ((IXpaFacade)transformer).SaveFileAtDbVersion(_filePath, _databaseVersion);
            }
            return ValidationResult.Success();
        }
    }
}
