/*
 * Runs a trigger by case-insensitive ID. The key-generation trigger generates DMR key data for the
 * given record, the button trigger is accepted with no action, and any other ID returns false.
 */
using System;
using T8200;
using Types;

namespace TxDmr
{
    internal static class modvalTxDmrTrigger
    {
        public static bool ExecuteByTriggerID(Types.Iprovider provider, Types.ITransMessage messenger, int recordNumber, string triggerId)
        {
            switch (triggerId.ToUpper())
            {
                case "GENERATEDMRENCRYPTIONKEYBUTTON":
                    break;
                case "GENERATEDMRENCRYPTIONKEY":
                    TierSupport.gobjLocalTier.DmrEncryption.GenerateDmrKeyData(provider, messenger, recordNumber);
                    break;
                default:
                    return false;
            }
            return true;
        }
    }
}
