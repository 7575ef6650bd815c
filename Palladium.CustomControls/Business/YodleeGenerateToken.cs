using System;
using System.Security.Cryptography;
using System.Text;

namespace Palladium.CustomControls.Business
{
    /// <summary>
    /// Encrypts a bank credential with the public key the Yodlee middleware hands out (a PEM
    /// "PUBLIC KEY" block), so the credential leaves the machine only encrypted. The result is the
    /// RSA-OAEP cipher text as hex; callers prefix it with the key's alias.
    /// </summary>
    public class YodleeGenerateToken
    {
        public string EncryptCredentail(string value, string publicKey)
        {
            using (var rsa = new RSACryptoServiceProvider())
            {
                rsa.ImportParameters(ReadPublicKey(publicKey));
                byte[] cipher = rsa.Encrypt(Encoding.UTF8.GetBytes(value ?? string.Empty), true);
                var hex = new StringBuilder(cipher.Length * 2);
                foreach (byte b in cipher)
                    hex.Append(b.ToString("x2"));
                return hex.ToString();
            }
        }

        /// <summary>Reads modulus and exponent from a PEM/base64 SubjectPublicKeyInfo (or a bare RSAPublicKey).</summary>
        private static RSAParameters ReadPublicKey(string pem)
        {
            var body = new StringBuilder();
            foreach (string line in (pem ?? string.Empty).Replace("\\n", "\n").Split('\n'))
            {
                string text = line.Trim();
                if (text.Length > 0 && !text.StartsWith("-----"))
                    body.Append(text);
            }
            byte[] der = Convert.FromBase64String(body.ToString());
            int pos = 0;
            ReadHeader(der, ref pos, 0x30);
            if (der[pos] == 0x30)
            {
                // SubjectPublicKeyInfo: skip the algorithm, then open the BIT STRING holding the RSAPublicKey.
                int algorithmLength = ReadHeader(der, ref pos, 0x30);
                pos += algorithmLength;
                ReadHeader(der, ref pos, 0x03);
                pos++;
                ReadHeader(der, ref pos, 0x30);
            }
            return new RSAParameters { Modulus = ReadInteger(der, ref pos), Exponent = ReadInteger(der, ref pos) };
        }

        private static int ReadHeader(byte[] der, ref int pos, byte tag)
        {
            if (der[pos++] != tag)
                throw new CryptographicException("The Yodlee public key is not an RSA public key.");
            int length = der[pos++];
            if (length > 0x80)
            {
                int count = length - 0x80;
                length = 0;
                for (int i = 0; i < count; i++)
                    length = (length << 8) | der[pos++];
            }
            return length;
        }

        private static byte[] ReadInteger(byte[] der, ref int pos)
        {
            int length = ReadHeader(der, ref pos, 0x02);
            int start = pos;
            pos += length;
            while (length > 1 && der[start] == 0)
            {
                start++;
                length--;
            }
            var value = new byte[length];
            Array.Copy(der, start, value, 0, length);
            return value;
        }
    }
}
