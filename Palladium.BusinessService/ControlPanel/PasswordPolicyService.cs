using System.Collections.Generic;
using Palladium.Entities.LogIn;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>The password policies (tblPasswordPolicy); one of them is applied at a time.</summary>
    public class PasswordPolicyService : ServiceBase
    {
        private const string Map = "Id=";

        public IEnumerable<PasswordPolicyEntity> GetPasswordPolicyEntities()
        {
            return Query<PasswordPolicyEntity>("SELECT * FROM tblPasswordPolicy ORDER BY PolicyName");
        }

        public void DeletePasswordPolicy(int Id)
        {
            Execute("DELETE FROM tblPasswordPolicy WHERE Id = @Id", new { Id });
        }

        /// <summary>The policy with the Id becomes the applied one; every other is no longer applied.</summary>
        public void ApplyPasswordPolicy(int Id)
        {
            Execute("UPDATE tblPasswordPolicy SET IsApplied = CASE WHEN Id = @Id THEN 1 ELSE 0 END", new { Id });
        }

        /// <summary>Updates the policy of the entity's Id (IsEdit) or adds it as a new one.</summary>
        public void AddUpdatePasswordPolicy(PasswordPolicyEntity passwordPolicyEntity, bool IsEdit)
        {
            using (var db = Open())
            {
                if (!IsEdit)
                {
                    db.Insert("tblPasswordPolicy", passwordPolicyEntity, Map);
                    return;
                }
                var fields = Fields(passwordPolicyEntity, "PolicyName,MinLength,MaxLength,NoOfUppercaseLetters,NoOfDigits,NoOfSpecialLetters,PasswordAgeInterval,SessionTimeOutInterval,IsSendEmailOnLogin,IsInactive,ModifiedBy");
                fields["Id"] = passwordPolicyEntity.Id;
                db.Execute("UPDATE tblPasswordPolicy SET PolicyName = @PolicyName, MinLength = @MinLength, MaxLength = @MaxLength, NoOfUppercaseLetters = @NoOfUppercaseLetters, NoOfDigits = @NoOfDigits, NoOfSpecialLetters = @NoOfSpecialLetters, PasswordAgeInterval = @PasswordAgeInterval, SessionTimeOutInterval = @SessionTimeOutInterval, IsSendEmailOnLogin = @IsSendEmailOnLogin, IsInactive = @IsInactive, ModifiedBy = @ModifiedBy WHERE Id = @Id", fields);
            }
        }

        /// <summary>True when a policy other than the one of the id already has the name.</summary>
        public bool CheckPolicyNameAvailable(string PolicyName, int id)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblPasswordPolicy WHERE PolicyName = @PolicyName AND Id <> @Id", new { PolicyName, Id = id }) > 0;
        }
    }
}
