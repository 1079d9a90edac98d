using System;

namespace Garteno.Protocols
{
    /// <summary>
    /// A login commander that owns its serial wrapper and releases it on Dispose.
    /// </summary>
    public interface IDisposableLoginCommander : ILoginCommander, IDisposable
    {
    }
}
