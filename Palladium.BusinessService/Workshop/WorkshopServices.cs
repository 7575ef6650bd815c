using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using Palladium.BusinessService.Workshop.Interface;

namespace Palladium.BusinessService
{
    /// <summary>What several workshop forms share: a type's optional fields and the next serviceable item number.</summary>
    public partial class CommonWorkshopService : ServiceBase
    {
        public IEnumerable<ServiceableItemTypeOptFieldsEntity> GetServiceableItemTypeOptFieldsFromCode(long serviceableItemId)
        {
            return Query<ServiceableItemTypeOptFieldsEntity>("SELECT * FROM tblWSServiceableItemTypeOptFields WHERE ServiceableItemTypeId = @SQId ORDER BY DisplayOrder, FieldId", new { SQId = serviceableItemId });
        }

        /// <summary>
        /// The numbers the next serviceable item, workshop quote, process job, invoice job and
        /// inventory requisition get (one past the last ones in tblWSLastIDs).
        /// </summary>
        public LastIDEntity GetNextServiceableItemNumber()
        {
            var last = Query<LastIDEntity>("SELECT ISNULL(MAX(lngWQNumber), 0) + 1 AS WQNumber, ISNULL(MAX(lngPJBNumber), 0) + 1 AS PJBNumber, ISNULL(MAX(lngIJBNumber), 0) + 1 AS IJBNumber, ISNULL(MAX(lngIRNumber), 0) + 1 AS IRNumber FROM tblWSLastIDs").FirstOrDefault() ?? new LastIDEntity();
            last.SINumber = (Scalar<long>("SELECT ISNULL(MAX(lngSINumber), 0) FROM tblWSLastIDs") + 1).ToString();
            return last;
        }
    }

    public partial class CommonService
    {
        public OwnerEntity GetOwnerAccountInfo(string ownerName) => Single<OwnerEntity>("SELECT * FROM tblWSOwners WHERE OwnerName = @SQOwnerName", new { SQOwnerName = ownerName });

        /// <summary>Makes the customer an owner of serviceable items too, with the customer's name and address, unless it is one already.</summary>
        public void CreateOwnerFromCustomer(string customerName)
        {
            Execute("INSERT INTO tblWSOwners (OwnerName, OwnerDesc, Street1, Street2, City, Province, Postal, Country, Phone, Fax, Email, Inactive, DateUpdated) " +
                "SELECT strCustName, strCustDesc, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry, strPhone1, strFax, strEmail, 0, GETDATE() FROM tblCustomers " +
                "WHERE strCustName = @SQCustName AND NOT EXISTS (SELECT 1 FROM tblWSOwners WHERE OwnerName = @SQCustName)", new { SQCustName = customerName });
        }
    }
}

namespace Palladium.BusinessService.Workshop.Interface
{
    /// <summary>The job templates' work as the job template repository asks for it.</summary>
    public interface IJobTemplateService
    {
        string GetLastJobTemplateID();
        JobTemplateEntity GetJobTemplateFromID(long jobTemplateID);
        string SaveJobTemplate(JobTemplateEntity selectedJobTemplateEntity, ObservableCollection<JobTemplateDTEntity> jobTemplateDTEntity);
        string RemoveJobTemplate(string jobTemplateCode);
        InvEntity GetInventoryDetails(string partNumber);
        IEnumerable<JobTemplateDTEntity> GetJobTemplateDTFromID(long jobTemplateID);
        IEnumerable<string> GetJobTemplateIDList();
        long GetJobTemplateIdFromCode(string jobTemplateCode);
        bool CheckJobTemplateExists(long jobTemplateID);
    }
}

namespace Palladium.BusinessService.Workshop
{
    /// <summary>The kinds of serviceable item (tblWSServiceableItemTypes) with the optional fields each asks for.</summary>
    public class ServiceableItemTypesService : ServiceBase
    {
        public IEnumerable<ServiceableItemTypesEntity> GetServiceableItemTypes() => Query<ServiceableItemTypesEntity>("SELECT * FROM tblWSServiceableItemTypes ORDER BY ServiceableItemTypeCode");

        public IEnumerable<FieldTypeMasterEntity> GetFieldTypeList() => Query<FieldTypeMasterEntity>("SELECT ID, FieldType FROM tblFieldTypeMaster ORDER BY ID");

        public ServiceableItemTypesEntity GetServiceableItemTypesFromCode(string serviceableItemCode) => Single<ServiceableItemTypesEntity>("SELECT * FROM tblWSServiceableItemTypes WHERE ServiceableItemTypeCode = @SQCode", new { SQCode = serviceableItemCode });

        /// <summary>Removes the type and its optional fields; the number of types removed.</summary>
        public int DeleteServiceableItemType(string serviceableItemTypeCode)
        {
            using (var db = Open(true))
            {
                db.Execute("DELETE FROM tblWSServiceableItemTypeOptFields WHERE ServiceableItemTypeId IN (SELECT ServiceableItemTypeId FROM tblWSServiceableItemTypes WHERE ServiceableItemTypeCode = @SQCode)", new { SQCode = serviceableItemTypeCode });
                int rows = db.Execute("DELETE FROM tblWSServiceableItemTypes WHERE ServiceableItemTypeCode = @SQCode", new { SQCode = serviceableItemTypeCode });
                db.Commit();
                return rows;
            }
        }

