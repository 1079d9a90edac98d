using System;
using Garteno.Protocols.UpgradeApplication.Properties;

namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    /// Exception that is thrown if the radio is upgrade protected when reading the mpt upgrade application firmware data from the radio.
    /// </summary>
	[Serializable()]
	public class UpgradeProtectedException : ApplicationException
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="T:System.ApplicationException"></see> class with default properties.
		/// </summary>
		public UpgradeProtectedException()
            : base(Resources.UpgradeProtected)
		{
		}
	}
}
