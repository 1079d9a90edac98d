/*
 * Applies the Tiny Encryption Algorithm block cipher to byte arrays with a 16-byte key. Input
 * bytes are zero-padded to a multiple of eight, turned into 32-bit words and grouped in pairs, and
 * EncryptUint enciphers each pair. The two public encrypt methods share EncryptBase and differ
 * only in whether each pair's words are swapped first. Decrypt runs the inverse rounds with no
 * padding or swapping.
 */
using System;
using System.Linq;
using System.Collections.Generic;

namespace Garteno.Utilities
{
    public static class TinyEncryptionAlgorithm
    {
        /// <summary>
        /// Enciphers one block in place: v holds the two 32-bit halves and key holds four words.
        /// The same array v is returned.
        /// </summary>
        internal static uint[] EncryptUint(uint[] v, uint[] key) 
        {
            uint v0=v[0], v1=v[1], sum=0, i;           /* set up */
            uint delta=0x9e3779b9;                     /* a key schedule constant */
            uint k0=key[0], k1=key[1], k2=key[2], k3=key[3]; /* cache key */
            for (i=0; i<32; i++) {                         /* basic cycle start */
                sum += delta;
                v0 += ((v1<<4) + k0) ^ (v1 + sum) ^ ((v1>>5) + k1);
                v1 += ((v0<<4) + k2) ^ (v0 + sum) ^ ((v0>>5) + k3);
            }                                              /* end cycle */
            v[0]=v0; v[1]=v1;
            return v;
        }

        public static byte[] Encrypt(byte[] v, byte[] key)
        {
            return EncryptBase(v, key, blocks => blocks);
        }

        public static byte[] GartenoEncrypt(byte[] v, byte[] key)
        {
            // Swaps the two words of each block before enciphering, so for the same input it
            // yields different ciphertext than Encrypt.
            return EncryptBase(v, key, blocks => blocks.Reverse());
        }

        private static byte[] EncryptBase(byte[] v, byte[] key, Func<IEnumerable<uint>, IEnumerable<uint>> converter)
        {
            if (key.Length != 16)
                throw new ArgumentException("Key must be 128bits", "key");

            IEnumerable<byte> vBuffered = v;
            if (v.Length % 8 != 0)
            {
                // Zero bytes pad the input up to the next multiple of eight: 13 bytes get 3 more,
                // making two blocks.
                vBuffered = v.Concat(new byte[8 - v.Length % 8]);
            }

            var blocks = vBuffered.ToUint().Split(2);

            var codedBlocks = blocks.Select(block => EncryptUint(converter(block).ToArray(), key.ToUint().ToArray()));

            return codedBlocks.SelectMany(u => u).ToByte().ToArray();
        }

        public static byte[] Decrypt(byte[] v, byte[] key) 
        {
            if (key.Length != 16)
                throw new ArgumentException("Key must be 128bits", "key");

            // No padding is added or removed here, so zeros appended during encryption remain at
            // the end of the result.
            var blocks = v.ToUint().Split(2);

            var codedBlocks = blocks.Select(block => DecryptUint(block.ToArray(), key.ToUint().ToArray()));
            return codedBlocks.SelectMany(u => u).ToByte().ToArray();
        }

        internal static uint[] DecryptUint(uint[] v, uint[] key)
        {
            uint v0=v[0], v1=v[1], sum=0xC6EF3720, i;  /* set up; sum is (delta << 5) & 0xFFFFFFFF */
            uint delta=0x9e3779b9;                     /* a key schedule constant */
            uint k0=key[0], k1=key[1], k2=key[2], k3=key[3];   /* cache key */
            for (i=0; i<32; i++) {                         /* basic cycle start */
                // Rounds are undone in reverse, v1 before v0, because EncryptUint updates v0 first
                // in each round.
                v1 -= ((v0<<4) + k2) ^ (v0 + sum) ^ ((v0>>5) + k3);
                v0 -= ((v1<<4) + k0) ^ (v1 + sum) ^ ((v1>>5) + k1);
                sum -= delta;
            }                                              /* end cycle */
            v[0]=v0; v[1]=v1;
            return v;
        }
    }
}