        /// <summary>
        /// Adds the type, or edits the one of the id; its optional fields become the given ones
        /// (a field keeps its id, and the values items hold for it, while it stays on the list).
        /// </summary>
        public string SaveServiceableItemType(long serviceableItemTypeID, string serviceableItemTypeCode, string serviceableItemTypeDescription, bool isInactiveChecked, string currentUser, bool isEditForm, List<ServiceableItemTypeOptFieldsEntity> optFieldsList, decimal frequencyService)
        {
            var type = new { SQId = serviceableItemTypeID, SQCode = serviceableItemTypeCode, SQDesc = serviceableItemTypeDescription, SQInactive = isInactiveChecked, SQUser = currentUser, SQFrequency = frequencyService, SQNow = DateTime.Now };
            using (var db = Open(true))
            {
                long id = serviceableItemTypeID;
                if (isEditForm)
                    db.Execute("UPDATE tblWSServiceableItemTypes SET ServiceableItemTypeCode = @SQCode, ServiceableItemTypeDescription = @SQDesc, IsInactive = @SQInactive, FrequencyOfService = @SQFrequency, UpdatedBy = @SQUser, UpdatedDate = @SQNow WHERE ServiceableItemTypeId = @SQId", type);
                else
                {
                    db.Execute("INSERT INTO tblWSServiceableItemTypes (ServiceableItemTypeCode, ServiceableItemTypeDescription, IsInactive, FrequencyOfService, CreatedBy, CreatedDate) VALUES (@SQCode, @SQDesc, @SQInactive, @SQFrequency, @SQUser, @SQNow)", type);
                    id = db.Scalar<long>("SELECT ServiceableItemTypeId FROM tblWSServiceableItemTypes WHERE ServiceableItemTypeCode = @SQCode", type);
                }
                var fields = optFieldsList ?? new List<ServiceableItemTypeOptFieldsEntity>();
                var kept = fields.Where(f => f.FieldId > 0).Select(f => f.FieldId).ToList();
                foreach (long fieldId in db.Values<long>("SELECT FieldId FROM tblWSServiceableItemTypeOptFields WHERE ServiceableItemTypeId = @SQId", new { SQId = id }).Where(f => !kept.Contains((int)f)))
                {
                    db.Execute("DELETE FROM tblWSServiceableItemOptFieldValues WHERE FieldId = @SQFieldId", new { SQFieldId = fieldId });
                    db.Execute("DELETE FROM tblWSServiceableItemTypeOptFields WHERE FieldId = @SQFieldId", new { SQFieldId = fieldId });
                }
                int order = 0;
                foreach (var field in fields)
                {
                    var values = new { SQId = id, SQFieldId = field.FieldId, SQDesc = field.Description, SQType = field.FieldType, SQList = field.ItemList, SQMandatory = field.IsMandatory, SQOrder = ++order, SQNow = DateTime.Now };
                    if (field.FieldId > 0)
                        db.Execute("UPDATE tblWSServiceableItemTypeOptFields SET Description = @SQDesc, FieldType = @SQType, ItemList = @SQList, IsMandatory = @SQMandatory, DisplayOrder = @SQOrder, UpdatedDate = @SQNow WHERE FieldId = @SQFieldId", values);
                    else
                        db.Execute("INSERT INTO tblWSServiceableItemTypeOptFields (ServiceableItemTypeId, Description, FieldType, ItemList, IsMandatory, DisplayOrder, CreatedDate) VALUES (@SQId, @SQDesc, @SQType, @SQList, @SQMandatory, @SQOrder, @SQNow)", values);
                }
                db.Commit();
            }
            return Success;
        }

        /// <summary>How many serviceable items are of the type.</summary>
        public int GetCountOfServiceableItemTypeInUsed(long serviceableItemTypeId) => Scalar<int>("SELECT COUNT(*) FROM tblWSServiceableItems WHERE ServiceableItemTypeId = @SQId", new { SQId = serviceableItemTypeId });
    }

    public class ServiceableItemTypePickerService : ServiceBase
    {
        /// <summary>The active types, by code.</summary>
        public IEnumerable<ServiceableItemTypesEntity> GetServiceableItemTypeList() => Query<ServiceableItemTypesEntity>("SELECT * FROM tblWSServiceableItemTypes WHERE ISNULL(IsInactive, 0) = 0 ORDER BY ServiceableItemTypeCode");
    }

    /// <summary>The owners of serviceable items (tblWSOwners).</summary>
    public class OwnersService : ServiceBase
    {
        private const string Search = "(@SQSearch IS NULL OR @SQSearch = '' OR OwnerName LIKE '%' + @SQSearch + '%' OR OwnerDesc LIKE '%' + @SQSearch + '%')";

        public IEnumerable<OwnerEntity> GetAllOwners() => Query<OwnerEntity>("SELECT * FROM tblWSOwners ORDER BY OwnerName");

        /// <summary>One page (numbered from 1) of the owners whose name or description holds the search text.</summary>
        public IEnumerable<OwnerEntity> GetOwnersList(int PageSize, int PageIndex, string SearchText)
        {
            return Query<OwnerEntity>("SELECT * FROM tblWSOwners WHERE " + Search + " ORDER BY OwnerName OFFSET @SQSkip ROWS FETCH NEXT @SQTake ROWS ONLY",
                new { SQSearch = SearchText, SQSkip = Math.Max(PageIndex - 1, 0) * PageSize, SQTake = PageSize });
        }

        public int GetOwnersListCount(string SearchText) => Scalar<int>("SELECT COUNT(*) FROM tblWSOwners WHERE " + Search, new { SQSearch = SearchText });

        public void DeleteOwner(string ownername) => Execute("DELETE FROM tblWSOwners WHERE OwnerName = @SQOwnerName", new { SQOwnerName = ownername });

        public IEnumerable<CountryEntity> GetCountryList() => Query<CountryEntity>("SELECT * FROM tblCountries ORDER BY strDisplayName");

