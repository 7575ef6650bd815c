/*
 * Fetches and changes form-label document sets, choosing on each call between the FormDocs API
 * routes through ServiceManager and a local FormLabelDocsService, according to
 * SharedConstants.IsApiAvail. The two methods with boolean filters pack them into an ArrayList in
 * parameter order for the API post. AddFormDocSet posts its entity unchanged, and the local path
 * receives the arguments directly.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;


namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class FormLabelDocsDB
    {
        private readonly FormLabelDocsService _FormDocsService;

        public FormLabelDocsDB()
        {
            _FormDocsService = new FormLabelDocsService();
        }

        /// <summary>
        /// Get Form DocSet
        /// </summary>
        public async Task<IEnumerable<FormLabelDocsEntity>> GetFormDocs(bool pGlobalDoc, bool pIsDisplayAll)
        {
            try
            {
                // The global flag is added first and the display-all flag second, so the API reads
                // them by position. For example, (true, false) sends [true, false].
                ArrayList pRequest = new ArrayList();
                pRequest.Add(pGlobalDoc);
                pRequest.Add(pIsDisplayAll);
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<FormLabelDocsEntity>.PostResponseAsyncEntity<ArrayList>("FormDocs/GetFormDocs", pRequest);
                else
                    return _FormDocsService.GetFormDocs(pGlobalDoc, pIsDisplayAll);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> AddFormDocSet(FormLabelDocsEntity pRequestEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync<FormLabelDocsEntity>("FormDocs/AddFormDocSet", pRequestEntity);
                else
                    return _FormDocsService.AddFormDocSet(pRequestEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteFormDocsSet(bool pIsDirtyFormDocsSet, bool pIsGlobalDoc)
        {
            try
            {
                // The dirty-set flag goes first and the global flag second, matching the argument
                // order of the local call.
                ArrayList pRequest = new ArrayList();
                pRequest.Add(pIsDirtyFormDocsSet);
                pRequest.Add(pIsGlobalDoc);
                // This uses the plain PostResponseAsync, which yields a string, whereas
                // GetFormDocs uses PostResponseAsyncEntity to get back a list of entities.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("FormDocs/DeleteFormDocsSet", pRequest);
                else
                    return _FormDocsService.DeleteFormDocsSet(pIsDirtyFormDocsSet, pIsGlobalDoc);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
