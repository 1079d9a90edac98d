/*
 * Reset-capable task that interrogates the connected devices through the facade over the COM port.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
    /// <summary>
    /// Interrogate Task
    /// </summary>
    internal class InterrogateTask : IResetTask
    {
        public bool RequiresComPort
        {
            get
            {
                return true;
            }
        }

        public bool ResetRadio { get; set; }

        internal InterrogateTask()
        {
        }

        public ValidationResult Execute(ITransformerFacade transformer)
        {
            // RunTasks sets ResetRadio before Execute runs, and it must reach the facade before
            // the interrogation call; the call's two flags are fixed at false and true.
            transformer.ResetAfterReadingOrProgramming = ResetRadio;
            transformer.InterrogateDevices(false, true);
            return ValidationResult.Success();
        }
    }
}