        public string GetCountryCode(string CountryDisplayName) => Scalar<string>("SELECT strCountryCode FROM tblCountries WHERE strDisplayName = @SQName", new { SQName = CountryDisplayName });

        /// <summary>Adds the owner, or writes it over the one named oldOwnername (which may be renamed).</summary>
        public void AddUpdateOwners(OwnerEntity owner, bool isEdit, string oldOwnername)
        {
            owner.DateUpdated = DateTime.Now;
            using (var db = Open(true))
            {
                if (isEdit && !string.IsNullOrEmpty(oldOwnername) && oldOwnername != owner.OwnerName)
                    db.Execute("UPDATE tblWSOwners SET OwnerName = @SQNew WHERE OwnerName = @SQOld", new { SQNew = owner.OwnerName, SQOld = oldOwnername });
                db.Upsert("tblWSOwners", "OwnerName", owner);
                db.Commit();
            }
        }
    }

    /// <summary>Job templates (tblWSJobTemplate) and their lines (tblWSJobTemplateDT).</summary>
    public class JobTemplateService : ServiceBase, IJobTemplateService
    {
        private const string LineColumns = "JobTemplateID, [LineNo], PartNumber, PartDesc, ItemType, Qty, Unit, Location, Price, Amount, LineDiscPerc, LineDiscAmt, LineDiscAmtF, Currency, IsForeign, CreatedBy, UpdatedBy, BuyoutCost";

        /// <summary>The highest template id given so far ("0" when there is none).</summary>
        public string GetLastJobTemplateID() => Scalar<long>("SELECT ISNULL(MAX(JobTemplateID), 0) FROM tblWSJobTemplate").ToString();

        public JobTemplateEntity GetJobTemplateFromID(long jobTemplateID) => Single<JobTemplateEntity>("SELECT * FROM tblWSJobTemplate WHERE JobTemplateID = @SQId", new { SQId = jobTemplateID });

        /// <summary>Adds the template (or writes over the one of its code) and replaces its lines with the given ones.</summary>
        public string SaveJobTemplate(JobTemplateEntity selectedJobTemplateEntity, ObservableCollection<JobTemplateDTEntity> jobTemplateDTEntity)
        {
            using (var db = Open(true))
            {
                long id = selectedJobTemplateEntity.JobTemplateID > 0 && db.Scalar<int>("SELECT COUNT(*) FROM tblWSJobTemplate WHERE JobTemplateID = @SQId", new { SQId = selectedJobTemplateEntity.JobTemplateID }) > 0
                    ? selectedJobTemplateEntity.JobTemplateID : db.Scalar<long>("SELECT ISNULL(MAX(JobTemplateID), 0) FROM tblWSJobTemplate WHERE JobTemplateCode = @SQCode", new { SQCode = selectedJobTemplateEntity.JobTemplateCode });
                if (id > 0)
                {
                    selectedJobTemplateEntity.JobTemplateID = id;
                    db.Upsert("tblWSJobTemplate", "JobTemplateID", selectedJobTemplateEntity);
                }
                else
                {
                    db.Insert("tblWSJobTemplate", selectedJobTemplateEntity, "JobTemplateID=");
                    id = db.Scalar<long>("SELECT MAX(JobTemplateID) FROM tblWSJobTemplate WHERE JobTemplateCode = @SQCode", new { SQCode = selectedJobTemplateEntity.JobTemplateCode });
                }
                db.Execute("DELETE FROM tblWSJobTemplateDT WHERE JobTemplateID = @SQId", new { SQId = id });
                foreach (var line in jobTemplateDTEntity ?? new ObservableCollection<JobTemplateDTEntity>())
                {
                    var fields = Fields(line, LineColumns.Replace("[LineNo]", "LineNo").Replace("JobTemplateID, ", ""));
                    fields["JobTemplateID"] = id;
                    db.Execute("INSERT INTO tblWSJobTemplateDT (" + LineColumns + ") VALUES (@" + LineColumns.Replace("[LineNo]", "LineNo").Replace(", ", ", @") + ")", fields);
                }
                db.Commit();
            }
            return Success;
        }

        /// <summary>Removes the template of the code with its lines.</summary>
        public string RemoveJobTemplate(string jobTemplateCode)
        {
            using (var db = Open(true))
            {
                db.Execute("DELETE FROM tblWSJobTemplateDT WHERE JobTemplateID IN (SELECT JobTemplateID FROM tblWSJobTemplate WHERE JobTemplateCode = @SQCode)", new { SQCode = jobTemplateCode });
                db.Execute("DELETE FROM tblWSJobTemplate WHERE JobTemplateCode = @SQCode", new { SQCode = jobTemplateCode });
                db.Commit();
            }
            return Success;
        }

