/*
 * Declares enumerations that select a symmetric block cipher, a block chaining mode and a padding
 * scheme.
 */
namespace Palladium.Controls
{
    public enum Algorithm
    {
        Twofish = 0,
        TripleDES = 1,
        Rijndael = 2
    }
    public enum BlockCipherMode
    {
        ECB = 0,
        CBC = 1,
        CFB = 2,
    }
    public enum BlockPaddingMode
    {
        PKCS7 = 0,
        Zeros = 1,
    }
}
