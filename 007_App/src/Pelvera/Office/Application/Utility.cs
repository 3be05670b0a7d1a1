/*
 * Encrypts and decrypts strings with AES in CBC mode, carrying the cipher text as Base64 and the
 * plain text as UTF-8. Both public methods build their cipher through CreateAes. Decryption
 * therefore recovers the text only when it gets the same pass phrase, salt, iterations, init
 * vector and key size that were used to encrypt.
 */
using System;
using System.Security.Cryptography;
using System.Text;

namespace Pelvera.Office.Application
{
    public static class Utility
    {
        /// <summary>
        /// AES (CBC) encryption of text. The key is derived from the pass phrase and salt
        /// (PasswordDeriveBytes, SHA1, the given iterations, keySize bits); the 16-character
        /// init vector is used as ASCII bytes; the cipher text travels as Base64.
        /// </summary>
        public static class AesHelper
        {
            public static string EncryptData(string data, string passPhrase, string saltValue, int iterations, string initVector, int keySize)
            {
                using (Aes aes = CreateAes(passPhrase, saltValue, iterations, initVector, keySize))
                using (ICryptoTransform encryptor = aes.CreateEncryptor())
                {
                    byte[] plain = Encoding.UTF8.GetBytes(data);
                    // The default padding fills out the last block, so the output rounds up to
                    // whole 16-byte blocks. For example, 5 UTF-8 bytes give one block and 24
                    // Base64 characters.
                    return Convert.ToBase64String(encryptor.TransformFinalBlock(plain, 0, plain.Length));
                }
            }

            public static string DecryptData(string data, string passPhrase, string saltValue, int iterations, string initVector, int keySize)
            {
                using (Aes aes = CreateAes(passPhrase, saltValue, iterations, initVector, keySize))
                using (ICryptoTransform decryptor = aes.CreateDecryptor())
                {
                    byte[] cipher = Convert.FromBase64String(data);
                    return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(cipher, 0, cipher.Length));
                }
            }

            private static Aes CreateAes(string passPhrase, string saltValue, int iterations, string initVector, int keySize)
            {
#pragma warning disable 618
                PasswordDeriveBytes key = new PasswordDeriveBytes(passPhrase, Encoding.ASCII.GetBytes(saltValue), "SHA1", iterations);
#pragma warning restore 618
                Aes aes = Aes.Create();
                aes.Mode = CipherMode.CBC;
                // keySize is in bits, so 256 asks for 32 derived bytes. AES accepts only 128, 192
                // or 256, and any other size makes this setter throw.
                aes.Key = key.GetBytes(keySize / 8);
                // The IV must come to exactly 16 bytes, one per ASCII character.
                aes.IV = Encoding.ASCII.GetBytes(initVector);
                return aes;
            }
        }
    }
}
