/*
 * Queued command-line task that asks the transformer facade to add a grid record for the stored
 * uiid and grid id; it never needs a COM port.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
    internal class AddRecordTask : ITask
    {
        private string _uiid;
        private string _gridId;

        // ITask
        bool ITask.RequiresComPort
        {
            get
            {
                return false;
            }
        }

        internal AddRecordTask(string uiid, string gridId)
        {
            _uiid = uiid;
            _gridId = gridId;
        }

        // ITask
        ValidationResult ITask.Execute(ITransformerFacade transformer)
        {
            // The third argument is always 0, and success is returned unless the call throws.
            transformer.AddGridRecord(_uiid, _gridId, 0);
            return ValidationResult.Success();
        }
    }
}
