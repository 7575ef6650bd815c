// 012's company bulletins repository on its local path, on a CreateDB company database on the SQL
// Server stand-in.
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.Home;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Home
{
    [Collection("SqlServer")]
    public class CompanyBulletinsRepositoryTests
    {
        public CompanyBulletinsRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Builds a bulletin dated today, owned and created by Ann, with one recipient entry for
        /// each name in users.
        /// </summary>
        static CompanyBulletinsEntity Bulletin(string note, params string[] users) => new CompanyBulletinsEntity
        {
            BulletinDate = DateTime.Today, BulletinNote = note, OwnerName = "Ann", CreatedUser = "Ann", CreatedDate = DateTime.Now,
            CompanyBulletinUser = new ObservableCollection<CompanyBulletinsUserEntity>(users.Select(u => new CompanyBulletinsUserEntity { UserName = u })),
        };

        [Fact]
        public async Task BulletinReachesItsUsersWhoMarkItRead()
        {
            var db = new CompanyBulletinsDB();
            // The note is RTF text. The later GetBulletin check only looks for its plain words
            // inside the returned text.
            await db.SaveBulletin(Bulletin(@"{\rtf1\ansi Stock take on Friday\par Bring pens}", "Bob", "Carl"));
            // Bob is a recipient, so his list holds the bulletin. Dave is not, and his list below
            // is empty.
            var bulletin = (await db.GetBulletinList(false, false, "Bob")).Single();

            // The bulletin is one unread notification for Bob. Marking it read removes it from his
            // notifications.
            Assert.Single(await db.GetNotificationByUser("Bob"));
            await db.UpdateNotificationDetails(new CompanyBulletinsNotificationsEntity { BulletinId = bulletin.BulletinId, UserName = "Bob", IsRead = true, ReadDate = DateTime.Now });
            Assert.Empty(await db.GetNotificationByUser("Bob"));
            // The read states come back per recipient, in this order: Bob read, Carl still unread.
            Assert.Equal(new[] { ("Bob", true), ("Carl", false) }, (await db.GetBulletinReadUnreadUserList(bulletin.BulletinId)).Select(n => (n.UserName, n.IsRead)));
            Assert.Empty(await db.GetBulletinList(false, false, "Dave"));
            Assert.Contains("Stock take on Friday", await db.GetBulletin());

            // Replacing the recipients drops Carl and adds Dave as unread, while Bob keeps the
            // read state he set.
            bulletin.CompanyBulletinUser = new ObservableCollection<CompanyBulletinsUserEntity> { new CompanyBulletinsUserEntity { UserName = "Bob" }, new CompanyBulletinsUserEntity { UserName = "Dave" } };
            bulletin.IsInactive = true;
            await db.UpdateBulletin(bulletin);
            Assert.Equal(new[] { ("Bob", true), ("Dave", false) }, (await db.GetBulletinReadUnreadUserList(bulletin.BulletinId)).Select(n => (n.UserName, n.IsRead)));
            // With IsInactive set, the list call with the flags false and true returns nothing for
            // the owner.
            Assert.Empty(await db.GetBulletinList(false, true, "Ann"));

            // After deletion, even the call with both flags true returns nothing.
            await db.DeleteBulletin(bulletin.BulletinId);
            Assert.Empty(await db.GetBulletinList(true, true, "Ann"));
        }
    }
}
