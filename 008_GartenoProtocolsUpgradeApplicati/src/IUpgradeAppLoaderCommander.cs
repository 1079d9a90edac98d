/*
 * Declares how the upgrade application is loaded, given a login response, with Progress events and
 * a settable UpgradeAppSrecPath.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication
{
	public interface IUpgradeAppLoaderCommander
	{
        event EventHandler<ProgressEventArgs> Progress;

		void LoadUpgradeApplication(string loginResponse);
		string UpgradeAppSrecPath { get; set; }
	}
}
