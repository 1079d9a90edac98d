/*
 * Reset-capable task that reads the radio's tier and band through the facade over the COM port.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
    /// <summary>
    /// Task to read the canonical values.
    /// </summary>
    internal class ReadRadioDefaultsTask : IResetTask
    {
        public bool RequiresComPort
        {
            get
            {
                return true;
            }
        }

        public bool ResetRadio { get; set; }

        internal ReadRadioDefaultsTask()
        {
        }

        public ValidationResult Execute(ITransformerFacade transformer)
        {
            // The reset flag chosen by RunTasks must reach the facade before the read starts.
            transformer.ResetAfterReadingOrProgramming = ResetRadio;
            transformer.ReadRadioTierAndBand();
            return ValidationResult.Success();
        }
    }
}
