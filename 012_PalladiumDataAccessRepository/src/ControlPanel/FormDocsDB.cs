/*
 * Reads and writes form and label document sets. Each call goes either to a "FormDocs/..." API
 * route through ServiceManager or to a FormDocsService created in the constructor, chosen by
 * SharedConstants.IsApiAvail at call time. The read posts its filter arguments in a positional
 * ArrayList and gets back a typed list. The add methods post the entity itself, and the delete
 * method posts three flags; each of these returns the result string unchanged.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    /// <summary>
    /// Database class for FormDocs operations
    /// </summary>
    public class FormDocsDB
    {
        /// <summary>
        /// Used only when IsApiAvail is false; one instance is created per FormDocsDB.
        /// </summary>
        private readonly FormDocsService _FormDocsService;

        /// <summary>
        /// Default constructor
        /// </summary>
        public FormDocsDB()
        {
            _FormDocsService = new FormDocsService();
        }

        /// <summary>
        /// This method wiull get all FormDocs records.
        /// </summary>
        /// <returns>List of FormDocs</returns>
        public async Task<IEnumerable<FormDocsEntity>> GetFormDocs(bool pGlobalDoc, PL_INV_SO_DocType pType, bool pIsDisplayAll)
        {
            try
            {
                // The slot order is pGlobalDoc, pType, pIsDisplayAll. pType is cast to int, so the
                // API body carries the enum's numeric value, while the local branch below receives
                // the enum itself.
                ArrayList paraList = new ArrayList
                {
                    pGlobalDoc,
                    (int)pType,
                    pIsDisplayAll
                };

                IEnumerable<FormDocsEntity> lstFormDocs;
                if (SharedConstants.IsApiAvail)
                {
                    // This read uses a POST so that the three filters travel in the body;
                    // PostResponseAsyncEntity returns the typed list rather than a string.
                    lstFormDocs = await ServiceManager<FormDocsEntity>.PostResponseAsyncEntity<ArrayList>("FormDocs/GetFormDocs", paraList);
                }
                else
                {
                    // There is no ToList here, so the service's result is returned as is, without
                    // being enumerated inside this try.
                    lstFormDocs = _FormDocsService.GetFormDocs(pGlobalDoc, pType, pIsDisplayAll);
                }

                return lstFormDocs;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Add new Form Doc set.
        /// </summary>
        public async Task<string> AddFormDocSet(FormDocsEntity pRequestEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The entity is posted as the body through ServiceManager<string>, and the
                    // resulting string is passed back unchanged.
                    result = await ServiceManager<string>.PostResponseAsync("FormDocs/AddFormDocSet", pRequestEntity);
                }
                else
                {
                    result = _FormDocsService.AddFormDocSet(pRequestEntity);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Add new Label Doc set.
        /// </summary>
        public async Task<string> AddLabelDocSet(FormDocsEntity pRequestEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // This has the same shape as AddFormDocSet; only the route and the service
                    // method differ.
                    result = await ServiceManager<string>.PostResponseAsync("FormDocs/AddLabelDocSet", pRequestEntity);
                }
                else
                {
                    result = _FormDocsService.AddLabelDocSet(pRequestEntity);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method will mark FormDocsSet table records unactive for the passed FormDocsSet type.
        /// </summary>
        public async Task<string> DeleteFormDocsSet(bool pIsDirtyFormDocsSet, bool pIsGlobalDoc, bool isLabelDocs = false)
        {
            try
            {
                // There are three positional slots: pIsDirtyFormDocsSet, pIsGlobalDoc,
                // isLabelDocs. isLabelDocs defaults to false, so callers that omit it send false
                // in the third slot.
                ArrayList paraList = new ArrayList();
                paraList.Add(pIsDirtyFormDocsSet);
                paraList.Add(pIsGlobalDoc);
                paraList.Add(isLabelDocs);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("FormDocs/DeleteFormDocsSet", paraList);
                }
                else
                {
                    result = _FormDocsService.DeleteFormDocsSet(pIsDirtyFormDocsSet, pIsGlobalDoc, isLabelDocs);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
