/*
 * Queued task that runs calibration checks on a file against a build path through the facade; it
 * needs no COM port.
 */
using Garteno.Utilities;

namespace CommandLineInterface
{
   /// <summary>
   /// Task to run Calibration checks.
   /// </summary>
   internal class ValidateCalibrationParametersTask: ITask
   {
      private string _filePath;
      private string _buildPath;

      bool ITask.RequiresComPort
      {
         get
         {
            return false;
         }
      }

      internal ValidateCalibrationParametersTask(string filePath, string buildPath)
      {
         _filePath = filePath;
         _buildPath = buildPath;
      }

      // ITask
      ValidationResult ITask.Execute(ITransformerFacade transformer)
      {
         // The facade's ValidationResult is returned unchanged, so an unsuccessful check stops the
         // remaining queued tasks.
         return transformer.ValidateCalibrationParameters(_filePath, _buildPath);
      }
   }
}
