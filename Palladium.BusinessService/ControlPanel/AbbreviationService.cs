/*
 * Reads and writes rows of tblAbbreviations through the ServiceBase helpers Query, Single and
 * Execute, one parameterized statement per call. Lookups and deletes match on the abbreviation
 * text, while edits match on lngID. Only the single lookup filters out inactive rows.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>Abbreviations the bank manager expands in comments (tblAbbreviations).</summary>
    public class AbbreviationService : ServiceBase
    {
        /// <summary>
        /// Returns every row, inactive ones included, sorted by the abbreviation text.
        /// GetAbbreviation is the call that skips inactive rows.
        /// </summary>
        public IEnumerable<AbbreviationEntity> GetAllAbbreviations() => Query<AbbreviationEntity>("SELECT * FROM tblAbbreviations ORDER BY strAbbreviation");

        /// <summary>The active abbreviation with the text, or null.</summary>
        public AbbreviationEntity GetAbbreviation(string Abbreviation)
        {
            // ISNULL makes a row whose bitInactive is null count as active.
            return Single<AbbreviationEntity>("SELECT * FROM tblAbbreviations WHERE strAbbreviation = @strAbbreviation AND ISNULL(bitInactive, 0) = 0", new { strAbbreviation = Abbreviation });
        }

        public string AddAbbreviation(AbbreviationEntity AbbreviationEntity)
        {
            // dteDateAdded comes from DateTime.Now, the local clock where this code runs, not from
            // the entity.
            Execute("INSERT INTO tblAbbreviations (strAbbreviation, strFullForm, bitInactive, dteDateAdded) VALUES (@strAbbreviation, @strFullForm, @bitInactive, @dteDateAdded)",
                new { strAbbreviation = AbbreviationEntity.Abbreviation, strFullForm = AbbreviationEntity.FullForm, bitInactive = AbbreviationEntity.Inactive, dteDateAdded = DateTime.Now });
            return Success;
        }

        public string EditAbbreviation(AbbreviationEntity AbbreviationEntity)
        {
            // Matches on lngID, so the abbreviation text itself can be renamed. dteDateAdded keeps
            // its original value.
            Execute("UPDATE tblAbbreviations SET strAbbreviation = @strAbbreviation, strFullForm = @strFullForm, bitInactive = @bitInactive WHERE lngID = @lngID",
                new { strAbbreviation = AbbreviationEntity.Abbreviation, strFullForm = AbbreviationEntity.FullForm, bitInactive = AbbreviationEntity.Inactive, lngID = AbbreviationEntity.ID });
            return Success;
        }

        /// <summary>True when the abbreviation was there to delete.</summary>
        public bool DeleteAbbreviation(string Abbreviation)
        {
            // Matches on the text, so every row with that abbreviation is removed. The result is
            // true when Execute reports at least one deleted row.
            return Execute("DELETE FROM tblAbbreviations WHERE strAbbreviation = @strAbbreviation", new { strAbbreviation = Abbreviation }) > 0;
        }
    }
}
