/*
 * Wraps one of three symmetric ciphers (Twofish, TripleDES or Rijndael), chosen when VoucherCrypt
 * is constructed. Only that algorithm's field is created, and the Key and IV setters and
 * Encrypt/Decrypt find it by checking the fields in the order Twofish, TripleDES, Rijndael,
 * throwing if none is set. Encrypt and Decrypt pass their key argument through both setters, build
 * a transform and run the data through a CryptoStream over a MemoryStream. The remaining methods
 * convert between bytes, hex, Base64 and strings, building on one another. Twofish adapts
 * SymmetricAlgorithm, limiting sizes and modes and handing transforms to TwofishEncryption.
 */
using System;
using System.IO;
using System.Text;
using System.Security.Cryptography;
using System.Windows.Forms;


namespace Palladium.Controls
{
    public class VoucherCrypt
    {
        /// <summary>
        /// Only one of these three is created per instance, chosen by the constructor's alg
        /// argument; the other two stay null, and that null check is how every later call picks the
        /// algorithm.
        /// </summary>
        private Twofish fish;
        private TripleDESCryptoServiceProvider tripDes;
        private RijndaelManaged rijndael;
        /// <summary>
        /// Replaced with a new transform on every Encrypt or Decrypt call.
        /// </summary>
        private ICryptoTransform encrypt, decrypt;
        /// <summary>
        /// The constructors call StringToBytes, which uses this field; field initializers run
        /// before constructor bodies, so it is ready in time.
        /// </summary>
        UTF8Encoding utf8 = new UTF8Encoding();

        /// <summary>
        /// Set to the UTF-8 bytes of fixed strings in the constructors; byteMasterSessionKey is set
        /// only by the single-argument constructor and stays null after the other two.
        /// </summary>
        public byte[] byteMasterMerchantKey, byteMasterStockKey, byteMasterSessionKey;

        //Constructor.  Call this and pass whatever type of algorithm you'd like to use.
        public VoucherCrypt(Algorithm alg)
        {
            // Here mode and padding are fixed: ECB throughout, zero padding for Twofish and
            // Rijndael, none for TripleDES. GenerateKey and GenerateIV give Key and IV values of
            // the configured sizes until the setters replace them.
            if (alg == Algorithm.Twofish)
            {
                fish = new Twofish();
                fish.Mode = CipherMode.ECB;
                fish.BlockSize = 128; //Will likely not be used.
                fish.KeySize = 128;
                fish.Padding = PaddingMode.Zeros;
                fish.GenerateKey();
                fish.GenerateIV();
            }

            if (alg == Algorithm.TripleDES)
            {
                tripDes = new TripleDESCryptoServiceProvider();
                tripDes.Mode = CipherMode.ECB;
                // With no padding, TripleDES input to Encrypt must be a multiple of 8 bytes long,
                // or FlushFinalBlock throws CryptographicException.
                tripDes.Padding = System.Security.Cryptography.PaddingMode.None;
                tripDes.BlockSize = 64; //Will likely not be used.
                // 128 bits is two-key TripleDES; its Key setter accepts 16- or 24-byte arrays.
                tripDes.KeySize = 128;
                tripDes.GenerateKey();
                tripDes.GenerateIV();
            }

            if (alg == Algorithm.Rijndael)
            {
                rijndael = new RijndaelManaged();
                rijndael.Mode = System.Security.Cryptography.CipherMode.ECB;
                rijndael.Padding = System.Security.Cryptography.PaddingMode.Zeros;
                rijndael.BlockSize = 128;
                rijndael.KeySize = 128;
                rijndael.GenerateKey();
                rijndael.GenerateIV();
            }
            byteMasterMerchantKey = StringToBytes("<MERCHANT_KEY16>"); 
            byteMasterStockKey = StringToBytes("<STOCK____KEY16>");
            byteMasterSessionKey = StringToBytes("<SESSION__KEY16>");
        }

