using System;
using System.Collections.Generic;
using Palladium.Entities.YodleeEntities;

namespace Palladium.BusinessService.Yodlee
{
    /// <summary>
    /// The bank aggregator's developer settings and its user record. The program keeps neither in
    /// the company database: the aggregator client reads its address and time-outs from the app
    /// settings (YodleeRestMiddlewareClient) and signs in with the install key, and no caller
    /// fills these entities, so there is nothing to read or record.
    /// </summary>
    public class DeveloperConfigurationService : ServiceBase
    {
        private const string NotKept = "The bank aggregator's settings come from the app settings; the company database keeps no developer configuration or aggregator user.";

        public IEnumerable<DeveloperConfigurationEntity> GetDeveloperConfigurationList() => throw new InvalidOperationException(NotKept);

        public IEnumerable<YodleeUserEntity> CheckUserExists() => throw new InvalidOperationException(NotKept);

        public string UpdateYodleeUser(YodleeUserEntity yodleeUserEntity) => throw new InvalidOperationException(NotKept);
    }
}
