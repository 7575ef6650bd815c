/*
 * Reads, rewrites and deletes the project allocation lines of one document, keyed by document type
 * and number, and lists a project's stages. Saved lines are numbered by RecordProjectAllocation,
 * and the read returns them in that numbered order.
 */
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>A document's project allocations (tblProjectAllocations) and the projects' stages.</summary>
    public class ProjectAllocationService : ServiceBase
    {
        /// <summary>
        /// Handed to Query with the allocation read and holds only the strDepartment=Department
        /// pairing. The other three columns are not listed in it.
        /// </summary>
        private const string Map = "strDepartment=Department";

        /// <summary>Whether inactive projects may be posted to (tblCoOpts.bitProjAllowPostInactive).</summary>
        public bool GetProjAllowPostInactive() => Scalar<bool>("SELECT TOP 1 ISNULL(bitProjAllowPostInactive, 0) FROM tblCoOpts");

        public IEnumerable<ProjectAllocationEntity> GetAllProjectAllocations(byte documentType, string documentNumber)
        {
            // Sorting by intLineNo returns the allocations in the order RecordProjectAllocation
            // last received them.
            return Query<ProjectAllocationEntity>("SELECT strProjNumber, strStage, strDepartment, strPartNumber FROM tblProjectAllocations WHERE intDocType = @SQintDocType AND strDocNumber = @SQstrDocNumber ORDER BY intLineNo",
                new { SQintDocType = documentType, SQstrDocNumber = documentNumber }, Map);
        }

        /// <summary>Replaces the document's allocations with the given ones, in their order.</summary>
        public string RecordProjectAllocation(List<ProjectAllocationEntity> projectAllocationData, byte documentType, string documentNumber)
        {
            // The delete and every insert run on this one connection and are committed only after
            // the loop.
            using (var db = Open(true))
            {
                // Deleting first means a shorter list leaves no old lines behind. An empty list
                // leaves the document with no allocations.
                db.Execute("DELETE FROM tblProjectAllocations WHERE intDocType = @SQintDocType AND strDocNumber = @SQstrDocNumber", new { SQintDocType = documentType, SQstrDocNumber = documentNumber });
                // Line numbers restart for every save and are pre-incremented: three allocations
                // get intLineNo 1, 2 and 3.
                int line = 0;
                foreach (var allocation in projectAllocationData)
                    db.Execute("INSERT INTO tblProjectAllocations (intDocType, strDocNumber, intLineNo, strProjNumber, strStage, strDepartment, strPartNumber) VALUES (@SQintDocType, @SQstrDocNumber, @SQintLineNo, @SQstrProjNumber, @SQstrStage, @SQstrDepartment, @SQstrPartNumber)",
                        new { SQintDocType = documentType, SQstrDocNumber = documentNumber, SQintLineNo = ++line, SQstrProjNumber = allocation.ProjNumber, SQstrStage = allocation.Stage, SQstrDepartment = allocation.Department, SQstrPartNumber = allocation.PartNumber });
                // If an insert throws, this Commit is never reached.
                db.Commit();
            }
            // Success is returned however many allocations were written, including none.
            return Success;
        }

        /// <summary>The number of allocations removed.</summary>
        public int DeleteProjectAllocation(byte documentType, string documentNumber) => Execute("DELETE FROM tblProjectAllocations WHERE intDocType = @SQintDocType AND strDocNumber = @SQstrDocNumber", new { SQintDocType = documentType, SQstrDocNumber = documentNumber });

        /// <summary>
        /// Stage names come back in alphabetical order.
        /// </summary>
        public IEnumerable<string> GetProjectAllocationStage(string projectNumber) => Values<string>("SELECT strStage FROM tblProjectsStages WHERE strProjNumber = @SQstrProjNumber ORDER BY strStage", new { SQstrProjNumber = projectNumber });
    }
}