        public VoucherCrypt(Algorithm alg, BlockCipherMode mode)
        {
            // CBC is the fallback, so a mode that is neither CBC nor ECB leaves it in place.
            CipherMode tmpMode = CipherMode.CBC;

            if (mode == BlockCipherMode.CBC)
            {
                tmpMode = CipherMode.CBC;
            }

            if (mode == BlockCipherMode.ECB)
            {
                tmpMode = CipherMode.ECB;
            }

            if (alg == Algorithm.Twofish)
            {
                fish = new Twofish();
                fish.Mode = tmpMode;
                fish.BlockSize = 128; //Will likely not be used.
                fish.KeySize = 128;
                fish.Padding = PaddingMode.Zeros;
                fish.GenerateKey();
                fish.GenerateIV();
            }

            if (alg == Algorithm.TripleDES)
            {
                tripDes = new TripleDESCryptoServiceProvider();
                tripDes.Mode = tmpMode;
                tripDes.Padding = System.Security.Cryptography.PaddingMode.None;
                tripDes.BlockSize = 64; //Will likely not be used.
                tripDes.KeySize = 128;
                tripDes.GenerateKey();
                tripDes.GenerateIV();
            }

            if (alg == Algorithm.Rijndael)
            {
                rijndael = new RijndaelManaged();
                rijndael.Mode = tmpMode;
                rijndael.Padding = System.Security.Cryptography.PaddingMode.Zeros;
                rijndael.BlockSize = 128;
                rijndael.KeySize = 128;
                rijndael.GenerateKey();
                rijndael.GenerateIV();
            }

            byteMasterMerchantKey = StringToBytes("<MERCHANT_KEY16>"); 
            byteMasterStockKey = StringToBytes("<STOCK____KEY16>");
            
        }

        public VoucherCrypt(Algorithm alg, BlockCipherMode mode, BlockPaddingMode padding)
        {
            CipherMode tmpMode = CipherMode.CBC;
            // Zeros is the fallback for any padding that is neither Zeros nor PKCS7; unlike the
            // other constructors, TripleDES receives this padding instead of None.
            PaddingMode tmpPaddingMode = PaddingMode.Zeros;

            if (mode == BlockCipherMode.CBC)
            {
                tmpMode = CipherMode.CBC;
            }

            if (mode == BlockCipherMode.ECB)
            {
                tmpMode = CipherMode.ECB;
            }

            if (padding == BlockPaddingMode.Zeros)
            {
                tmpPaddingMode = PaddingMode.Zeros;
            }

            if (padding == BlockPaddingMode.PKCS7)
            {
                tmpPaddingMode = PaddingMode.PKCS7;
            }

            if (alg == Algorithm.Twofish)
            {
                fish = new Twofish();
                fish.Mode = tmpMode;
                fish.BlockSize = 128; //Will likely not be used.
                fish.KeySize = 128;
                fish.Padding = tmpPaddingMode;
                fish.GenerateKey();
                fish.GenerateIV();
            }

            if (alg == Algorithm.TripleDES)
            {
                tripDes = new TripleDESCryptoServiceProvider();
                tripDes.Mode = tmpMode;
                tripDes.Padding = tmpPaddingMode;
                tripDes.BlockSize = 64; //Will likely not be used.
                tripDes.KeySize = 128;
                tripDes.GenerateKey();
                tripDes.GenerateIV();
            }

            if (alg == Algorithm.Rijndael)
            {
                rijndael = new RijndaelManaged();
                rijndael.Mode = tmpMode;
                rijndael.Padding = tmpPaddingMode;
                rijndael.BlockSize = 128;
                rijndael.KeySize = 128;
                rijndael.GenerateKey();
                rijndael.GenerateIV();
            }

            byteMasterMerchantKey = StringToBytes("<MERCHANT_KEY16>");
            byteMasterStockKey = StringToBytes("<STOCK____KEY16>");

        }


        //It'll be easier to set the key and IV before encryption.  Also, we'll need to set the key and iv with whatever
        //the server is using for decryption procedures.
        public byte[] Key
        {
            // The array must be a legal key size for the chosen cipher (16 or 24 bytes for
            // TripleDES; 16, 24 or 32 for Twofish and Rijndael), or the framework setter throws
            // CryptographicException.
            set
            {
                if (fish != null)
                    fish.Key = value;
                else if (tripDes != null)
                    tripDes.Key = value;
                else if (rijndael != null)
                    rijndael.Key = value;
                else
                    throw new Exception("Unable to determine algorithm");
            }
        }

        public byte[] IV
        {
            set
            {
                if (fish != null)
                    fish.IV = value;
                else if (tripDes != null)
                {
                    // TripleDES works on 64-bit blocks, so only the first 8 bytes of value become
                    // its IV; e.g. a 16-byte key supplies bytes 0 to 7. With fewer than 8 bytes
                    // the loop throws IndexOutOfRangeException. Twofish and Rijndael need a
                    // 16-byte IV.
                    byte[] tInput = new byte[8];
                    for (int x = 0; x < 8; x++) { tInput[x] = value[x]; }
                    tripDes.IV = tInput;
                }
                else if (rijndael != null)
                    rijndael.IV = value;
                else
                    throw new Exception("Unable to determine algorithm");
            }
        }

