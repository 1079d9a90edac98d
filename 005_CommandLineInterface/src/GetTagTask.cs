/*
 * Queued task that asks the facade for a tag at a given record number; it needs no COM port.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
    internal class GetTagTask : ITask
    {
        private string _tag;
        private int _recordNumber;

        // ITask
        bool ITask.RequiresComPort
        {
            get
            {
                return false;
            }
        }

        internal GetTagTask(string tag, int recordNumber)
        {
            _tag = tag;
            _recordNumber = recordNumber;
        }
        
        // ITask
        ValidationResult ITask.Execute(ITransformerFacade transformer)
        {
            // Success is reported unless the facade call throws.
            transformer.GetTag(_tag, _recordNumber);
            return ValidationResult.Success();
        }
    }
}
