/*
 * Extends IAsyncResult with disposal, a captured exception, a return value and calls that mark
 * completion.
 */
using System;

namespace Garteno.Utilities
{
    public interface IGartenoAsyncResult : IAsyncResult, IDisposable
    {
        void Completed();
        Exception Exception { get; set; }
        void FinishCall();
        object ReturnObject { get; set; }
    }
}
