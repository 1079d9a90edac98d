/*
 * Adds reporting of a queue length, labelled by tag and instance.
 */
namespace Garteno.Utilities.Instrumentation
{
    public interface IQueueInstrumentation : IInstrumentation
    {
         void SetQueueLength(int length, string tag, string instance);
    }
}
