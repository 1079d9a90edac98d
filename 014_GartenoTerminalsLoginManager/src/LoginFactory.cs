/*
 * Builds Login and RadioDetector objects over serial ports. Each CreateLogin opens the port before
 * passing it, with a new instance of the mode type T, to Login; CreateRadioDetector leaves its
 * port closed, because RadioDetector opens it in BeginConnecting. The Login or detector disposes
 * the port it receives, including a wrapper the caller passed in.
 */
using System.IO.Ports;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;

namespace Garteno.Terminals.LoginManager
{
    public class LoginFactory : ILoginFactory
    {
        public ILogin CreateLogin<T>(ISerialWrapper serialWrapper) where T : IMode, new()
        {
            serialWrapper.Open();
            ISerialWrapper serialWrapper1 = serialWrapper;
            
            return new Login(serialWrapper1, new T());
        }

        public ILogin CreateLogin<T>(string comPort, int baudRate) where T : IMode, new()
        {
            // Name and baud rate go to a new System.IO.Ports.SerialPort, which is wrapped and
            // opened before the Login is built.
            var serialWrapper = new SerialWrapper(new SerialPort(comPort, baudRate));

            serialWrapper.Open();

            return new Login(serialWrapper, new T());
        }

        public IRadioDetector CreateRadioDetector(string comPort, int baudRate)
        {
            return new RadioDetector(new SerialWrapper(new SerialPort(comPort, baudRate)));
        }

        public IRadioDetector CreateRadioDetector(string comPort, int baudRate, IMode detectionAction)
        {
            return new RadioDetector(new SerialWrapper(new SerialPort(comPort, baudRate)), detectionAction);
        }
    }
}
