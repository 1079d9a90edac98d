/*
 * Runs a named trigger for this tier. Only the two encryption key generation IDs are handled, and
 * both generate DMR key data for the given record.
 */
using Garteno.DataSchema;
using TerminalSupportSoftwareResources;
using XpaCore.CommonTier;
using XpaCore.TypeDefinitions;
using XpaPublicInterface.FormLifeCycle;

namespace Tiers.TxDmr
{
    using XpaPublicInterface;

    using static TierSupport;

    internal static class TxDmrTrigger
    {
        /// <summary>
        /// Trigger IDs are compared case-insensitively, and the arguments array is not read. A
        /// false result means the ID is not handled here; it does not mean key generation failed.
        /// </summary>
        public static bool ExecuteByTriggerID(Types.Iprovider provider, Types.ITransMessage messenger, int recordNumber, string triggerId, params object[] arguments)
        {
            switch (triggerId.ToUpperInvariant())
            {
                case "GENERATEDMRENCRYPTIONKEYBUTTON":
                case "GENERATEDMRENCRYPTIONKEY":
                    gobjLocalTier.DmrEncryption.GenerateDmrKeyData(provider, messenger, recordNumber);
                    break;
                default:
                    return false;
            }

            return true;
        }
    }
}
