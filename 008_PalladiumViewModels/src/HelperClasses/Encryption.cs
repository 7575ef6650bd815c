using System;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Windows;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Class to encrypt and decrypt strings
    /// </summary>
    public class Encryption
    {
        #region Obberen System Encryption Functions

        /// <summary>
        /// This function is used for encrypting strings before the strings are written to the Obberen Database.
        /// </summary>
        /// <param name="vstrTextToBeEncrypted">STRING : This is the string that you want to encrypt.</param>
        /// <param name="vstrEncryptionKey">STRING : This is the key to encrypt the data.</param>        
        /// <returns>This function returns the encrypted string.</returns>
        /// <remarks>
        /// Use this function before writing any sensitive string data into the Obberen Database.
        /// Never send the EncryptionKey to the Obberen Database.  EncrptionKeys should always be created at runtime.
        /// </remarks>
        public string uEncryptString(string vstrTextToBeEncrypted, string vstrEncryptionKey)
        {
            try
            {
                Byte[] bytValue = null;
                Byte[] bytKey = null;
                Byte[] bytEncrypted = null;
                Byte[] bytIV = { 121, 241, 10, 1, 132, 74, 11, 39, 255, 91, 45, 78, 14, 211, 22, 62 };
                MemoryStream objMemoryStream = new MemoryStream();
                RijndaelManaged objRijndaelManaged = null;

                // Strip any null characters
                vstrTextToBeEncrypted = StripNullCharacters(vstrTextToBeEncrypted);
                bytValue = Encoding.UTF8.GetBytes(vstrTextToBeEncrypted);

                if (vstrEncryptionKey.Length >= 32) { vstrEncryptionKey = vstrEncryptionKey.Substring(0, 32); }
                else
                {
                    int lngLength = vstrEncryptionKey.Length;
                    vstrEncryptionKey = vstrEncryptionKey.PadRight(32, 'X');
                }
                bytKey = Encoding.ASCII.GetBytes(vstrEncryptionKey);

                objRijndaelManaged = new RijndaelManaged();
                objRijndaelManaged.Mode = System.Security.Cryptography.CipherMode.CFB;
                System.Security.Cryptography.CryptoStream objCryptoStream = new CryptoStream(objMemoryStream, objRijndaelManaged.CreateEncryptor(bytKey, bytIV), System.Security.Cryptography.CryptoStreamMode.Write);
                objCryptoStream.Write(bytValue, 0, bytValue.Length);
                objCryptoStream.FlushFinalBlock();
                bytEncrypted = objMemoryStream.ToArray();
                objMemoryStream.Close();
                objCryptoStream.Close();
                return System.Convert.ToBase64String(bytEncrypted);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// This function is called for decrypting strings that are stored in the Obberen database.
        /// </summary>
        /// <param name="vstrStringToBeDecrypted">STRING : This is the encrypted string which you want to decrypt.</param>
        /// <param name="vstrDecryptionKey">STRING : This is the key to decrypt the encrypted string.</param>        
        /// <returns>This function returns the corresponding decrypted string for the provided encrypted string.</returns>
        /// <remarks>
        /// This function returns the original string saved into the Obberen Database.
        /// Never send the DecrptionKey to the Obberen Database.  EncrptionKeys should always be created at runtime.
        /// </remarks>
        public string uDecryptString(string vstrStringToBeDecrypted, string vstrDecryptionKey)
        {
            try
            {
                bool blnUseCipher = true;
                Byte[] bytDataToBeDecrypted = null;
                Byte[] bytTemp = null;
                Byte[] bytIV = { 121, 241, 10, 1, 132, 74, 11, 39, 255, 91, 45, 78, 14, 211, 22, 62 };
                RijndaelManaged objRijndaelManaged = new RijndaelManaged();
                MemoryStream objMemoryStream = null;
                CryptoStream objCryptoStream = null;
                Byte[] bytDecryptionKey = null;
                int intLength = 0;

                try
                {
                    return funDecrypt(vstrStringToBeDecrypted, vstrDecryptionKey, blnUseCipher, bytDataToBeDecrypted, bytTemp, bytIV, objRijndaelManaged, objMemoryStream, objCryptoStream, bytDecryptionKey, intLength);
                }
                catch (CryptographicException)
                {
                    if (blnUseCipher)
                    {
                        //UHOH wrong algorithm!  Try the other.
                        blnUseCipher = false;
                        return funDecrypt(vstrStringToBeDecrypted, vstrDecryptionKey, blnUseCipher, bytDataToBeDecrypted, bytTemp, bytIV, objRijndaelManaged, objMemoryStream, objCryptoStream, bytDecryptionKey, intLength);
                    }
                }
                catch (Exception ex)
                {
                    throw ex;
                }
                return null;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        private string funDecrypt(string vstrStringToBeDecrypted, string vstrDecryptionKey, bool blnUseCipher, Byte[] bytDataToBeDecrypted, Byte[] bytTemp, Byte[] bytIV, RijndaelManaged objRijndaelManaged, MemoryStream objMemoryStream, CryptoStream objCryptoStream, Byte[] bytDecryptionKey, int intLength)
        {
            bytDataToBeDecrypted = System.Convert.FromBase64String(vstrStringToBeDecrypted);
            intLength = vstrDecryptionKey.Length;
            if (intLength >= 32) { vstrDecryptionKey = vstrDecryptionKey.Substring(0, 32); }
            else
            {
                intLength = vstrDecryptionKey.Length;
                vstrDecryptionKey = vstrDecryptionKey.PadRight(32, 'X');
            }
            bytDecryptionKey = Encoding.ASCII.GetBytes(vstrDecryptionKey);
            bytTemp = new byte[(bytDataToBeDecrypted.Length + 1)];
            objMemoryStream = new MemoryStream(bytDataToBeDecrypted);
            objRijndaelManaged.Mode = blnUseCipher ? CipherMode.CFB : CipherMode.CBC;
            objCryptoStream = new CryptoStream(objMemoryStream, objRijndaelManaged.CreateDecryptor(bytDecryptionKey, bytIV), CryptoStreamMode.Read);
            objCryptoStream.Read(bytTemp, 0, bytTemp.Length);
            objMemoryStream.Close();
            objCryptoStream.Close();
            return StripNullCharacters(Encoding.UTF8.GetString(bytTemp));
        }
        /// <summary>
        /// This private function is used for removing NullCharacters from the String
        /// </summary>
        /// <param name="vstrStringWithNulls">STRING : String to remove the Null characters from:</param>
        /// <returns></returns>
        private string StripNullCharacters(string vstrStringWithNulls)
        {
            return vstrStringWithNulls.Replace(Convert.ToChar(0), Convert.ToChar(32)).Trim();
        }
        #endregion
    }
}
