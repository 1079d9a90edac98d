using System;
using System.Collections.Generic;
using log4net;
using Garteno.Protocols.UpgradeApplication.Commander.Commands;

namespace Garteno.Protocols.UpgradeApplication.Commander
{
    /// <summary>
    ///     A factory that can be used to build <see cref="IPacketLevelCommander"/>s.
    /// </summary>
    public class PacketLevelCommanderFactory : IPacketLevelCommanderFactory, IDisposable
    {
        /// <summary>
        /// Once set, this flag is never cleared. Every later Build call throws
        /// ObjectDisposedException.
        /// </summary>
        private bool _isDisposed;
        
        /// <summary>
        /// Each key is the type a caller asks for, and each value makes a new commander. Some keys
        /// are interfaces and some are concrete classes.
        /// </summary>
        private IDictionary<Type, Func<IPacketLevelCommander>> Commanders { get; set; }

        private ILog Log { get; set; }
        
        /// <summary>
        /// Every commander built here shares this one transactor, and disposing the factory
        /// disposes it.
        /// </summary>
        private IDisposableTransactor Transactor { get; set; }
        
        private ILoginCommander LoginCommander { get; set; }

        /// <summary>
        ///     Initialises a new instance of the <see cref="PacketLevelCommanderFactory" /> class.
        /// </summary>
        /// <param name="log">The log.</param>
        /// <param name="transactor">The transactor.</param>
        /// <param name="loginCommander">The login commander.</param>
        public PacketLevelCommanderFactory(ILog log, IDisposableTransactor transactor, ILoginCommander loginCommander)
        {
            // None of these arguments is checked for null. A null value shows up only when a
            // commander is built or used.
            Log            = log;
            Transactor     = transactor;
            LoginCommander = loginCommander;

            // The builders capture the factory's properties, not copies, so the table must be
            // built after they are set.
            BuildCommanders();
        }
        
        private Func<IPacketLevelCommander> GetCommandBuilder<T>() where T : IPacketLevelCommander
        {
            // We assume we didn't get one for starters.
            Func<IPacketLevelCommander> returnedBuilder = null;

            // Get the command packet builder corresponding to the type we expect.
            if (Commanders.ContainsKey(typeof(T)))
            {
                // The lookup matches the exact type only. Asking for a base type or an interface
                // that is not registered returns null.
                returnedBuilder = Commanders[typeof(T)];
            }

            return returnedBuilder;
        }
        
        private bool TryGetCommandBuilder<T>(out Func<IPacketLevelCommander> commandBuilder)
            where T : IPacketLevelCommander
        {
            commandBuilder = GetCommandBuilder<T>();

            // Assume we didn't obtain anything for now.
            var builtCommand = false;

            if (commandBuilder != null)
            {
                builtCommand = true;
            }

            return builtCommand;
        }
        
        /// <summary>
        ///     Builds a command object of the specified type.
        /// </summary>
        /// <typeparam name="T">
        ///     Type of command to build - cannot be left blank.
        /// </typeparam>
        /// <returns>
        ///     An instance of the command <see langword="object"/> specified.
        /// </returns>
        public virtual T Build<T>() where T : class, IPacketLevelCommander
        {
            // This check runs first, so a disposed factory throws rather than hitting the null
            // Commanders table.
            DoDisposeCheck();

            // We assume we didn't get one about to be returned for starters.
            T returnedCommander;
            // An unregistered T gives null, not an exception.
            returnedCommander = default(T);

            // Get the command packet builder corresponding to the type we expect.
            Func<IPacketLevelCommander> builder;
            if (TryGetCommandBuilder<T>(out builder))
            {
                // The cast throws InvalidCastException if the registered builder makes a type that
                // is not a T.
                returnedCommander = (T) builder();
            }

            return returnedCommander;
        }

