/*
 * Contract for building a login with a chosen IMode type, from an existing serial wrapper or a
 * port name and baud rate, and for building radio detectors.
 */
using Garteno.Utilities.IO.Serial;

namespace Garteno.Terminals.LoginManager
{
    public interface ILoginFactory
    {
        ILogin CreateLogin<T>(ISerialWrapper serialWrapper) where T : IMode, new();

        ILogin CreateLogin<T>(string comPort, int baudRate) where T : IMode, new();

        IRadioDetector CreateRadioDetector(string comPort, int baudRate);

        IRadioDetector CreateRadioDetector(string comPort, int baudRate, IMode detectionAction);
    }
}