        public InvEntity GetInventoryDetails(string partNumber) => Single<InvEntity>("SELECT * FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = partNumber });

        public IEnumerable<JobTemplateDTEntity> GetJobTemplateDTFromID(long jobTemplateID) => Query<JobTemplateDTEntity>("SELECT * FROM tblWSJobTemplateDT WHERE JobTemplateID = @SQId ORDER BY [LineNo]", new { SQId = jobTemplateID });

        /// <summary>The templates' codes.</summary>
        public IEnumerable<string> GetJobTemplateIDList() => Values<string>("SELECT JobTemplateCode FROM tblWSJobTemplate ORDER BY JobTemplateCode");

        public long GetJobTemplateIdFromCode(string jobTemplateCode) => Scalar<long>("SELECT ISNULL(MAX(JobTemplateID), 0) FROM tblWSJobTemplate WHERE JobTemplateCode = @SQCode", new { SQCode = jobTemplateCode });

        /// <summary>Whether a workshop document uses the template (it may then not be removed).</summary>
        public bool CheckJobTemplateExists(long jobTemplateID) => Scalar<int>("SELECT COUNT(*) FROM tblWSProcessDoc WHERE JobTemplateID = @SQId", new { SQId = jobTemplateID }) > 0;
    }
}

namespace Palladium.BusinessService.Workshop
{
    /// <summary>
    /// Serviceable items (tblWSServiceableItems), the values of their type's optional fields and
    /// their pictures; a new item takes the next number of tblWSLastIDs.lngSINumber.
    /// </summary>
    public class ServiceableItemsService : ServiceBase
    {
        private const string ItemColumns = "ServiceableItemCode, ServiceableItemName, ServiceableItemDescription, ServiceableItemTypeId, CustomerCode, OwnerCode, IsInternalAsset, AssetNumber, AssetServiceCostAccount, IsInactive, LastServiceDate, NextServiceDate, ShipTo, AddInfo, CreatedBy, CreatedDate";

        /// <summary>The workshop documents raised for the item, newest first.</summary>
        public IEnumerable<ServiceableItemHistoryEntity> GetServiceableItemHistory(string serviceableItemCode)
        {
            return Query<ServiceableItemHistoryEntity>("SELECT ProcessDocID AS JobNumber FROM tblWSProcessDoc WHERE ServiceableItemCode = @SQCode ORDER BY DocumentDate DESC, ProcessDocID DESC", new { SQCode = serviceableItemCode });
        }

        /// <summary>
        /// Adds the item (taking its number) or writes over the one of its code, stores its
        /// optional field values and moves the files attached under tempGuid onto its code; the
        /// item's code.
        /// </summary>
        public string SaveServiceableItem(ServiceableItemsEntity serviceableItemsEntity, ObservableCollection<ServiceableItemTypeOptFieldsEntity> serviceableItemOptFieldDetailsEntity, string currentUser, string tempGuid)
        {
            string code = serviceableItemsEntity.ServiceableItemCode;
            using (var db = Open(true))
            {
                var fields = Fields(serviceableItemsEntity, ItemColumns);
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblWSServiceableItems WHERE ServiceableItemCode = @SQCode", new { SQCode = code }) > 0)
                    db.Execute("UPDATE tblWSServiceableItems SET " + string.Join(", ", fields.Keys.Where(k => k != "ServiceableItemCode" && k != "CreatedBy" && k != "CreatedDate").Select(k => k + " = @" + k)) + " WHERE ServiceableItemCode = @ServiceableItemCode", fields);
                else
                {
                    fields["CreatedBy"] = currentUser;
                    fields["CreatedDate"] = fields["CreatedDate"] ?? DateTime.Now;
                    db.Execute("INSERT INTO tblWSServiceableItems (" + ItemColumns + ") VALUES (@" + ItemColumns.Replace(", ", ", @") + ")", fields);
                    if (db.Execute("UPDATE tblWSLastIDs SET lngSINumber = ISNULL(lngSINumber, 0) + 1") == 0)
                        db.Execute("INSERT INTO tblWSLastIDs (lngSINumber) VALUES (1)");
                }
                db.Execute("DELETE FROM tblWSServiceableItemOptFieldValues WHERE ServiceableItemCode = @SQCode", new { SQCode = code });
                foreach (var field in serviceableItemOptFieldDetailsEntity ?? new ObservableCollection<ServiceableItemTypeOptFieldsEntity>())
                    db.Execute("INSERT INTO tblWSServiceableItemOptFieldValues (ServiceableItemCode, FieldId, Value) VALUES (@SQCode, @SQFieldId, @SQValue)", new { SQCode = code, SQFieldId = field.FieldId, SQValue = field.Value });
                if (!string.IsNullOrEmpty(tempGuid))
                    db.Execute("UPDATE tblDocuments SET strDocumentNumber = @SQCode WHERE strDocumentNumber = @SQTempGuid", new { SQCode = code, SQTempGuid = tempGuid });
                db.Commit();
            }
            return code;
        }

        /// <summary>The code before (or after) the given one; empty at either end.</summary>
        public string NavigateServiceItemByNumber(WSTransactionType transactionType, string documentId, bool isPrevious)
        {
            return Scalar<string>(isPrevious ? "SELECT MAX(ServiceableItemCode) FROM tblWSServiceableItems WHERE ServiceableItemCode < @SQCode" : "SELECT MIN(ServiceableItemCode) FROM tblWSServiceableItems WHERE ServiceableItemCode > @SQCode",
                new { SQCode = documentId ?? "" }) ?? string.Empty;
        }

        /// <summary>The optional fields of the item's type, with the values the item holds for them.</summary>
        public IEnumerable<ServiceableItemTypeOptFieldsEntity> GetOptFieldsAndValueFromItemCode(string serviceableItemCode)
        {
            return Query<ServiceableItemTypeOptFieldsEntity>("SELECT F.*, V.Value FROM tblWSServiceableItems I INNER JOIN tblWSServiceableItemTypeOptFields F ON F.ServiceableItemTypeId = I.ServiceableItemTypeId " +
                "LEFT JOIN tblWSServiceableItemOptFieldValues V ON V.ServiceableItemCode = I.ServiceableItemCode AND V.FieldId = F.FieldId WHERE I.ServiceableItemCode = @SQCode ORDER BY F.DisplayOrder, F.FieldId", new { SQCode = serviceableItemCode });
        }

