/*
 * Reads the description builder's fields, an item's values for them, and the suggested values per
 * field, ordered by field order and name or by value.
 */
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>
    /// The description builder's fields (tblInvDescription), an item's values for them
    /// (tblInvDescriptionList) and the values offered per field (tblInvDescriptionAutoComplete).
    /// </summary>
    public class InvItemDescriptionService : ServiceBase
    {
        /// <summary>Every field in order; an edited item brings its value for each.</summary>
        public IEnumerable<InvItemDescriptionEntity> GetItemDescriptionFieldList(bool isEdit, string partnumber)
        {
            // The LEFT JOIN keeps every field even when the item has no value for it. Without
            // isEdit every value is blank, and a null part number is matched as empty text.
            return Query<InvItemDescriptionEntity>("SELECT D.strDescription AS Description, D.strDescription AS DescriptionOLD, D.intOrder AS DescriptionOrder, CASE WHEN @isEdit = 1 THEN ISNULL(L.strDescriptionValue, '') ELSE '' END AS LabelValue " +
                "FROM tblInvDescription D LEFT JOIN tblInvDescriptionList L ON L.strDescription = D.strDescription AND L.strPartNumber = @SQPartNumber ORDER BY D.intOrder, D.strDescription",
                new { isEdit, SQPartNumber = partnumber ?? string.Empty });
        }

        public IEnumerable<InvItemDescriptionEntity> GetItemDescriptionList()
        {
            // The field name is returned twice, as Description and DescriptionOLD, as in the field
            // list above.
            return Query<InvItemDescriptionEntity>("SELECT strDescription AS Description, strDescription AS DescriptionOLD, intOrder AS DescriptionOrder FROM tblInvDescription ORDER BY intOrder, strDescription");
        }

        public IEnumerable<string> GetItemDescriptionFieldListbyFieldName(string strDescriptionFieldName)
        {
            // Only the suggestions stored for the named field, alphabetically.
            return Values<string>("SELECT strValue FROM tblInvDescriptionAutoComplete WHERE strDescription = @SQDescription ORDER BY strValue", new { SQDescription = strDescriptionFieldName });
        }

        public IEnumerable<InvItemDescriptionEntity> GetItemDescriptionAutoCompleteList()
        {
            // Every field's suggestions, each value in LabelValue, grouped by field.
            return Query<InvItemDescriptionEntity>("SELECT strDescription AS Description, strValue AS LabelValue FROM tblInvDescriptionAutoComplete ORDER BY strDescription, strValue");
        }
    }
}
