/*
 * Builds the response to a number from the radio for a group id, asking subscribers for keys
 * through an event.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication
{
    public interface IAuthoriseKeyManager
    {
        event EventHandler<EncryptionKeyEventArgs> RequestEncryptionKey;
        byte[] GetResponse(uint groupId, byte[] numberFromRadio);
    }
}
