/*
 * Stores and edits the CashGuard connection settings in tblCashGuardSettings, one row per user,
 * identified by lngID. The readers pass Map so the lngID, strCreatedBy and strUpdatedBy columns
 * fill the entity's ID, CreatedBy and UpdatedBy properties. The writers build their parameters
 * with Fields from the entity's values plus the current local time.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;

namespace Palladium.BusinessService
{
    /// <summary>The CashGuard cash recycler connections (tblCashGuardSettings), one per user.</summary>
    public class CashGuardSettingService : ServiceBase
    {
        /// <summary>
        /// Pairs each column with the entity property it fills where the two names differ.
        /// </summary>
        private const string Map = "lngID=ID,strCreatedBy=CreatedBy,strUpdatedBy=UpdatedBy";

        public IEnumerable<CashGuardSettingEntity> GetCashGuardSettingsList() => Query<CashGuardSettingEntity>("SELECT * FROM tblCashGuardSettings ORDER BY strUserName", null, Map);

        public CashGuardSettingEntity GetCashGuardSettingsListByUserName(string userName) => Single<CashGuardSettingEntity>("SELECT * FROM tblCashGuardSettings WHERE strUserName = @SQUser", new { SQUser = userName }, Map);

        /// <summary>The users a connection can be given to: those without one, and the connection's own user.</summary>
        public IEnumerable<UserEntity> GetUserListForCashGuard(long id)
        {
            // The subquery excludes users who hold another connection. The IS NOT NULL test
            // matters: a NULL in a NOT IN list makes the test unknown for every user, and the
            // query would then return nobody. The connection's own user stays listed, because its
            // row has lngID = @SQId.
            return Query<UserEntity>("SELECT strUserName FROM tblUsers WHERE strUserName NOT IN (SELECT strUserName FROM tblCashGuardSettings WHERE lngID <> @SQId AND strUserName IS NOT NULL) ORDER BY strUserName", new { SQId = id });
        }

        public string DeleteCashGuardSetting(long id)
        {
            Execute("DELETE FROM tblCashGuardSettings WHERE lngID = @SQId", new { SQId = id });
            return Success;
        }

        public string InsertCashGuardSetting(CashGuardSettingEntity cashGuardEntity)
        {
            // dteCreated is the local time of the insert, set here rather than taken from the
            // entity.
            Execute("INSERT INTO tblCashGuardSettings (intConfigType, intAPIType, strIPAddress, intPortNumber, strCOMPort, strUserName, strCreatedBy, dteCreated) VALUES (@intConfigType, @intAPIType, @strIPAddress, @intPortNumber, @strCOMPort, @strUserName, @strCreatedBy, @dteCreated)",
                Fields(new { cashGuardEntity.ConfigType, cashGuardEntity.APIType, cashGuardEntity.IPAddress, cashGuardEntity.PortNumber, cashGuardEntity.COMPort, cashGuardEntity.UserName, cashGuardEntity.CreatedBy, Created = DateTime.Now },
                    "intConfigType,intAPIType,strIPAddress,intPortNumber,strCOMPort,strUserName,strCreatedBy,dteCreated"));
            return Success;
        }

        public string UpdateCashGuardSetting(CashGuardSettingEntity cashGuardEntity)
        {
            // strCreatedBy and dteCreated are not in the SET list, so an update keeps who created
            // the row and when; dteUpdated gets the local time of the update.
            Execute("UPDATE tblCashGuardSettings SET intConfigType = @intConfigType, intAPIType = @intAPIType, strIPAddress = @strIPAddress, intPortNumber = @intPortNumber, strCOMPort = @strCOMPort, strUserName = @strUserName, strUpdatedBy = @strUpdatedBy, dteUpdated = @dteUpdated WHERE lngID = @lngID",
                Fields(new { ID = cashGuardEntity.ID, cashGuardEntity.ConfigType, cashGuardEntity.APIType, cashGuardEntity.IPAddress, cashGuardEntity.PortNumber, cashGuardEntity.COMPort, cashGuardEntity.UserName, cashGuardEntity.UpdatedBy, Updated = DateTime.Now },
                    "lngID,intConfigType,intAPIType,strIPAddress,intPortNumber,strCOMPort,strUserName,strUpdatedBy,dteUpdated", "lngID=ID"));
            return Success;
        }
    }
}