        public ServiceableItemsEntity GetServiceableItemsFromCode(string serviceableItemCode)
        {
            return Single<ServiceableItemsEntity>("SELECT I.*, T.ServiceableItemTypeCode FROM tblWSServiceableItems I LEFT JOIN tblWSServiceableItemTypes T ON T.ServiceableItemTypeId = I.ServiceableItemTypeId WHERE I.ServiceableItemCode = @SQCode", new { SQCode = serviceableItemCode });
        }

        /// <summary>Removes the item with its field values and pictures.</summary>
        public string DeleteServiceableItem(string serviceableItemCode)
        {
            using (var db = Open(true))
            {
                db.Execute("DELETE FROM tblWSServiceableItemOptFieldValues WHERE ServiceableItemCode = @SQCode", new { SQCode = serviceableItemCode });
                db.Execute("DELETE FROM tblWSServiceableItemImg WHERE ServiceableItemCode = @SQCode", new { SQCode = serviceableItemCode });
                db.Execute("DELETE FROM tblWSServiceableItems WHERE ServiceableItemCode = @SQCode", new { SQCode = serviceableItemCode });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Whether a workshop document was raised for the item (it may then not be removed).</summary>
        public bool CheckServiceableItemIsInUsed(string serviceableItemCode) => Scalar<int>("SELECT COUNT(*) FROM tblWSProcessDoc WHERE ServiceableItemCode = @SQCode", new { SQCode = serviceableItemCode }) > 0;

        public long GetMaxJobTemplateID() => Scalar<long>("SELECT ISNULL(MAX(JobTemplateID), 0) FROM tblWSJobTemplate");

        public IEnumerable<ServiceableItemImgEntity> GetServiceableItemImgListFromCode(string serviceableItemCode)
        {
            return Query<ServiceableItemImgEntity>("SELECT ImageID, ImageData, IsDefaultImage FROM tblWSServiceableItemImg WHERE ServiceableItemCode = @SQCode ORDER BY IsDefaultImage DESC, ImageID", new { SQCode = serviceableItemCode });
        }
    }
}

namespace Palladium.BusinessService.Workshop
{
    /// <summary>The workshop picker's lists: serviceable items, job templates and workshop documents (tblWSProcessDoc) by kind.</summary>
    public class WorkshopDocPickerService : ServiceBase
    {
        /// <summary>The items whose code or name holds the search text; the inactive ones too when all are asked for.</summary>
        public IEnumerable<ServiceableItemsEntity> GetServiceableItems(bool isAllItems, string searchText = "")
        {
            return Query<ServiceableItemsEntity>("SELECT I.*, T.ServiceableItemTypeCode FROM tblWSServiceableItems I LEFT JOIN tblWSServiceableItemTypes T ON T.ServiceableItemTypeId = I.ServiceableItemTypeId " +
                "WHERE (@SQAll = 1 OR ISNULL(I.IsInactive, 0) = 0) AND (@SQSearch IS NULL OR @SQSearch = '' OR I.ServiceableItemCode LIKE '%' + @SQSearch + '%' OR I.ServiceableItemName LIKE '%' + @SQSearch + '%') ORDER BY I.ServiceableItemCode",
                new { SQAll = isAllItems, SQSearch = searchText });
        }

        public IEnumerable<JobTemplateEntity> GetJobTemplates(bool isAllJobs) => Query<JobTemplateEntity>("SELECT * FROM tblWSJobTemplate WHERE @SQAll = 1 OR ISNULL(IsInactive, 0) = 0 ORDER BY JobTemplateCode", new { SQAll = isAllJobs });

        /// <summary>The active templates for the item's type.</summary>
        public IEnumerable<JobTemplateEntity> GetJobTemplatesByServiceableItemCode(string serviceableItemCode)
        {
            return Query<JobTemplateEntity>("SELECT J.* FROM tblWSJobTemplate J INNER JOIN tblWSServiceableItemTypes T ON T.ServiceableItemTypeCode = J.ServiceableItemTypeCode INNER JOIN tblWSServiceableItems I ON I.ServiceableItemTypeId = T.ServiceableItemTypeId " +
                "WHERE I.ServiceableItemCode = @SQCode AND ISNULL(J.IsInactive, 0) = 0 ORDER BY J.JobTemplateCode", new { SQCode = serviceableItemCode });
        }

        /// <summary>The documents of the kind (WSTransactionType); the cleared ones too when all are asked for, unless only open jobs are wanted.</summary>
        public IEnumerable<ProcessDocEntity> GetProcessDoc(int docType, bool isAllJobs, bool isFromOpenProcJob)
        {
            return Query<ProcessDocEntity>("SELECT * FROM tblWSProcessDoc WHERE DocType = @SQType AND ((@SQAll = 1 AND @SQOpenOnly = 0) OR ISNULL(Cleared, 0) = 0) ORDER BY ProcessDocID DESC",
                new { SQType = docType, SQAll = isAllJobs, SQOpenOnly = isFromOpenProcJob });
        }

        /// <summary>The invoice jobs (WSTransactionType.InvoiceJob) still open, or all of them.</summary>
        public IEnumerable<ProcessDocEntity> GetWSOpenInvoiceJobDoc(bool isAllJobs) => GetProcessDoc((int)WSTransactionType.InvoiceJob, isAllJobs, false);

        /// <summary>The stock issued to workshop jobs (tblManWIP against a workshop document), with the job's owner.</summary>
        public IEnumerable<WorkshopWIPEntity> GetWorkshopWIPData()
        {
            return Query<WorkshopWIPEntity>("SELECT W.strWIPDocID AS WIPDocID, W.dteJournalDate AS JournalDate, W.strJBDocID AS JBDocID, P.OwnerCode, W.lngJourID AS JourID FROM tblManWIP W INNER JOIN tblWSProcessDoc P ON P.ProcessDocID = W.strJBDocID ORDER BY W.strWIPDocID DESC");
        }
    }

