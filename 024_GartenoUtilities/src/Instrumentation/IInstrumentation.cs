namespace Garteno.Utilities.Instrumentation
{
    /// <summary>
    /// Base of the instrumentation interfaces through which a component can be monitored.
    /// </summary>
    public interface IInstrumentation
    {
    }
}
