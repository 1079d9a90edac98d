/*
 * Cancelable event arguments that add nothing to CancelEventArgs; handlers set the inherited
 * Cancel flag.
 */
using System.ComponentModel;
namespace UI
{
    public class ManualValidateEventArgs : CancelEventArgs
    {
        public ManualValidateEventArgs() : base()
        {
        }
    }
}
