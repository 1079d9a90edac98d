/*
 * Reset-capable task that programs the radio over the COM port, setting its serial number on the
 * facade for the duration of the call.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
    /// <summary>
    /// Task that will program the radio.
    /// </summary>
    internal class ProgramTask : IResetTask
    {
        public bool RequiresComPort
        {
            get
            {
                return true;
            }
        }

        public bool ResetRadio { get; set; }
        public string SerialNumber { get; private set; }

        internal ProgramTask(string serialNumber)
        {
            SerialNumber = serialNumber;
        }

        public ValidationResult Execute(ITransformerFacade transformerFacade)
        {
            // The serial number and reset flag must be set before Program runs. The serial number
            // is cleared afterwards so later tasks do not carry it, but it stays set if Program
            // throws.
            transformerFacade.SerialNumber = SerialNumber;
            transformerFacade.ResetAfterReadingOrProgramming = ResetRadio;

            transformerFacade.Program();
            transformerFacade.SerialNumber = string.Empty;

            return ValidationResult.Success();
        }
    }
}
