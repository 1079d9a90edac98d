/*
 * Reset-capable task that reads values from the radio through the facade over the COM port.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
    /// <summary>
    /// Task to read the values from the radio.
    /// </summary>
    internal class ReadTask : IResetTask
    {
        public bool RequiresComPort
        {
            get
            {
                return true;
            }
        }

        public bool ResetRadio { get; set; }

        internal ReadTask()
        {
        }

        public ValidationResult Execute(ITransformerFacade transformer)
        {
            // Only the last reset-capable task in the queue can receive true here, so earlier
            // reads leave the radio unreset.
            transformer.ResetAfterReadingOrProgramming = ResetRadio;
            transformer.Read();
            return ValidationResult.Success();
        }
    }
}
