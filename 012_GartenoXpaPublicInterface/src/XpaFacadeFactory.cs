namespace Garteno.XpaPublicInterface
{
    using System;
    using System.IO;

    /// <summary>
    /// Factory for <seealso cref="IXpaFacade"/>. The reason we have a factory is because we would like to create the facade in it's own AppDomain
    /// so that the CommandLineInterface.exe can be unloaded when this object is disposed.
    /// This is requirement that will ensure that the CommandLineInterface.exe gets unloaded from memory. First time around we started with the facade
    /// creating it own it's own AppDomain, but when a restart occurrs the appDomain cleans up this in another thread which means that that thread
    /// needs to be able to access the facade. So we have chosen to create do create it from with the factory.
    /// </summary>
    /// <typeparam name="T">.Net interface that implements <seealso cref="IXpaFacade"/></typeparam>
    public class XpaFacadeFactory<T> : MarshalByRefObject, IXpaFacadeFactory<T>
        where T : IXpaFacade
    {
        private string _xpaInstallationPath = null;
        private IXpaFacade _facadeInstance = null;
        private AppDomain _appDomain = null;

        /// <summary>
        /// Creates the interface instance in it's own app domain.
        /// This ensures that the CommandLineInterface.exe will get unloaded when Dispose is called.
        /// </summary>
        /// <param name="xpaInstallationPath">XPA installation path</param>
        /// <param name="datSourcePath">loads the internal dat file if path is not set</param>
        /// <returns>XPA Facade isntance</returns>
        /// <remarks>This returns a <see cref="IXpaFacade"/> instance instead of <see cref="T"/> instance due to the way CLR assembles generic types.
        /// CLR sees T as a concrete type, even though it is actually an interface and thus fails to set a required pointer to the real object in memory.
        /// Source: http://stackoverflow.com/questions/3276298/calling-a-dynamic-method-from-another-assembly </remarks>
        public T CreateFacade(string xpaInstallationPath, string datSourcePath)
        {
            _xpaInstallationPath = xpaInstallationPath;
            // The installation path becomes the new domain's base directory, so assemblies the
            // tool needs are resolved from its installation folder.
            var appDomain = _appDomain = AppDomain.CreateDomain("XPA_LOAD", AppDomain.CurrentDomain.Evidence, _xpaInstallationPath, null, false);
            // This assembly is only read for its full name, which tells CreateInstanceAndUnwrap
            // what to load in the other domain.
            var commandLineIterfaceAssembly = System.Reflection.Assembly.LoadFrom(Path.Combine(_xpaInstallationPath, "CommandLineInterface.exe"));

            // The facade lives in the other domain and callers hold a proxy. The cast to T throws
            // InvalidCastException if the created object does not implement T.
            _facadeInstance = (IXpaFacade)(T)appDomain.CreateInstanceAndUnwrap(
                commandLineIterfaceAssembly.FullName,
                "CommandLineInterface.TransformerFacade",
                true,
                System.Reflection.BindingFlags.Default,
                null,
                new object[] { datSourcePath },
                null,
                null);

            return (T)_facadeInstance;
        }

        public T CreateFacade(string xpaInstallationPath)
        {
            // An empty path asks the facade to load its internal dat file.
            return CreateFacade(xpaInstallationPath, string.Empty);
        }

        /// <summary>
        /// Dispose XPA Interface
        /// </summary>
        /// <param name="disposing">true if disposing of the instance</param>
        protected void Dispose(bool disposing)
        {
            // The facade is disposed first, then the app domain that holds it is unloaded.
            if (disposing && _facadeInstance != null)
            {
                _facadeInstance.Dispose();
                // Clearing the field makes a repeated Dispose call do nothing.
                _facadeInstance = null;
            }
            if (disposing && _appDomain != null)
            {
                AppDomain.Unload(_appDomain);
                _appDomain = null;
            }
        }

        /// <summary>
        /// Dispose XPA Interface
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
}