        public byte[] Encrypt(byte[] clearText, byte[] key)
        {
            // Both setters run before the transform is built, because the parameterless
            // CreateEncryptor reads the current Key and IV.
            Key = key;
            IV = key;

            if (fish != null)
                encrypt = fish.CreateEncryptor();
            else if (tripDes != null)
                encrypt = tripDes.CreateEncryptor();
            else if (rijndael != null)
                encrypt = rijndael.CreateEncryptor();
            else
                throw new Exception("Unable to determine algorithm");


            MemoryStream msEncrypt = new MemoryStream();
            CryptoStream csEncrypt = new CryptoStream(msEncrypt, encrypt, CryptoStreamMode.Write);

            csEncrypt.Write(clearText, 0, clearText.Length);

            // Writes the final, padded block; reading msEncrypt before this would miss it. E.g.
            // Rijndael with zero padding turns 20 input bytes into 32, leaves a 32-byte input at
            // 32, and PKCS7 would make that 48.
            csEncrypt.FlushFinalBlock();

            byte[] encText = msEncrypt.ToArray();
            csEncrypt.Close();
            msEncrypt.Close();
            return encText;
        }

        public byte[] Decrypt(byte[] encText, byte[] key)
        {
            Key = key;
            IV = key;

            if (fish != null)
                decrypt = fish.CreateDecryptor();
            else if (tripDes != null)
                decrypt = tripDes.CreateDecryptor();
            else if (rijndael != null)
                decrypt = rijndael.CreateDecryptor();
            else
                throw new Exception("Unable to determine algorithm");

            MemoryStream msEncrypt = new MemoryStream(encText);
            CryptoStream csEncrypt = new CryptoStream(msEncrypt, decrypt, CryptoStreamMode.Read);

            // The buffer is as long as the ciphertext, so the result always has encText.Length
            // bytes; bytes the Read does not fill, and zero padding that is not stripped, stay 0.
            // E.g. 32 ciphertext bytes from a 20-byte zero-padded message give 32 bytes, the last
            // 12 being 0.
            byte[] clearText = new byte[encText.Length];
            
            try
            {
                csEncrypt.Read(clearText, 0, clearText.Length);
            }
            catch (Exception)
            {
            }


            csEncrypt.Close();
            msEncrypt.Close();
            return clearText;

        }

        /// <summary>
        /// Parses two hex digits per byte; an odd final character is ignored, and a non-hex pair
        /// throws FormatException. E.g. "0A1F" gives {0x0A, 0x1F} and "ABC" gives {0xAB}.
        /// </summary>
        public byte[] HexToBytes(string hexString)
        {
            byte[] byteArray = null;
            int tLen;

            tLen = hexString.Length / 2;
            byteArray = new byte[tLen];

            for (int x = 0; x < tLen; x++)
            {
                string tStr = hexString.Substring(x * 2, 2);
                byteArray[x] = byte.Parse(tStr, System.Globalization.NumberStyles.HexNumber);
            }

            return byteArray;

        }

        /// <summary>
        /// Each byte becomes two uppercase hex digits, e.g. {10, 255} gives "0AFF". An empty array
        /// returns null, not an empty string, because hexString starts as null and the loop never
        /// runs.
        /// </summary>
        public string BytesToHex(byte[] byteArray)
        {
            string hexString = null;
            foreach (byte tByte in byteArray)
            {
                hexString = hexString + tByte.ToString("X02");
            }

            return hexString;
        }

        /// <summary>
        /// Uses the same pair parsing as HexToBytes, then decodes the bytes as UTF-8, e.g. "C3A9"
        /// gives "é".
        /// </summary>
        public string HexToString(string hexString)
        {
            byte[] byteArray = null;
            int tLen;

            tLen = hexString.Length / 2;
            byteArray = new byte[tLen];

            for (int x = 0; x < tLen; x++)
            {
                string tStr = hexString.Substring(x * 2, 2);
                    byteArray[x] = byte.Parse(tStr, System.Globalization.NumberStyles.HexNumber);
            }

            return utf8.GetString(byteArray);
        }

        /// <summary>
        /// Reverses HexToString: UTF-8 bytes rendered as hex, e.g. "é" gives "C3A9".
        /// </summary>
        public string StringToHex(string clearString)
        {
            Byte[] byteArray = utf8.GetBytes(clearString);
            string retString = BytesToHex(byteArray);

            return retString;
        }

        public string HexToBase64(string hexString)
        {
            byte[] tBytes = HexToBytes(hexString);
            string retStr = Convert.ToBase64String(tBytes);
            return retStr;
        }

