/*
 * Runs the programmable IO collection setup at most once per tier name for each instance.
 */
using System.Collections.Generic;
using System.Linq;

using Tiers;
using Tiers.Types;

namespace Tiers.T8100
{
    public class clsProgrammableIODefinitions
    {
        /// <summary>
        /// Tier names already initialised, compared case-sensitively by the default string
        /// comparer.
        /// </summary>
        HashSet<string> _initialisedTiers = new HashSet<string>();
        /// <summary>
        /// Initialises programmable IO collections.
        /// </summary>
        /// <param name="tier">Tier currently in use.</param>
        public void InitialiseProgrammableIODefinitions(Itier tier)
        {
            if (_initialisedTiers.Contains(tier.TierName))
                return;
            // The name is recorded before the setup runs, so if the setup throws, later calls for
            // that tier still skip it.
            _initialisedTiers.Add(tier.TierName);

            modProgrammableIODefinitions.InitialiseProgIOCollections(tier);
        }
    }
}
