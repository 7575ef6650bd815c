using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System.Collections;
using System.Threading.Tasks;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// The label forms and their printers (global sets, or this machine's local sets) loaded from
    /// the database, as FormDocSets holds the document forms.
    /// </summary>
    public class FormLabelDocSets : CollectionBase
    {
        FormLabelDocsDB _formLabelDocsdb;

        public FormLabelDocSets()
        {
            _formLabelDocsdb = new FormLabelDocsDB();
        }

        public FormLabelDocsEntity this[int pIndex]
        {
            get
            {
                return ((FormLabelDocsEntity)(InnerList[pIndex]));
            }
        }

        /// <summary>
        /// Fetch the label form records: the global or this machine's set, or every set the
        /// machine sees with pIsDisplayAll.
        /// </summary>
        public async Task LoadData(bool pGlobalDoc, bool pIsDisplayAll = false, bool ConnOpen = false)
        {
            var labelDocs = await _formLabelDocsdb.GetFormDocs(pGlobalDoc, pIsDisplayAll);
            if (labelDocs != null)
            {
                foreach (FormLabelDocsEntity item in labelDocs)
                {
                    this.InnerList.Add(item);
                }
            }
        }

        /// <summary>Deletes the global set, or this machine's set when it was changed, before it is saved again.</summary>
        public async Task DeleteFormDocs(bool pIsDirtFormDataSet, bool pIsGlobalDoc)
        {
            await _formLabelDocsdb.DeleteFormDocsSet(pIsDirtFormDataSet, pIsGlobalDoc);
        }

        public async Task AddFormDocSet(FormLabelDocsEntity pRequestEntity)
        {
            await _formLabelDocsdb.AddFormDocSet(pRequestEntity);
        }
    }
}
