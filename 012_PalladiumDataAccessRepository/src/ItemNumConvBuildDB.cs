/*
 * Answers two item-number conversion questions: whether segments exist, and which InvNumConvEntity
 * matches a given string. Each is sent to an ItemNumConvBuild API route when
 * SharedConstants.IsApiAvail is true at call time, and otherwise to the local
 * ItemNumConvBuildService.
 */
using Palladium.Common;
using Palladium.BusinessService;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
    public class ItemNumConvBuildDB
    {
        readonly ItemNumConvBuildService _itemNumConvBuildService;
        public ItemNumConvBuildDB()
        {
            _itemNumConvBuildService = new ItemNumConvBuildService();
        }

        public async Task<bool> CheckSegmentsExists()
        {
            try
            {
                bool response;
                if (SharedConstants.IsApiAvail)
                {
                    // The reply is parsed as a bool; the ServiceManager type argument is
                    // InvNumConvEntity.
                    response = await ServiceManager<InvNumConvEntity>.GetResponseResultBoolAsync("ItemNumConvBuild/CheckSegmentsExists");
                }
                else
                {
                    response = _itemNumConvBuildService.CheckSegmentsExists();
                }
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<InvNumConvEntity> GetInvNumConvEntity(string strInvNumConv)
        {
            try
            {
                ArrayList arrtItemPack = new ArrayList();
                // The string is posted as a one-element ArrayList and one InvNumConvEntity is read
                // back. Locally the string is passed directly.
                arrtItemPack.Add(strInvNumConv);

                InvNumConvEntity response;
                if (SharedConstants.IsApiAvail)
                {
                    response = await ServiceManager<InvNumConvEntity>.PostResponseAsyncSingle<ArrayList>("ItemNumConvBuild/GetInvNumConvEntity", arrtItemPack);
                }
                else
                {
                    response = _itemNumConvBuildService.GetInvNumConvEntity(strInvNumConv);
                }
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