    public class WorkshopScheduleService : ServiceBase
    {
        /// <summary>The technician's workshop documents in the job status.</summary>
        public IEnumerable<ProcessDocEntity> GetSelectedTechnicianData(string selectedTechnician, int jobStatus)
        {
            return Query<ProcessDocEntity>("SELECT * FROM tblWSProcessDoc WHERE Technician = @SQTechnician AND JobStatus = @SQStatus ORDER BY StartTime, ProcessDocID", new { SQTechnician = selectedTechnician, SQStatus = jobStatus });
        }
    }
}

namespace Palladium.BusinessService.Workshop
{
    /// <summary>The job template listing: the templates and item types to choose from, and the chosen templates' lines.</summary>
    public class JobTemplateListReportService : ServiceBase
    {
        /// <summary>The templates whose code or description matches the pattern (when searching); the inactive ones only when asked for.</summary>
        public IEnumerable<JobTemplateEntity> LoadJobTempleteList(bool isCheckedSearch, string searchText, bool isInactive)
        {
            return Query<JobTemplateEntity>("SELECT * FROM tblWSJobTemplate WHERE (@SQSearching = 0 OR JobTemplateCode LIKE @SQSearch OR JobTemplateDescription LIKE @SQSearch) AND (@SQInactive = 1 OR ISNULL(IsInactive, 0) = 0) ORDER BY JobTemplateCode",
                new { SQSearching = isCheckedSearch, SQSearch = searchText, SQInactive = isInactive });
        }

        public IEnumerable<ServiceableItemTypesEntity> LoadServiceableItemTypeList(bool isCheckedSearch, string searchText, bool isInactive)
        {
            return Query<ServiceableItemTypesEntity>("SELECT * FROM tblWSServiceableItemTypes WHERE (@SQSearching = 0 OR ServiceableItemTypeCode LIKE @SQSearch OR ServiceableItemTypeDescription LIKE @SQSearch) AND (@SQInactive = 1 OR ISNULL(IsInactive, 0) = 0) ORDER BY ServiceableItemTypeCode",
                new { SQSearching = isCheckedSearch, SQSearch = searchText, SQInactive = isInactive });
        }

        /// <summary>
        /// The lines of the templates chosen by id (comma list) and of those for the item types
        /// chosen by id; an empty list chooses none of its kind, both empty choose every template.
        /// The summary gives the templates without their lines.
        /// </summary>
        public IEnumerable<WSJobTemplateListingReportEntity> GetJobTemplateListReportData(string jobTemplateList, string serviceableItemTypeList, bool isSummary)
        {
            var templates = Ids(jobTemplateList);
            var types = Ids(serviceableItemTypeList);
            var fields = new Dictionary<string, object>();
            for (int i = 0; i < templates.Count; i++) fields["SQT" + i] = templates[i];
            for (int i = 0; i < types.Count; i++) fields["SQS" + i] = types[i];
            var choices = new List<string>();
            if (templates.Count > 0) choices.Add("J.JobTemplateID IN (" + string.Join(", ", templates.Select((t, i) => "@SQT" + i)) + ")");
            if (types.Count > 0) choices.Add("T.ServiceableItemTypeId IN (" + string.Join(", ", types.Select((t, i) => "@SQS" + i)) + ")");
            string where = choices.Count == 0 ? "" : " WHERE " + string.Join(" OR ", choices);
            string lines = isSummary ? "" : " LEFT JOIN tblWSJobTemplateDT D ON D.JobTemplateID = J.JobTemplateID";
            string lineColumns = isSummary ? "" : ", D.PartNumber, D.PartDesc, D.ItemType, D.Location, D.Qty";
            return Query<WSJobTemplateListingReportEntity>("SELECT J.JobTemplateCode, J.JobTemplateDescription, J.ServiceableItemTypeCode, T.ServiceableItemTypeDescription" + lineColumns +
                " FROM tblWSJobTemplate J LEFT JOIN tblWSServiceableItemTypes T ON T.ServiceableItemTypeCode = J.ServiceableItemTypeCode" + lines + where + " ORDER BY J.JobTemplateCode" + (isSummary ? "" : ", D.[LineNo]"), fields);
        }

        private static List<long> Ids(string list) => (list ?? "").Split(',').Select(s => s.Trim()).Where(s => s.Length > 0).Select(long.Parse).ToList();
    }
}

namespace Palladium.BusinessService.Workshop
{
    /// <summary>The job history report: the customers, owners and items to choose from, and the chosen ones' workshop documents.</summary>
    public class WSJobHistoryService : ServiceBase
    {
        /// <summary>The customers whose number or name matches the pattern (when searching); the inactive ones only when asked for.</summary>
        public IEnumerable<CustomerEntity> LoadCustomers(bool isCheckedSearch, string searchText, bool isInactive)
        {
            return Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc, strCustDesc AS Description FROM tblCustomers WHERE (@SQSearching = 0 OR strCustName LIKE @SQSearch OR strCustDesc LIKE @SQSearch) AND (@SQInactive = 1 OR ISNULL(bitInactive, 0) = 0) ORDER BY strCustName",
                new { SQSearching = isCheckedSearch, SQSearch = searchText, SQInactive = isInactive });
        }

        public IEnumerable<ServiceableItemsEntity> LoadServiceableItems(bool isCheckedSearch, string searchText, bool isInactive)
        {
            return Query<ServiceableItemsEntity>("SELECT * FROM tblWSServiceableItems WHERE (@SQSearching = 0 OR ServiceableItemCode LIKE @SQSearch OR ServiceableItemName LIKE @SQSearch) AND (@SQInactive = 1 OR ISNULL(IsInactive, 0) = 0) ORDER BY ServiceableItemCode",
                new { SQSearching = isCheckedSearch, SQSearch = searchText, SQInactive = isInactive });
        }

