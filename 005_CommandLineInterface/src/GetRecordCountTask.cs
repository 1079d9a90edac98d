/*
 * Queued task that asks the facade for the record count of one uiid; it needs no COM port.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
    internal class GetRecordCountTask : ITask
    {
        string _uiid;

        // ITask
        bool ITask.RequiresComPort
        {
            get
            {
                return false;
            }
        }

        internal GetRecordCountTask(string uiid)
        {
            _uiid = uiid;
        }

        // ITask
        ValidationResult ITask.Execute(ITransformerFacade transformer)
        {
            // The second argument is always true; success is returned unless the call throws.
            transformer.GetRecordCount(_uiid, true);
            return ValidationResult.Success();
        }
    }
}
