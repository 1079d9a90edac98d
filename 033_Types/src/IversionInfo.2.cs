/*
 * Ties a schema version and its parent to a provider, and flags whether that provider is loaded.
 */
namespace Types
{
    using System;

    public interface IversionInfo : IDisposable
    {
        string ParentVersion { get; }

        string Version { get; }

        Iprovider Provider { get; set; }

        bool ProviderLoaded { get; set; }

        string SchemaFile { get; }

        IversionInfo Clone();
    }
}
