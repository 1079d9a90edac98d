/*
 * Declares a disposable, cloneable version entry that holds its version and parent version
 * strings, its schema file and its provider.
 */
using System;

namespace Types
{
    public interface IversionInfo : IDisposable
    {
        string ParentVersion { get; }

        string Version { get; }

        // provider class for this version
        Iprovider Provider { get; set; }

        bool ProviderLoaded { get; set; }

        string SchemaFile { get; }

        IversionInfo Clone();
    }
}
