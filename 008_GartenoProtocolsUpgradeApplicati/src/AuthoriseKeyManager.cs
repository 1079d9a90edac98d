using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication
{
    using System;
    using System.Text;

    /// <summary>
    /// Manages the response for a key request.
    /// </summary>
    public class AuthoriseKeyManager : IAuthoriseKeyManager
    {
        /// <summary>
        /// Lock variable to synchronise access to EventFiring.
        /// </summary>
        private object _eventLock = new object();

        /// <summary>
        /// Occurs when [request encryption key].
        /// </summary>
        private EventHandler<EncryptionKeyEventArgs> _requestEncryptionKey;

        /// <summary>
        /// Occurs when the encryption key is required.
        /// </summary>
        public event EventHandler<EncryptionKeyEventArgs> RequestEncryptionKey
        {
            add
            {
                lock (_eventLock)
                {
                    this._requestEncryptionKey += value;
                }
            }
            remove
            {
                lock (_eventLock)
                {
                    this._requestEncryptionKey -= value;
                }
            }
        }

        /// <summary>
        /// Gets the response based on the group id provided.
        /// </summary>
        /// <param name="groupId">The group id to determine encryption key for.</param>
        /// <param name="numberFromRadio">The number from radio.</param>
        /// <returns>
        /// Returns the response for the group id provided.
        /// </returns>
        public byte[] GetResponse( uint groupId, byte[] numberFromRadio )
        {
            byte[] groupByteArray = BitConverter.GetBytes( groupId );
            Array.Reverse( groupByteArray );
            EncryptionKeyEventArgs args = new EncryptionKeyEventArgs( Encoding.ASCII.GetString( groupByteArray, 0, groupByteArray.Length ) );

            EventFiringProxy.Fire( this._requestEncryptionKey, null, args );

            byte[] encryptionKey = args.EncryptionKey;

            if ( encryptionKey == null || encryptionKey.Length == 0 )
            {
                return new byte[ 0 ];
            }

            return TinyEncryptionAlgorithm.GartenoEncrypt( numberFromRadio, encryptionKey );
        }
    }
}
