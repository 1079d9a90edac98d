using System;
using System.Security.Cryptography;

namespace XpaCore
{
    /// <summary>
    /// PBKDF2 (RFC 2898) with HMAC-SHA1, which derives key bytes from a password. The framework's
    /// Rfc2898DeriveBytes refuses a salt shorter than eight bytes, and the DMR keys are derived with
    /// an empty salt, so the blocks are computed here with the framework's HMACSHA1.
    /// </summary>
    public static class Pbkdf2EncryptionAlgorithm
    {
        public static byte[] GetBytes(byte[] password, byte[] salt, int iterations, int count)
        {
            var result = new byte[count];
            using (var hmac = new HMACSHA1(password))
            {
                int offset = 0;
                for (uint block = 1; offset < count; block++)
                {
                    // U1 = PRF(password, salt || INT(block)); T = U1 xor U2 xor ... xor Uc.
                    var input = new byte[salt.Length + 4];
                    Buffer.BlockCopy(salt, 0, input, 0, salt.Length);
                    input[salt.Length] = (byte)(block >> 24);
                    input[salt.Length + 1] = (byte)(block >> 16);
                    input[salt.Length + 2] = (byte)(block >> 8);
                    input[salt.Length + 3] = (byte)block;
                    var u = hmac.ComputeHash(input);
                    var t = (byte[])u.Clone();
                    for (int i = 1; i < iterations; i++)
                    {
                        u = hmac.ComputeHash(u);
                        for (int j = 0; j < t.Length; j++)
                        {
                            t[j] ^= u[j];
                        }
                    }
                    int length = Math.Min(t.Length, count - offset);
                    Buffer.BlockCopy(t, 0, result, offset, length);
                    offset += length;
                }
            }
            return result;
        }
    }
}
