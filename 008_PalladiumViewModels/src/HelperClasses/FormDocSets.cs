using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System.Collections;
using System.Collections.ObjectModel;
using System.Threading.Tasks;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Collection of form documents loaded from the database; entries are only appended, never
    /// cleared, so repeated loads duplicate them.
    /// </summary>
    public class FormDocSets : CollectionBase
    {
        FormDocsDB _formDocsdb;

        public FormDocSets()
        {
            _formDocsdb = new FormDocsDB();
        }

        public FormDocsEntity this[int pIndex]
        {
            get
            {
                return ((FormDocsEntity)(InnerList[pIndex]));
            }
        }

        public FormDocsEntity this[string pName, int pType]
        {
            get
            {
                for (int i = 0; i <= InnerList.Count - 1; i++)
                {
                    FormDocsEntity oSet;
                    oSet = ((FormDocsEntity)(InnerList[i]));
                    // Name match ignores case; the type must match exactly. The first match wins
                    // and null means none.
                    if ((Microsoft.VisualBasic.Strings.StrComp(oSet.Name, pName, Microsoft.VisualBasic.CompareMethod.Text) == 0) & (((int)oSet.Type) == pType))
                    {
                        return oSet;
                    }
                }
                return null;
            }
        }

        /// <summary>
        /// Fetch the Form Docs records and populate them into an Collection of FormDocset class.
        /// </summary>
        /// <param name="pGlobalDoc">The Doc is global or not.</param>
        /// <param name="pType">The Type of Doc.</param>
        /// <param name="ConnOpen">The Connection to Sql is open or not.</param>
        public async Task LoadData(bool pGlobalDoc, PL_INV_SO_DocType pType = 0, bool pIsDisplayAll = false, bool ConnOpen = false)
        {
            // ConnOpen is accepted but not passed on.
            await FetchFormDocsData(pGlobalDoc, pType, pIsDisplayAll);
        }

        /// <summary>
        /// Fetch the Form Docs records and populate them into an Collection of FormDocset class.
        /// </summary>
        /// <param name="pGlobalDoc">The Doc is global or not.</param>
        /// <param name="pType">The Type of Doc.</param>
        /// <param name="ConnOpen">The Connection to Sql is open or not.</param>
        private async Task FetchFormDocsData(bool pGlobalDoc, PL_INV_SO_DocType pType = 0, bool pIsDisplayAll = false, bool ConnOpen = false)
        {
            // Wrapping the result in a new collection throws if the data layer returns null, so
            // the null check below never sees null.
            ObservableCollection<FormDocsEntity> formDocsEntityCollection = new ObservableCollection<FormDocsEntity>(await _formDocsdb.GetFormDocs(pGlobalDoc, pType, pIsDisplayAll));
            if (formDocsEntityCollection != null && formDocsEntityCollection.Count > 0)
            {
                foreach (FormDocsEntity item in formDocsEntityCollection)
                {
                    this.InnerList.Add(item);
                }
            }
        }

        /// <summary>
        /// Single function to delete a set of Dirty and Global Docs.
        /// </summary>
        /// <param name="pIsDirtFormDataSet">The Doc is Dirty or not.</param>  
        /// <param name="pIsGlobalDoc">The Doc is Global or not.</param>  
        /// <returns>Void</returns>
        public async Task DeleteFormDocs(bool pIsDirtFormDataSet, bool pIsGlobalDoc, bool isLabelDocs = false)
        {
            await _formDocsdb.DeleteFormDocsSet(pIsDirtFormDataSet, pIsGlobalDoc, isLabelDocs);
        }

        /// <summary>
        /// Single functions to save document.
        /// </summary>
        /// <param name="pRequestEntity">The <see cref="FormDocsEntity" /> of from document. </param> 
        /// <returns>void</returns>
        public async Task AddFormDocSet(FormDocsEntity pRequestEntity)
        {
            await _formDocsdb.AddFormDocSet(pRequestEntity);
        }

        public async Task AddLabelDocSet(FormDocsEntity pRequestEntity)
        {
            await _formDocsdb.AddLabelDocSet(pRequestEntity);
        }
    }
}
