// 012's user, password and shared-lookup repositories on their local path, on a CreateDB company
// database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.LogIn;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository
{
    [Collection("SqlServer")]
    public class UserRepositoryTests
    {
        readonly string _cnnString;

        public UserRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task UserIsSavedEditedReadAndDeleted()
        {
            var db = new UserDB();
            await db.SaveUserDetails(new UserEntity { UserName = "ann", Name = "Ann", Email = "ann@example.com", IsAdmin = true });
            // The edit finds the user by the unchanged user name and replaces the stored name.
            await db.EditUserDetails(new UserEntity { UserName = "ann", Name = "Ann Smith", Email = "ann@example.com", IsAdmin = true });

            var read = await db.GetUserDataByUserName("ann");
            Assert.Equal("Ann Smith", read.Name);
            Assert.True(read.IsAdmin);
            Assert.Equal(new[] { "ann" }, (await db.GetAllUsersList()).Select(u => u.UserName));

            Assert.Equal("True", await db.DeleteUser("ann"));
            // A second delete of the same user answers "False" rather than throwing.
            Assert.Equal("False", await db.DeleteUser("ann"));
            // A user who no longer exists reads back as null.
            Assert.Null(await db.GetUserDataByUserName("ann"));
        }

        [Fact]
        public async Task TheLastAdministratorStaysWhileOtherUsersExist()
        {
            var db = new UserDB();
            await db.SaveUserDetails(new UserEntity { UserName = "boss", IsAdmin = true });
            await db.SaveUserDetails(new UserEntity { UserName = "clerk", IsAdmin = false });

            // boss is the only administrator while clerk still exists, so deleting boss throws
            // InvalidUserOperationException and the row stays.
            await Assert.ThrowsAsync<NorreLio.Palladium.Common.Settings.InvalidUserOperationException>(() => db.DeleteUser("boss"));
            Assert.NotNull(await db.GetUserDataByUserName("boss"));
        }

        [Fact]
        public async Task ResetPasswordChecksTheCurrentOneAgainstTheStoredHash()
        {
            await new UserDB().SaveUserDetails(new UserEntity { UserName = "bob", Name = "Bob", Email = "bob@example.com" });
            var reset = new ResetPasswordDB();
            // SaveNewPassword and the authenticate calls are synchronous, unlike the UserDB
            // methods.
            reset.SaveNewPassword("bob", "Secret#1");

            Assert.True(reset.AuthenticateCurrentPassword("bob", "Secret#1"));
            // Changing only the case of one letter fails the check, so the comparison is
            // case-sensitive.
            Assert.False(reset.AuthenticateCurrentPassword("bob", "secret#1"));
            // The program's own login (cUser.TestPasswordMatches) compares SHA-384 hashes of the
            // UTF-16 text in base64.
            string expected;
            // UnicodeEncoding built with no arguments yields little-endian UTF-16 bytes; their
            // SHA-384 hash in base64 must equal the stored column exactly.
            using (var sha = new SHA384Managed())
                expected = Convert.ToBase64String(sha.ComputeHash(new UnicodeEncoding().GetBytes("Secret#1")));
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("SELECT strPassword FROM tblUsers WHERE strUserName = 'bob'", cn))
            {
                cn.Open();
                // ExecuteScalar returns the column as an object, compared here with the expected
                // string.
                Assert.Equal(expected, cmd.ExecuteScalar());
            }
        }

        [Fact]
        public async Task ForgotPasswordTokenIsValidOnlyForTheUserWithTheRegisteredMail()
        {
            await new UserDB().SaveUserDetails(new UserEntity { UserName = "cy", Name = "Cy Jones", Email = "cy@example.com" });
            var forgot = new ForgotPasswordDB();

            Assert.True(forgot.AuthenticateMail("cy", "cy@example.com"));
            // An address other than the registered one fails.
            Assert.False(forgot.AuthenticateMail("cy", "other@example.com"));
            forgot.SaveToken("cy", "12345678");
            // Token checks answer with the strings "validtoken" and "invalidtoken", not with a
            // bool, and a different token fails.
            Assert.Equal("validtoken", forgot.AuthenticateToken("cy", "12345678"));
            Assert.Equal("invalidtoken", forgot.AuthenticateToken("cy", "87654321"));
            Assert.Equal("Cy Jones", forgot.GetFullUsername("cy"));
        }

        [Fact]
        public async Task CommonLookupsReadTheCompanyTables()
        {
            // Account 1000 is flagged as a bank and the default bank; account 2000 is not a bank.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, bitBank, bitDefBank) VALUES ('1000', 'Bank', 1, 1, 1); INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, bitBank, bitDefBank) VALUES ('2000', 'Sales', 3, 0, 0)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            var common = new CommonAccessDB();

            // Both accounts come back, in GL number order.
            Assert.Equal(new[] { "1000", "2000" }, (await common.AccountSelect()).Select(a => a.GLNumber));
            Assert.Equal("Sales", (await common.SingleAccountSelect("2000")).Description);
            // With true the search returns only the bank account.
            Assert.Equal("1000", (await common.AccountsSearch(true)).Single().GLNumber);
        }
    }
}
