using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Palladium.Common.Helpers
{
    /// <summary>
    /// Encrypts and decrypts the values the program stores (passwords, PINs, server settings,
    /// gateway credentials) with a pass phrase such as SystemVariables.PL_EncryptKeyOwnership.
    /// AES-256 in CBC mode; the key comes from the pass phrase (PBKDF2), a fresh IV leads each
    /// result, and the whole is Base64 text that fits the string columns the values live in.
    /// </summary>
    public static class EncryptionHelper
    {
        private static readonly byte[] Salt = Encoding.ASCII.GetBytes("Palladium.Common.EncryptionHelper");
        private const int Iterations = 1000;

        private static Aes CreateAes(string passPhrase)
        {
            if (string.IsNullOrEmpty(passPhrase))
                throw new System.ArgumentException("An encryption key is required.", nameof(passPhrase));
            var aes = Aes.Create();
            aes.Mode = CipherMode.CBC;
            aes.Padding = PaddingMode.PKCS7;
            using (var derive = new Rfc2898DeriveBytes(passPhrase, Salt, Iterations))
                aes.Key = derive.GetBytes(32);
            return aes;
        }

        /// <summary>Encrypts plain text with the pass phrase; null or empty text stays empty.</summary>
        public static string EncryptString(this string plainText, string passPhrase)
        {
            if (string.IsNullOrEmpty(plainText))
                return string.Empty;
            using (var aes = CreateAes(passPhrase))
            {
                aes.GenerateIV();
                using (var output = new MemoryStream())
                {
                    output.Write(aes.IV, 0, aes.IV.Length);
                    using (var crypto = new CryptoStream(output, aes.CreateEncryptor(), CryptoStreamMode.Write))
                    {
                        byte[] data = Encoding.UTF8.GetBytes(plainText);
                        crypto.Write(data, 0, data.Length);
                    }
                    return Convert.ToBase64String(output.ToArray());
                }
            }
        }

        /// <summary>
        /// Decrypts text made by EncryptString with the same pass phrase; null or empty text stays
        /// empty. Text that is not such a value, or a wrong key, raises a CryptographicException
        /// or FormatException.
        /// </summary>
        public static string DecryptString(this string cipherText, string passPhrase)
        {
            if (string.IsNullOrEmpty(cipherText))
                return string.Empty;
            byte[] data = Convert.FromBase64String(cipherText);
            using (var aes = CreateAes(passPhrase))
            {
                int ivLength = aes.BlockSize / 8;
                if (data.Length <= ivLength)
                    throw new CryptographicException("The value is not an encrypted value.");
                byte[] iv = new byte[ivLength];
                Buffer.BlockCopy(data, 0, iv, 0, ivLength);
                aes.IV = iv;
                using (var input = new MemoryStream(data, ivLength, data.Length - ivLength))
                using (var crypto = new CryptoStream(input, aes.CreateDecryptor(), CryptoStreamMode.Read))
                using (var reader = new StreamReader(crypto, Encoding.UTF8))
                    return reader.ReadToEnd();
            }
        }
    }
}
