namespace Garteno.XpaPublicInterface
{
    using System;

    /// <summary>
    /// Factory for <seealso cref="IXpaFacade"/> instances.
    /// </summary>
    /// <typeparam name="T">.Net interface that implements <seealso cref="IXpaFacade"/></typeparam>
    public interface IXpaFacadeFactory<T> : IDisposable
        where T : IXpaFacade
    {
        /// <summary>
        /// Creates the facade instance.
        /// </summary>
        /// <param name="xpaInstallationPath">XPA installation path</param>
        /// <param name="datSourcePath">loads the internal dat file if path is not set</param>
        /// <returns>XPA Facade instance</returns>
        T CreateFacade(string xpaInstallationPath, string datSourcePath);

        /// <summary>
        /// Creates the facade instance.
        /// </summary>
        /// <param name="xpaInstallationPath">XPA installation path</param>
        /// <returns>XPA Facade instance</returns>
        T CreateFacade(string xpaInstallationPath);
    }
}
