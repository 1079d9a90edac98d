/*
 * Queued task that loads a file, with an optional password, through the facade's IXpaFacade
 * interface; it needs no COM port.
 */
using Garteno.Utilities;
using Garteno.XpaPublicInterface;

namespace CommandLineInterface
{
    /// <summary>
    /// Loads data from a file.
    /// </summary>
    internal class LoadFileTask : ITask
    {
        private string _filePath;
        private string _password;

        public bool RequiresComPort
        {
            get
            {
                return false;
            }
        }

        internal LoadFileTask(string filePath, string password)
        {
            _filePath = filePath;
            _password = password;
        }

        /// <summary>
        /// The facade is cast to IXpaFacade, so a facade that does not implement that interface
        /// makes Execute throw InvalidCastException.
        /// </summary>
        public ValidationResult Execute(ITransformerFacade transformer)
        {
            ((IXpaFacade)transformer).LoadFile(_filePath, _password);
            return ValidationResult.Success();
        }
    }
}