        public IEnumerable<OwnerEntity> LoadOwners(bool isCheckedSearch, string searchText, bool isInactive)
        {
            return Query<OwnerEntity>("SELECT * FROM tblWSOwners WHERE (@SQSearching = 0 OR OwnerName LIKE @SQSearch OR OwnerDesc LIKE @SQSearch) AND (@SQInactive = 1 OR ISNULL(Inactive, 0) = 0) ORDER BY OwnerName",
                new { SQSearching = isCheckedSearch, SQSearch = searchText, SQInactive = isInactive });
        }

        /// <summary>
        /// The workshop documents of the period for the chosen customers (or owners) and
        /// serviceable items (comma lists; an empty list chooses all), with their lines unless a
        /// summary is asked for.
        /// </summary>
        public IEnumerable<WSJobHistoryReportEntity> GetJobHistoryReportData(string customerOwnerList, string serviceableItemList, DateTime startDate, DateTime finishDate, bool isCheckedSummary, bool IsOwner = false)
        {
            var fields = new Dictionary<string, object> { ["SQStart"] = startDate.Date, ["SQEnd"] = finishDate.Date.AddDays(1) };
            string filter = In(fields, "SQC", IsOwner ? "P.OwnerCode" : "P.CustomerCode", customerOwnerList) + In(fields, "SQI", "P.ServiceableItemCode", serviceableItemList);
            string lines = isCheckedSummary ? "" : ", D.PartNumber, D.Qty, D.PartDesc, D.LineTotExc AS AmountExcl, D.LineTaxAmt AS Tax, D.LineTotInc AS AmountIncl";
            string join = isCheckedSummary ? "" : " LEFT JOIN tblWSProcessDocDT D ON D.ProcessDocID = P.ProcessDocID";
            return Query<WSJobHistoryReportEntity>("SELECT P.ProcessDocID AS JobNumber, P.JournalDate, P.ReferenceNumber AS Reference, P.AddInfo, P.Total, P.CustomerCode, C.strCustDesc AS CustomerDesc, P.OwnerCode AS OwnerName, O.OwnerDesc, " +
                "P.ServiceableItemName, I.ServiceableItemDescription, P.JobTemplateCode" + lines + " FROM tblWSProcessDoc P LEFT JOIN tblCustomers C ON C.strCustName = P.CustomerCode LEFT JOIN tblWSOwners O ON O.OwnerName = P.OwnerCode " +
                "LEFT JOIN tblWSServiceableItems I ON I.ServiceableItemCode = P.ServiceableItemCode" + join + " WHERE P.JournalDate >= @SQStart AND P.JournalDate < @SQEnd" + filter + " ORDER BY P.ProcessDocID" + (isCheckedSummary ? "" : ", D.[LineNo]"), fields);
        }

        // " AND column IN (@p0, …)" for the names in the comma list; nothing for an empty list.
        private static string In(Dictionary<string, object> fields, string prefix, string column, string list)
        {
            var names = (list ?? "").Split(',').Select(s => s.Trim()).Where(s => s.Length > 0).ToList();
            if (names.Count == 0) return "";
            for (int i = 0; i < names.Count; i++) fields[prefix + i] = names[i];
            return " AND " + column + " IN (" + string.Join(", ", names.Select((n, i) => "@" + prefix + i)) + ")";
        }
    }
}

namespace Palladium.BusinessService.Workshop
{
    /// <summary>
    /// The workshop work-in-progress report: what may be chosen (items by the filter's kind,
    /// technicians, jobs) and the stock issued to the jobs (tblManWIP and tblManWIPCompInv against
    /// tblWSProcessDoc).
    /// </summary>
    public class WSWorkInProgressReportService : ServiceBase
    {
        // tblInv.intType of each kind of item the filter offers (FilterItemsEnum Items, Service, Buyout).
        private static string ItemType(FilterItemsEnum filter) => filter == FilterItemsEnum.Items ? "1" : filter == FilterItemsEnum.Service ? "4" : filter == FilterItemsEnum.Buyout ? "11" : null;

        /// <summary>The codes of the filter's kind (categories the user may see, account sets, items of a type, all items, assets) holding the search text.</summary>
        public IEnumerable<InventoryFilterReportEntity> LoadItems(string searchText, bool isInactive, FilterItemsEnum filter, string userName)
        {
            string sql;
            switch (filter)
            {
                case FilterItemsEnum.Category:
                    sql = "SELECT C.strCategory AS Code FROM tblInvCat C WHERE (@SQInactive = 1 OR ISNULL(C.bitInactive, 0) = 0) AND C.strCategory LIKE @SQSearch AND (NOT EXISTS (SELECT 1 FROM tblInvCatSec S WHERE S.strCategory = C.strCategory) OR EXISTS (SELECT 1 FROM tblInvCatSec S WHERE S.strCategory = C.strCategory AND S.strUserName = @SQUser)) ORDER BY C.strCategory";
                    break;
                case FilterItemsEnum.AccountSets:
                    sql = "SELECT strAcctSet AS Code FROM tblAccountSets WHERE (@SQInactive = 1 OR ISNULL(blnInactive, 0) = 0) AND strAcctSet LIKE @SQSearch ORDER BY strAcctSet";
                    break;
                case FilterItemsEnum.Asset:
                    sql = "SELECT strAssetCode AS Code FROM tblAssets WHERE strAssetCode LIKE @SQSearch ORDER BY strAssetCode";
                    break;
                default:
                    string type = ItemType(filter);
                    sql = "SELECT strPartNumber AS Code FROM tblInv WHERE (@SQInactive = 1 OR ISNULL(bitInactive, 0) = 0) AND strPartNumber LIKE @SQSearch" + (type == null ? "" : " AND intType = " + type) + " ORDER BY strPartNumber";
                    break;
            }
            return Query<InventoryFilterReportEntity>(sql, new { SQInactive = isInactive, SQSearch = "%" + (searchText ?? "") + "%", SQUser = userName });
        }

