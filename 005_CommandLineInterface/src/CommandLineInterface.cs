/*
 * Defines two tasks that the command-line parser queues and that later run against an
 * ITransformerFacade: one sets a tag value on a numbered record, the other transfers to a named
 * tier, and neither needs a COM port.
 */
using System.Collections.Generic;

using CommandLineInterface.Properties;

using Garteno.Utilities;
using TerminalSupportSoftwareResources;

namespace CommandLineInterface
{
    internal class SetTagTask : ITask
    {
        bool ITask.RequiresComPort { get { return false; } }

        internal SetTagTask(KeyValuePair<string, string> tag, int recordNumber)
        {
            _tag = tag;
            _recordNumber = recordNumber;
        }

        ValidationResult ITask.Execute(ITransformerFacade transformer)
        {
            // The outcome of the facade's SetTag call becomes the validation result.
            return new ValidationResult(transformer.SetTag(_tag, _recordNumber));
        }

        KeyValuePair<string, string> _tag;
        int _recordNumber;
    }

    internal class TransferTask : ITask
    {
        public string TierKey { get; private set; }
        public bool RequiresComPort { get { return false; } }
        
        internal TransferTask(string tierKey)
        {
            this.TierKey = tierKey;
        }

        public ValidationResult Execute(ITransformerFacade transformer)
        {
            // Success is reported whenever TransferToTier returns without throwing; any exception
            // it raises passes to the caller.
            transformer.TransferToTier(this.TierKey);
            return ValidationResult.Success();
        }
    }
}
