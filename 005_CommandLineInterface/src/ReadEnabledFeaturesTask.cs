/*
 * Reads the features enabled on the radio through the facade and prints them to the console under
 * a heading, one line per feature, followed by a blank line; it requires a COM port.
 */
using CommandLineInterface.Properties;
using Garteno.Utilities;

namespace CommandLineInterface
{
    /// <summary>
    /// Task that will read enabled features if they are enabled.
    /// </summary>
    internal class ReadEnabledFeaturesTask : ITask
    {
        // ITask
        bool ITask.RequiresComPort
        {
            get
            {
                return true;
            }
        }

        // ITask
        ValidationResult ITask.Execute(ITransformerFacade transformer)
        {
            System.Console.WriteLine(Resources.EnabledFeatures);
            // The out value from ReadEnabledFeatures is not needed, so it goes into a throwaway
            // local.
            int _;
            foreach (var e in transformer.ReadEnabledFeatures(out _))
            {
                // Each line is the ID, feature code, sequence number and description joined by
                // dashes.
                System.Console.WriteLine(string.Format("{0}-{1}-{2}-{3}",
                    e.ID, e.FeatureCode, e.SequenceNumber, e.Description));
            }
            System.Console.WriteLine();

            return ValidationResult.Success();
        }
    }
}