        /// <summary>
        /// Goes through BytesToHex, so Base64 that decodes to no bytes returns null.
        /// </summary>
        public string Base64ToHex(string base64String)
        {
            byte[] tBytes = Convert.FromBase64String(base64String);
            string retString = BytesToHex(tBytes);
            return retString;
        }

        public byte[] StringToBytes(string clearString)
        {
            byte[] retString = utf8.GetBytes(clearString);
            return retString;
        }

        /// <summary>
        /// Maps each byte to the char with the same code instead of decoding UTF-8, so for bytes
        /// above 0x7F this does not reverse StringToBytes: {0xC3, 0xA9} gives "Ã©", while
        /// HexToString of "C3A9" gives "é". An empty array returns null.
        /// </summary>
        public string BytesToString(byte[] byteArray)
        {
            string returnString = null;
            foreach (byte tByte in byteArray)
            {
                returnString = returnString + Convert.ToChar(tByte);
            }

            return returnString;
        }

        public byte[] Base64ToBytes(string base64String)
        {
            byte[] tByteArray = Convert.FromBase64String(base64String);
            return tByteArray;
        }

        public string BytesToBase64(byte[] byteArray)
        {
            string tString = Convert.ToBase64String(byteArray);
            return tString;
        }

        /// <summary>
        /// Uses BytesToString's per-byte mapping, while StringToBase64 encodes UTF-8, so the pair
        /// round-trips only ASCII text.
        /// </summary>
        public string Base64ToString(string base64String)
        {
            byte[] tByteArray = Convert.FromBase64String(base64String);
            string retString = BytesToString(tByteArray);
            return retString;
        }

        public string StringToBase64(string clearString)
        {
            byte[] tByteArray = StringToBytes(clearString);
            string retString = BytesToBase64(tByteArray);
            return retString;
        }

    }

        /// <summary>
        /// The base SymmetricAlgorithm supplies Key, IV and size checks, and its parameterless
        /// CreateEncryptor and CreateDecryptor call the overrides below with the current Key and
        /// IV.
        /// </summary>
        public sealed class Twofish : SymmetricAlgorithm
        {

            public Twofish()
            {
                // Allows 128-, 192- or 256-bit keys and only 128-bit blocks. These must be set
                // before BlockSize and KeySize, because the base setters check values against
                // them.
                LegalKeySizesValue = new KeySizes[] { new KeySizes(128, 256, 64) };
                LegalBlockSizesValue = new KeySizes[] { new KeySizes(128, 128, 0) };
                BlockSize = 128;
                KeySize = 128;
                // Only defaults; every VoucherCrypt constructor then assigns its own Padding and
                // Mode.
                Padding = PaddingMode.PKCS7;
                Mode = CipherMode.ECB;
            }

            /// <summary>
            /// In ECB the iv argument is not assigned, so IVValue keeps whatever was set last;
            /// KeyValue and IVValue are passed by ref to TwofishEncryption.
            /// </summary>
            public override ICryptoTransform CreateEncryptor(byte[] key, byte[] iv)
            {
                Key = key;
                if (Mode == CipherMode.CBC)
                    IV = iv;
                return new TwofishEncryption(KeySize, ref KeyValue, ref IVValue, ModeValue, TwofishBase.EncryptionDirection.Encrypting);
            }

            public override ICryptoTransform CreateDecryptor(byte[] key, byte[] iv)
            {
                Key = key;
                if (Mode == CipherMode.CBC)
                    IV = iv;
                return new TwofishEncryption(KeySize, ref KeyValue, ref IVValue, ModeValue, TwofishBase.EncryptionDirection.Decrypting);
            }

            public override void GenerateIV()
            {
                // 16 bytes matches the fixed 128-bit block size.
                IV = new byte[16];
            }

            public override void GenerateKey()
            {
                // KeySize / 8 bytes, e.g. 16 for the 128-bit default.
                Key = new byte[KeySize / 8];
                for (int i = Key.GetLowerBound(0); i < Key.GetUpperBound(0); i++)
                {
                    this.Key[i] = 0;
                }
            }

            public override CipherMode Mode
            {
                set
                {
                    // Only CBC and ECB are accepted; any other mode throws CryptographicException.
                    // Only the setter is overridden, so reads use the base getter, which returns
                    // ModeValue.
                    if ((value != CipherMode.CBC) && (value != CipherMode.ECB))
                        throw new CryptographicException("Specified CipherMode is not supported.");
                    ModeValue = value;
                }
            }
        }
}
