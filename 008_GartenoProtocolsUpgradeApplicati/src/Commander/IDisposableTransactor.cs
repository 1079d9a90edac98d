using System;

namespace Garteno.Protocols.UpgradeApplication.Commander
{
    /// <summary>
    /// A transactor that owns its layer stack and releases it on Dispose.
    /// </summary>
    public interface IDisposableTransactor : ITransactor, IDisposable
    {
    }
}
