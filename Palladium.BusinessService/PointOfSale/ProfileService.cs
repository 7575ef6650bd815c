/*
 * Reads and saves POS screen profiles, their buttons and their images, and looks up item and
 * profile pictures and descriptions for the buttons. AddProfile and DeleteProfiles each work on
 * the profile row and its two child tables through one connection. They call Commit only after
 * every statement has run. A profile's buttons and images are replaced whole on each save rather
 * than updated row by row. DefaultProfileSet keeps at most one default among profiles of the same
 * kind.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Palladium.Entities.PointOfSale;

namespace Palladium.BusinessService.PointOfSale
{
    /// <summary>
    /// POS screen profiles (tblProfileMenu): a grid of buttons (tblProfileMenuItems; an item, a
    /// function, or a link to another profile) with its images (tblProfileMenuImgs). A drawer shows
    /// one profile as its menu and one as its shortcut bar (tblPOSDrs).
    /// </summary>
    public class ProfileService : ServiceBase
    {
        private const string ItemColumns = "intProfileID, intLineNo, strItemID, bitIsButtonType, strButtonType, intLinkProfileID, strItemBackground, bitIsImageVisible, strItemShape, intItemCol, intItemRow, intItemColSpan, intItemRowSpan, strItemDescription";

        public IEnumerable<ProfileEntity> GetProfiles() => Query<ProfileEntity>("SELECT * FROM tblProfileMenu ORDER BY strScreenName");

        public IEnumerable<ProfileItemEntity> GetProfileItems(int profileId)
        {
            // The LEFT JOIN follows the button's link, so ProfileName is the linked profile's
            // screen name, or null for a button that links nowhere. The line number also serves as
            // ProfileItemID.
            return Query<ProfileItemEntity>("SELECT I.*, I.intLineNo AS ProfileItemID, P.strScreenName AS ProfileName FROM tblProfileMenuItems I LEFT JOIN tblProfileMenu P ON P.intProfileID = I.intLinkProfileID WHERE I.intProfileID = @SQID ORDER BY I.intLineNo",
                new { SQID = profileId });
        }

        public IEnumerable<ProfileImgEntity> GetProfileMenuImgs(int profileId)
        {
            return Query<ProfileImgEntity>("SELECT intImageID AS Image_ID, imgData, bitDefaultImage AS DefaultImage FROM tblProfileMenuImgs WHERE intProfileID = @SQID ORDER BY intImageID", new { SQID = profileId });
        }

        /// <summary>
        /// True when at least one drawer uses the profile, either as its menu or as its shortcut
        /// bar.
        /// </summary>
        public bool IsPOSProfileUseInDrawer(int profileId) => Scalar<int>("SELECT COUNT(*) FROM tblPOSDrs WHERE intProfileMenuId = @SQID OR intShortcutbarId = @SQID", new { SQID = profileId }) > 0;

        /// <summary>Saves the profile (a new one, id 0, takes the next id) with its buttons and images in place of those it had.</summary>
        public string AddProfile(ProfileEntity profileEntity, List<ProfileItemEntity> profileItemEntities)
        {
            var profile = profileEntity;
            using (var db = Open(true))
            {
                // A new id is one past the highest. With ids 1, 2 and 5 it is 6; with an empty
                // table it is 1.
                if (profile.ProfileId == 0)
                    profile.ProfileId = db.Scalar<int>("SELECT ISNULL(MAX(intProfileID), 0) + 1 FROM tblProfileMenu");
                db.Upsert("tblProfileMenu", "intProfileID", profile);
                var key = new { SQID = profile.ProfileId };
                // The old buttons and images are removed first, so the lists saved below replace
                // them rather than adding to them.
                db.Execute("DELETE FROM tblProfileMenuItems WHERE intProfileID = @SQID", key);
                db.Execute("DELETE FROM tblProfileMenuImgs WHERE intProfileID = @SQID", key);
                int line = 0;
                // A null list counts as empty, so the profile is left with no buttons.
                foreach (var item in profileItemEntities ?? new List<ProfileItemEntity>())
                {
                    item.ProfileID = profile.ProfileId;
                    // Line numbers are reassigned from 1 in list order, whatever LineNo the item
                    // brought. Three items get 1, 2 and 3.
                    item.LineNo = ++line;
                    db.Execute("INSERT INTO tblProfileMenuItems (" + ItemColumns + ") VALUES (" + string.Join(", ", ItemColumns.Split(',').Select(c => "@" + c.Trim())) + ")", Fields(item, ItemColumns));
                }
                // Images come from the profile entity itself, not from the button list.
                foreach (var image in profile.ProfileImgEntities ?? Enumerable.Empty<ProfileImgEntity>())
                    db.Execute("INSERT INTO tblProfileMenuImgs (intProfileID, imgData, bitDefaultImage) VALUES (@SQID, @SQData, @SQDefault)", new { SQID = profile.ProfileId, SQData = image.imgData, SQDefault = image.DefaultImage });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Deletes the profile with its buttons and images: "Error &lt;number&gt;: …" when SQL Server refuses it.</summary>
        public string DeleteProfiles(int ProfileId)
        {
            try
            {
                using (var db = Open(true))
                {
                    var key = new { SQID = ProfileId };
                    // Buttons and images go before the profile row they belong to.
                    db.Execute("DELETE FROM tblProfileMenuItems WHERE intProfileID = @SQID", key);
                    db.Execute("DELETE FROM tblProfileMenuImgs WHERE intProfileID = @SQID", key);
                    db.Execute("DELETE FROM tblProfileMenu WHERE intProfileID = @SQID", key);
                    db.Commit();
                }
            }
            catch (SqlException ex)
            {
                // Only SqlException becomes an error string; any other exception passes to the
                // caller.
                return "Error " + ex.Number + ": " + ex.Message;
            }
            return Success;
        }

        /// <summary>Makes the profile the default of its kind (screen or shortcut bar).</summary>
        public string DefaultProfileSet(int ProfileId)
        {
            try
            {
                // Only profiles of the same kind as the given one change, with a null kind read as
                // 0. If profile 4 is a shortcut bar, it gets 1 and every other shortcut bar gets
                // 0, while screens keep their flags. For an unknown id the subquery yields null,
                // so no row matches and nothing changes.
                Execute("UPDATE tblProfileMenu SET bitIsDefault = CASE WHEN intProfileID = @SQID THEN 1 ELSE 0 END WHERE ISNULL(bitIsShortcutsbar, 0) = (SELECT ISNULL(bitIsShortcutsbar, 0) FROM tblProfileMenu WHERE intProfileID = @SQID)",
                    new { SQID = ProfileId });
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": " + ex.Message;
            }
            return Success;
        }

        /// <summary>
        /// The default image wins; otherwise the one with the lowest Image_ID is taken.
        /// </summary>
        public byte[] GetItemImageByPartName(string partName) => Scalar<byte[]>("SELECT TOP 1 imgData FROM tblInvImg WHERE strPartNumber = @SQPart ORDER BY bitDefaultImage DESC, Image_ID", new { SQPart = partName });

        /// <summary>
        /// Picks an image in the same order: the default first, then the lowest intImageID.
        /// </summary>
        public byte[] GetProfileImageByProfileId(int profileId) => Scalar<byte[]>("SELECT TOP 1 imgData FROM tblProfileMenuImgs WHERE intProfileID = @SQID ORDER BY bitDefaultImage DESC, intImageID", new { SQID = profileId });

        public string GetItemDescriptionByPartName(string partName) => Scalar<string>("SELECT strDesc FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = partName });
    }
}
