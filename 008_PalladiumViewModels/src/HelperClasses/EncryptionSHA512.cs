/*
 * Encrypts or decrypts a byte array in memory with Rijndael (the .NET defaults are a 128-bit
 * block, CBC mode and PKCS7 padding). The key and IV both come from one SHA-512 hash of the
 * password. A progress bar and wait cursor are shown during the work, and Application.DoEvents
 * keeps the UI repainting while the loop runs on the calling thread. Any failure is reported as an
 * InvalidUserOperationException with a user-facing message.
 */
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Microsoft.VisualBasic;
using System;
using System.IO;
using System.Security.Cryptography;
using System.Windows.Forms;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Provides an encryption service using a custom methods to encrypt and decrypt files.
    /// </summary>
    public class EncryptionSHA512
    {
        /// <summary>
        /// Chooses between building an encryptor and a decryptor in EncryptOrDecrypt.
        /// </summary>
        internal enum CryptoAction
        {
            ActionEncrypt = 1,
            ActionDecrypt = 2
        }
        /// <summary>
        /// Masks each character to its low 8 bits, hashes the bytes with SHA-512 (64 bytes) and
        /// keeps bytes 0 to 31 as a 256-bit key.
        /// </summary>
        private byte[] CreateKey(string password)
        {
            char[] key = password.ToCharArray();
            byte[] buffer = new byte[key.GetUpperBound(0) + 1];
            for (int i = 0; i <= key.GetUpperBound(0); i++)
            {
                buffer[i] = Convert.ToByte(Strings.Asc(key[i]) & 0xFF);
            }
            SHA512Managed sha512Managed = new SHA512Managed();
            byte[] hash = sha512Managed.ComputeHash(buffer);
            byte[] result = new byte[32];

            //32 bytes for 256 Bit
            for (int j = 0; j <= 31; j++)
            {
                result[j] = hash[j];
            }
            return result;
        }

        /// <summary>
        /// Repeats the same hash as CreateKey and takes bytes 32 to 47 as the 16-byte IV, so the
        /// key and IV never overlap. The same password always gives the same key and IV.
        /// </summary>
        private byte[] CreateIV(string password)
        {
            char[] key = password.ToCharArray();
            byte[] buffer = new byte[key.GetUpperBound(0) + 1];
            for (int i = 0; i <= key.GetUpperBound(0); i++)
            {
                buffer[i] = Convert.ToByte(Strings.Asc(key[i]) & 0xFF);
            }
            SHA512Managed sha512Managed = new SHA512Managed();
            byte[] hash = sha512Managed.ComputeHash(buffer);
            byte[] result = new byte[16];

            //16 bytes for Rjindael
            for (int j = 32; j <= 47; j++)
            {
                result[j - 32] = hash[j];
            }
            return result;
        }

        /// <summary>
        /// Feeds the input through a write-mode CryptoStream into out_file in 4096-byte chunks; for
        /// example, 10000 bytes go in as 4096, 4096 and 1808.
        /// </summary>
        internal byte[] EncryptOrDecrypt(byte[] InputBytes, string Password, CryptoAction Direction)
        {

            MemoryStream ms = null;
            MemoryStream out_file = null;

            ProgressBarHelper.ShowProgressBar(Common.Shared.SystemVariables.ApplicationProductName, "");

            try
            {
                //Open input and output files and create CryptoStream 

                ms = new MemoryStream(InputBytes);

                if (Direction == CryptoAction.ActionDecrypt)
                {
                    ProgressBarHelper.SetProgressStatus("Decryption in Progress...");
                }
                else
                {
                    ProgressBarHelper.SetProgressStatus("Encryption in Progress...");
                }
                // Lets the progress bar repaint, because the work runs on the calling thread.
                Application.DoEvents();
                byte[] key = CreateKey(Password);
                byte[] IV = CreateIV(Password);
                Cursor.Current = Cursors.WaitCursor;

                out_file = new MemoryStream();
                out_file.SetLength(0);
                byte[] bout = new byte[4097];
                long data_written = 0;
                long size = InputBytes.Length;
                int len = 0;
                CryptoStream cryptostream = null;
                RijndaelManaged rmCrypto = new RijndaelManaged();
                switch (Direction)
                {
                    case CryptoAction.ActionEncrypt:
                        cryptostream = new CryptoStream(out_file, rmCrypto.CreateEncryptor(key, IV), CryptoStreamMode.Write);
                        break;
                    case CryptoAction.ActionDecrypt:
                        cryptostream = new CryptoStream(out_file, rmCrypto.CreateDecryptor(key, IV), CryptoStreamMode.Write);
                        break;
                }
                while (data_written < size)
                {
                    len = ms.Read(bout, 0, 4096);
                    cryptostream.Write(bout, 0, len);
                    data_written = data_written + Convert.ToInt64(len);
                    int percent = Convert.ToInt32((data_written / size) * 100);
                    if (Direction == CryptoAction.ActionDecrypt)
                    {
                        ProgressBarHelper.SetProgressStatus(string.Format("Decryption in Progress...", percent));
                    }
                    else
                    {
                        ProgressBarHelper.SetProgressStatus(string.Format("Encryption in Progress...", percent));
                    }
                    Application.DoEvents();
                }
                // Free memory and close files
                cryptostream.Close();
                ms.Close();

                return out_file.ToArray();
            }
            catch (Exception)
            {
                ProgressBarHelper.CloseProgressBar();

                if (ms != null) ms.Close();
                if (out_file != null) out_file.Close();

                if (Direction == CryptoAction.ActionDecrypt)
                {
                    throw new InvalidUserOperationException(@"Password Failed...");
                }
                else
                {
                    throw new InvalidUserOperationException(@"This file cannot be encrypted...");
                }
            }
            finally
            {
                // Runs on both success and failure, so the progress bar is closed and the normal
                // cursor is restored either way.
                ProgressBarHelper.CloseProgressBar();
                Cursor.Current = Cursors.Default;
            }


        }
    }
}
