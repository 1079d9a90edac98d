/*
 * Same upgrade-mode login as UpgradeMode, except that it opens with the three bytes '&', '@', '*'
 * instead of '!'.
 */
using System;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;

namespace Garteno.Terminals.LoginManager
{
    public class UnprotectedUpgradeMode : UpgradeMode
    {
        public UnprotectedUpgradeMode()
            : base()
        {
            EnterUpgradeModeCommand = new[]
            {
                Convert.ToByte('&'), 
                Convert.ToByte('@'), 
                Convert.ToByte('*')
            };
        }
    }
}
