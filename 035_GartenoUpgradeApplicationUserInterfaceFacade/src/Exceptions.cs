using System;

namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// The passwords given for a read/write protection key were refused too often.
    /// </summary>
    public class KeyLockedOutException : ApplicationException
    {
        public KeyLockedOutException(string message) : base(message)
        {
        }
    }

    /// <summary>
    /// A system configuration table or read/write protection request cannot be carried out.
    /// </summary>
    public class DeviceConfigurationException : ApplicationException
    {
        public DeviceConfigurationException(string message) : base(message)
        {
        }
    }

    /// <summary>
    /// A device configuration file could not be read.
    /// </summary>
    public class FileFormatException : ApplicationException
    {
        public FileFormatException(string message, Exception innerException) : base(message, innerException)
        {
        }
    }
}
