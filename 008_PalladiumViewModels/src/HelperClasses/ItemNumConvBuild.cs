/*
 * Checks that an item numbering convention is set up, and splits an item number string into up to
 * four fixed-width segments according to a stored convention. CheckSegmentsExists reports a
 * missing setup to the user through ErrorDialog instead of throwing. GetItemNumConvSegments writes
 * its results only into Segment1 to Segment4, which start as empty strings.
 */
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using System;
using System.Threading.Tasks;

namespace Palladium.ViewModels.HelperClasses
{
    public class ItemNumConvBuild
    {
        ItemNumConvBuildDB _itemNumConvBuildDB;

        /// <summary>
        /// These fields are not cleared between calls, so a segment the convention leaves unchecked
        /// keeps its previous value.
        /// </summary>
        internal string Segment1 = "";
        internal string Segment2 = "";
        internal string Segment3 = "";
        internal string Segment4 = "";

        public ItemNumConvBuild()
        {
            _itemNumConvBuildDB = new ItemNumConvBuildDB();
        }

        public async Task<bool> CheckSegmentsExists()
        {
            try
            {
                bool isExits = await _itemNumConvBuildDB.CheckSegmentsExists();
                if (isExits)
                {
                    return true;
                }
                else
                {
                    // The exception is thrown only to reach the catch below, which shows the
                    // message and returns false; repository failures take the same path.
                    throw new Common.Helpers.InvalidUserOperationException("Item Numbering Convention is Not Setup. Please Setup Your Item Numbering Convention Segments to Continue.");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }
        }

        /// <summary>
        /// Declared async void, so callers cannot await it, and the Segment fields are set only
        /// after the convention lookup completes.
        /// </summary>
        public async void GetItemNumConvSegments(string strInvNumConv, string strData)
        {
            try
            {
                var invNumConvEntity = await _itemNumConvBuildDB.GetInvNumConvEntity(strInvNumConv);
                // If no convention is found, all segments stay unchanged.
                if (invNumConvEntity != null)
                {
                    // Reading starts at index 0, the first character of strData.
                    int valpos = 0;

                    if (invNumConvEntity.IsSeg1Checked)
                    {
                        // Substring throws when strData is shorter than the current position plus
                        // the configured places, and the catch rethrows that exception.
                        Segment1 = strData.Substring(valpos, invNumConvEntity.Seg1Places);
                        valpos += Convert.ToInt32(invNumConvEntity.Seg1Places);
                    }
                    // When hyphens are allowed, one separator character is skipped after each
                    // segment slot, whether or not that segment is checked. For Seg1Places 3,
                    // Seg2Places 2 and the data "ABC-12", Segment1 is "ABC", the position moves to
                    // 4, and Segment2 is "12".
                    if (invNumConvEntity.AllowHyphens)
                    {
                        valpos += 1;
                    }
                    if (invNumConvEntity.IsSeg2Checked)
                    {
                        Segment2 = strData.Substring(valpos, invNumConvEntity.Seg2Places);
                        valpos += Convert.ToInt32(invNumConvEntity.Seg2Places);
                    }
                    if (invNumConvEntity.AllowHyphens)
                    {
                        valpos += 1;
                    }
                    if (invNumConvEntity.IsSeg3Checked)
                    {
                        Segment3 = strData.Substring(valpos, invNumConvEntity.Seg3Places);
                        valpos += Convert.ToInt32(invNumConvEntity.Seg3Places);
                    }
                    if (invNumConvEntity.AllowHyphens)
                    {
                        valpos += 1;
                    }
                    if (invNumConvEntity.IsSeg4Checked)
                    {
                        Segment4 = strData.Substring(valpos, invNumConvEntity.Seg4Places);
                        valpos += Convert.ToInt32(invNumConvEntity.Seg4Places);
                    }
                    if (invNumConvEntity.AllowHyphens)
                    {
                        valpos += 1;
                    }
                }

            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
