// TwofishBase and TwofishEncryption: the Twofish transform that VoucherCrypt's Twofish algorithm
// creates. The block cipher itself is BouncyCastle's TwofishEngine.
using System;
using System.Security.Cryptography;
using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.Crypto.Engines;
using Org.BouncyCastle.Crypto.Modes;
using Org.BouncyCastle.Crypto.Parameters;

namespace Palladium.Controls
{
    public class TwofishBase
    {
        public enum EncryptionDirection
        {
            Encrypting,
            Decrypting
        }
    }

    /// <summary>
    /// Encrypts or decrypts 16-byte blocks in ECB or CBC mode; a final part block is filled with
    /// zeros.
    /// </summary>
    public sealed class TwofishEncryption : TwofishBase, ICryptoTransform
    {
        private readonly IBlockCipher cipher;

        public TwofishEncryption(int keyLen, ref byte[] key, ref byte[] iv, CipherMode cMode, EncryptionDirection direction)
        {
            ICipherParameters parameters = new KeyParameter(key, 0, keyLen / 8);
            if (cMode == CipherMode.CBC)
            {
                cipher = new CbcBlockCipher(new TwofishEngine());
                parameters = new ParametersWithIV(parameters, iv);
            }
            else
            {
                cipher = new TwofishEngine();
            }
            cipher.Init(direction == EncryptionDirection.Encrypting, parameters);
        }

        public int InputBlockSize { get { return 16; } }
        public int OutputBlockSize { get { return 16; } }
        public bool CanTransformMultipleBlocks { get { return true; } }
        public bool CanReuseTransform { get { return false; } }

        public int TransformBlock(byte[] inputBuffer, int inputOffset, int inputCount, byte[] outputBuffer, int outputOffset)
        {
            for (int i = 0; i < inputCount; i += 16)
                cipher.ProcessBlock(inputBuffer, inputOffset + i, outputBuffer, outputOffset + i);
            return inputCount;
        }

        public byte[] TransformFinalBlock(byte[] inputBuffer, int inputOffset, int inputCount)
        {
            byte[] input = new byte[(inputCount + 15) / 16 * 16];
            Buffer.BlockCopy(inputBuffer, inputOffset, input, 0, inputCount);
            byte[] output = new byte[input.Length];
            TransformBlock(input, 0, input.Length, output, 0);
            return output;
        }

        public void Dispose()
        {
        }
    }
}
