/*
 * Queued task that asks the facade to validate the named user control; it needs no COM port.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
   /// <summary>
   /// Task for Form Validation (if applicable).
   /// </summary>
   internal class FormValidationTask: ITask
   {
      private string _userControlName;

      public bool RequiresComPort
      {
         get
         {
            return false;
         }
      }

      internal FormValidationTask(string userControlName)
      {
         _userControlName = userControlName;
      }

      public ValidationResult Execute(ITransformerFacade transformer)
      {
         // Success is returned whatever the facade does, unless the call throws.
         transformer.FormValidation(_userControlName);
         return ValidationResult.Success();
      }
   }
}