        private void BuildCommanders()
        {
            Commanders = new Dictionary<Type, Func<IPacketLevelCommander>>();

            // Dictionary.Add throws on a duplicate key, so each type can be registered only once.
            Commanders.Add(
                typeof(AuthoriseFWLoadQnumberCommander),
                () => new AuthoriseFWLoadQnumberCommander(Log, Transactor));

            Commanders.Add(
                typeof(AuthoriseKeyCommander),
                () => new AuthoriseKeyCommander(Log, Transactor));

            Commanders.Add(
                typeof(ConfirmReadyCommander),
                () => new ConfirmReadyCommander(Log, Transactor));

            Commanders.Add(
                typeof(IFlashEraseCommander),
                () => new FlashEraseCommander(Log, Transactor));

            Commanders.Add(
                typeof(IFlashLockCommander),
                () => new FlashLockCommander(Log, Transactor));

            Commanders.Add(
                typeof(FlashSetAddressCommander),
                () => new FlashSetAddressCommander(Log, Transactor));

            Commanders.Add(
                typeof(FlashSetInflateAddressCommander),
                () => new FlashSetInflateAddressCommander(Log, Transactor));

            Commanders.Add(
                typeof(IFlashUnlockCommander),
                () => new FlashUnlockCommander(Log, Transactor));

            Commanders.Add(
                typeof(IFlashWriterCommander),
                () => new FlashWriteCommander(Log, Transactor));

            Commanders.Add(
                typeof(FlashWriteInflateDataCommander),
                () => new FlashWriteInflateDataCommander(Log, Transactor));

            Commanders.Add(
                typeof(ReportConfigurationCommander),
                () => new ReportConfigurationCommander(Log, Transactor));

            Commanders.Add(
                typeof(IReportFlashRegionsCommander),
                () => new ReportFlashRegionsCommander(Log, Transactor));

            Commanders.Add(
                typeof(ReportStructureCommander),
                () => new ReportStructureCommander(Log, Transactor));

            Commanders.Add(
                typeof(ReportUniqueIdCommander),
                () => new ReportUniqueIdCommander(Log, Transactor));

            // Only the reset commander also gets LoginCommander, so it can wait for the radio to
            // come back after the reset.
            Commanders.Add(
                typeof(ResetRadioCommander),
                () => new ResetRadioCommander(Log, Transactor, LoginCommander));

            Commanders.Add(
                typeof(ISelectMemoryCommander),
                () => new SelectMemoryCommander(Log, Transactor));

            Commanders.Add(
                typeof(SetBaudRateCommander),
                () => new SetBaudRateCommander(Log, Transactor));

            Commanders.Add(
                typeof(AuthoriseFWObsoleteCommander),
                () => new AuthoriseFWObsoleteCommander(Log, Transactor));

            Commanders.Add(
                typeof(ReportConfigTableInformationCommander),
                () => new ReportConfigTableInformationCommander(Log, Transactor));
            
        }

        private void DoDisposeCheck()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(ToString());
            }
        }

        #region IDisposableMembers...

        public void Dispose()
        {
            Dispose(true);
            // No finalizer is shown, so this call only keeps to the usual dispose pattern.
            GC.SuppressFinalize(this);
        }

        /// <summary>
        ///     Gets a value indicating whether this instance is disposed.
        /// </summary>
        /// <value>
        ///     <c>true</c> if this instance is disposed; otherwise, <c>false</c>.
        /// </value>
        protected bool Disposed
        {
            get { return _isDisposed; }
        }

        /// <summary>
        ///     Releases unmanaged and - optionally - managed resources
        /// </summary>
        /// <param name="disposing">
        ///     <c>true</c> to release both managed and unmanaged resources;
        ///     <c>false</c> to release only unmanaged resources.
        /// </param>
        protected virtual void Dispose(bool disposing)
        {
            if (! _isDisposed)
            {
                if (disposing)
                {
                    // The shared transactor is disposed only on an explicit Dispose. Commanders
                    // built earlier that still hold it are left with a disposed link.
                    Transactor.Dispose();
                }

                // The references are cleared whatever the disposing value, and the flag makes any
                // later Dispose call do nothing.
                Commanders                  = null;
                Log                         = null;
                LoginCommander              = null;
                Transactor                  = null;

                _isDisposed = true;
            }
        }

        #endregion  //  IDisposableMembers
    }
}
