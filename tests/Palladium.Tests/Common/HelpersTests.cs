/*
 * Tests the encryption round trip under a per-purpose key, the description text of enum members,
 * and the currency format string built from the currency decimals setting.
 */
using System.Security.Cryptography;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Xunit;

namespace Palladium.Tests.Common
{
    public class HelpersTests
    {
        [Fact]
        public void StoredValueRoundTripsOnlyWithItsKey()
        {
            string stored = EncryptionHelper.EncryptString("1234", SystemVariables.PL_EncryptKeyOwnership);
            Assert.NotEqual("1234", stored);
            Assert.Equal("1234", stored.DecryptString(SystemVariables.PL_EncryptKeyOwnership));
            // Decrypting under another key throws a CryptographicException or a subclass of it,
            // while a null input gives an empty string instead of throwing.
            Assert.ThrowsAny<CryptographicException>(() => EncryptionHelper.DecryptString(stored, SystemVariables.PL_EncryptKeyAirtime));
            Assert.Equal(string.Empty, EncryptionHelper.DecryptString(null, SystemVariables.PL_EncryptKeyOwnership));
        }

        [Fact]
        public void DescriptionFallsBackToMemberName()
        {
            Assert.Equal("Part Number", PriceMatch.PartNumberMatch.GetDescriptionAttribute());
            // The expected text equals the member's own name, the fallback the test is named for.
            Assert.Equal("Qty", SalesFieldName.Qty.GetDescriptionAttribute(true));
        }

        [Fact]
        public void CurrencyFormatFollowsCurrencyDecimals()
        {
            // PL_CurrencyDecimal is static state shared with other tests, so it is restored in
            // finally even when an assert fails.
            int saved = SystemVariables.PL_CurrencyDecimal;
            try
            {
                SystemVariables.PL_CurrencyDecimal = 0;
                Assert.Equal("#,##0", SystemVariables.CurrencyFormat);
                SystemVariables.PL_CurrencyDecimal = 2;
                Assert.Equal("1,234.50", 1234.5m.ToString(SystemVariables.CurrencyFormat, System.Globalization.CultureInfo.InvariantCulture));
            }
            finally
            {
                SystemVariables.PL_CurrencyDecimal = saved;
            }
        }
    }
}
