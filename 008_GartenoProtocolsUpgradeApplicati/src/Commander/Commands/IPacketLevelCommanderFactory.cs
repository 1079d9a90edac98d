/*
 * Declares a disposable factory that builds a commander of any requested packet-level interface
 * type.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    public interface IPacketLevelCommanderFactory : IDisposable
    {
        T Build<T>() where T : class, IPacketLevelCommander;
    }
}