        /// <summary>The workshop technicians (sales persons marked so) matching the pattern when searching.</summary>
        public IEnumerable<SalesPersonEntity> LoadTechnicians(bool isCheckedSearch, string searchText, bool isInactive)
        {
            return Query<SalesPersonEntity>("SELECT strSalesName, bitInactive FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 1 AND (@SQSearching = 0 OR strSalesName LIKE @SQSearch) AND (@SQInactive = 1 OR ISNULL(bitInactive, 0) = 0) ORDER BY strSalesName",
                new { SQSearching = isCheckedSearch, SQSearch = searchText, SQInactive = isInactive });
        }

        /// <summary>The workshop jobs (WSTransactionType.ProcessJob) matching the pattern when searching.</summary>
        public IEnumerable<ProcessDocEntity> LoadJobs(bool isCheckedSearch, string searchText)
        {
            return Query<ProcessDocEntity>("SELECT * FROM tblWSProcessDoc WHERE DocType = @SQType AND (@SQSearching = 0 OR ProcessDocID LIKE @SQSearch) ORDER BY ProcessDocID",
                new { SQType = (int)WSTransactionType.ProcessJob, SQSearching = isCheckedSearch, SQSearch = searchText });
        }

        /// <summary>
        /// The stock issued to workshop jobs in the period, for the chosen items (of the filter's
        /// kind), customers (or owners), technicians ("- None -" for jobs without one) and jobs;
        /// an empty list chooses all. The summary adds up each job's issues per item.
        /// </summary>
        public IEnumerable<WorkshopWIPReportEntity> GetWSWorkInprogressReportData(string itemList, string customerOwnerList, string technicianList, string jobList, bool isSummary, DateTime startDate, DateTime finishDate, FilterItemsEnum filter, bool IsOwner)
        {
            var fields = new Dictionary<string, object> { ["SQStart"] = startDate.Date, ["SQEnd"] = finishDate.Date.AddDays(1) };
            string itemColumn = filter == FilterItemsEnum.Category ? "I.strCategory" : filter == FilterItemsEnum.AccountSets ? "(SELECT TOP 1 X.strAcctSet FROM tblInvExt X WHERE X.strPartNumber = C.strPartNumber AND X.strLocName = C.strLocation)" : "C.strPartNumber";
            string filterSql = In(fields, "SQI", itemColumn, itemList) + In(fields, "SQC", IsOwner ? "P.OwnerCode" : "P.CustomerCode", customerOwnerList)
                + In(fields, "SQT", "ISNULL(NULLIF(P.Technician, ''), '- None -')", technicianList) + In(fields, "SQJ", "P.ProcessDocID", jobList);
            string jobQty = "ISNULL((SELECT SUM(D.JobQty) FROM tblWSProcessDocDT D WHERE D.ProcessDocID = P.ProcessDocID AND D.PartNumber = C.strPartNumber), 0)";
            string from = " FROM tblManWIP W INNER JOIN tblManWIPCompInv C ON C.strWIPDocID = W.strWIPDocID INNER JOIN tblWSProcessDoc P ON P.ProcessDocID = W.strJBDocID LEFT JOIN tblInv I ON I.strPartNumber = C.strPartNumber" +
                " WHERE W.dteJournalDate >= @SQStart AND W.dteJournalDate < @SQEnd" + filterSql;
            string sql = isSummary
                ? "SELECT P.ProcessDocID AS JobNumber, C.strPartNumber AS PartNumber, MIN(C.strDesc) AS Description, MIN(CAST(C.intType AS int)) AS Type, MIN(" + jobQty + ") AS JobQty, SUM(ISNULL(C.decPostQty, 0)) AS IssuedQty, SUM(ISNULL(C.decPostAmount, 0)) AS IssuedAmount" + from + " GROUP BY P.ProcessDocID, C.strPartNumber ORDER BY P.ProcessDocID, C.strPartNumber"
                : "SELECT W.dteJournalDate AS JournalDate, P.ProcessDocID AS JobNumber, W.strWIPDocID AS WIPNumber, C.strPartNumber AS PartNumber, C.strDesc AS Description, CAST(C.intType AS int) AS Type, " + jobQty + " AS JobQty, ISNULL(C.decPostQty, 0) AS IssuedQty, ISNULL(C.decPostAmount, 0) AS IssuedAmount" + from + " ORDER BY P.ProcessDocID, W.strWIPDocID, C.intLineNo";
            return Query<WorkshopWIPReportEntity>(sql, fields);
        }

        // " AND column IN (@p0, …)" for the names in the comma list; nothing for an empty list.
        private static string In(Dictionary<string, object> fields, string prefix, string column, string list)
        {
            var names = (list ?? "").Split(',').Select(s => s.Trim()).Where(s => s.Length > 0).ToList();
            if (names.Count == 0) return "";
            for (int i = 0; i < names.Count; i++) fields[prefix + i] = names[i];
            return " AND " + column + " IN (" + string.Join(", ", names.Select((n, i) => "@" + prefix + i)) + ")";
        }
    }
}
