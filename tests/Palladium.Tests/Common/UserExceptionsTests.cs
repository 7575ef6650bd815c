/*
 * Checks that the InvalidUserOperationException of Palladium.Common.Helpers is caught as the
 * settings exception of that name, or a subclass of it, keeping both its message and the Invalid
 * Operation title.
 */
using Palladium.Common.Helpers;
using Xunit;
using SettingsException = NorreLio.Palladium.Common.Settings.InvalidUserOperationException;

namespace Palladium.Tests.Common
{
    public class UserExceptionsTests
    {
        [Fact]
        public void ViewModelRefusalIsCaughtAsTheSettingsOneWithItsTitle()
        {
            System.Action refuse = () => throw new InvalidUserOperationException("Item Numbering Convention is Not Setup.");
            var thrown = Assert.ThrowsAny<SettingsException>(refuse);
            Assert.Equal("Item Numbering Convention is Not Setup.", thrown.Message);
            Assert.Equal("Invalid Operation", thrown.ErrorTitle);
        }
    }
}
