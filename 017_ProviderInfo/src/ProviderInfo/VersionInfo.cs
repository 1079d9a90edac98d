/*
 * Holds one schema version of a tier: its number, the version named in its `NEXT` column, its
 * schema file path, and an optionally loaded provider. `Clone` is a shallow copy, so both copies
 * point at the same `Provider` until a caller clears it. `Dispose` releases the provider once and
 * nulls the reference.
 */
using System;
using Types;

namespace ProviderInfo
{
    public class VersionInfo : IversionInfo, IDisposable
    {
        #region IversionInfo Implementation

        public string ParentVersion { get; internal set; }

        public bool ProviderLoaded { get; set; }

        public string SchemaFile { get; internal set; }

        public string Version { get; internal set; }

        public Iprovider Provider { get; set; }

        /// <summary>
        /// The copy shares `Provider`, which is why `TierInfo.Clone` clears `Provider` and
        /// `ProviderLoaded` on every copy.
        /// </summary>
        public IversionInfo Clone()
        {
            return (IversionInfo)MemberwiseClone();
        }

        #region IDisposable Support

        private bool disposedValue;

        /// <summary>
        /// Nulling `Provider` after disposal leaves nothing to dispose again, and `disposedValue`
        /// turns later calls into no-ops.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                if (disposing && Provider != null)
                {
                    ((IDisposable)Provider).Dispose();
                    Provider = null;
                }
            }
            disposedValue = true;
        }

        public void Dispose()
        {
            // Do not change this code.  Put cleanup code in Dispose(bool disposing) above.
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion
        #endregion
    }
}
