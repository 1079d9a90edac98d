/*
 * Builds a ready-to-use upgrade application commander for one named serial port by wiring its
 * collaborators by hand. Packet traffic climbs a chain from serial worker to serial layer to upper
 * layer to transactor, and that single transactor is shared by the packet-level commander factory
 * and the upload flow. A second port object on the same port name serves the login and loader
 * commanders. Each call to Build creates fresh instances, so nothing is shared between commanders
 * built by separate calls.
 */
using log4net;
using Garteno.FirmwareImageParser;
using Garteno.FirmwareImageParser.SRecords;
using Garteno.Protocols.UpgradeApplication.Commander;
using Garteno.Protocols.UpgradeApplication.Layers;
using Garteno.Protocols.UpgradeApplication.Serial;
using Garteno.Terminals.LoginManager;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;

namespace Garteno.Protocols.UpgradeApplication
{
    ///<summary>
    /// Factory for the construction of an
    /// IUpgradeApplicationCommander.
    ///</summary>
    public class UpgradeApplicationCommanderFactory : IUpgradeApplicationCommanderFactory
    {
        /// <summary>
        /// Builds an IUpgradeApplicationCommander given the serial port 
        /// that the caller will be communicating on.
        /// </summary>
        /// <param name="comPort">The serial port that this Commander will communicate on.</param>
        /// <returns>An instance of an IUpgradeApplicationCommander</returns>
        public IUpgradeApplicationCommander Build(string comPort)
        {
            ILog logger = LogManager.GetLogger(typeof(IUpgradeApplicationCommander));

            // Both port objects use 19200 baud; changing the rate in one place only would leave
            // the packet path and the login path at different rates.
            var serialPortForCommander =
                new System.IO.Ports.SerialPort(comPort, 19200);

            var serialPortForLogin =
                new System.IO.Ports.SerialPort(comPort, 19200);

            ISerialWrapper serialWrapperForCommander =
                new Garteno.Utilities.IO.Serial.SerialWrapper(serialPortForCommander);

            ISerialWrapper serialWrapperForLogin =
                new Garteno.Utilities.IO.Serial.SerialWrapper(serialPortForLogin);

            // The layers are built bottom-up because each constructor takes the layer beneath it.
            SerialWorker serialWorker = new SerialWorker(logger, serialWrapperForCommander);

            SerialLayer lowerLayer = new SerialLayer(logger, serialWorker);

            UpgradeApplicationUpperLayer upperLayer = new UpgradeApplicationUpperLayer(logger, lowerLayer);

            Transactor transactor = new Transactor(logger, upperLayer);

            LoginFactory loginFactory = new LoginFactory();

            LoginCommander loginCommander = new LoginCommander(loginFactory, serialWrapperForLogin);

            // The login commander is handed in here, so packet-level commands and login go through
            // different wrappers of the same port name.
            PacketLevelCommanderFactory commanderFactory =
                new PacketLevelCommanderFactory(logger, transactor, loginCommander);

            var contiguousDataBlockFactory = new ContiguousDataBlockFactory();

            IUpgradeApplicationCommanderHelper commanderHelper =
                new UpgradeApplicationCommanderHelper(commanderFactory, contiguousDataBlockFactory);

            var firmwareComponentFactory = new FirmwareComponentFactory();

            IUploadFlow uploadFlow = new UploadFlow(commanderHelper, transactor);

            IUploader uploader = new Uploader(commanderHelper, uploadFlow);

            // The lambda lets the loader create a new archive for whatever file path it is given.
            ISRecordFileLoader firmwareFileLoader = new SRecordFileLoader(firmwareComponentFactory,
                filePath => new FirmwareArchive(filePath));

            var fileWrapper = new FileWrapper();
            // The loader commander takes the login wrapper, not the packet-stack wrapper.
            IUpgradeAppLoaderCommander upgradeAppLoadeCommander =
                new UpgradeAppLoaderCommander(firmwareFileLoader, serialWrapperForLogin, fileWrapper);

            return new UpgradeApplicationCommander(
                uploader,
                firmwareFileLoader,
                loginCommander,
                upgradeAppLoadeCommander);
        }
    }
}
