/*
 * InsertNew reads the first approval row, inserts the approval, then inserts one association per
 * package row, and writes the approval's GUID into the ModelState last. GetNewRMStatusDTO reads
 * that entry, so it has to run after InsertNew on the same ModelState.
 */
using System;
using System.Data;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// A resource manager's approval of a project's packages (018 WorkOrderProjectResourceApproval's
    /// insert): the approval row the client filled (the WorkProjectRMApproval table of "DataSet"), tied
    /// to each package of "SecondaryDataset" (a "GUID" column); the new approval's GUID is returned
    /// under "RMApprovalGUID".
    /// </summary>
    public partial class WorkProjectRMApproval
    {
        /// <summary>
        /// A const is copied into every caller at compile time, so changing this key needs callers
        /// in other assemblies rebuilt.
        /// </summary>
        public const string NewApprovalKey = "RMApprovalGUID";

        public static void InsertNew(ModelState p_modelState)
        {
            DataSet ds = (DataSet)p_modelState.HashTable["DataSet"];
            // Falls back to the first table when none is named WorkProjectRMApproval. Only row 0
            // is read, so an empty table throws on the next line.
            DataTable table = ds.Tables.Contains("WorkProjectRMApproval") ? ds.Tables["WorkProjectRMApproval"] : ds.Tables[0];
            DataRow row = table.Rows[0];

            WorkProjectRMApproval approval = new WorkProjectRMApproval();
            Guid given = GuidHelper.ObjectToGuid(Value(row, "GUID"));
            // A value that converts to Guid.Empty keeps the fresh GUID the constructor made.
            if (given != Guid.Empty) approval.GUID = given;
            approval.WorkOrderProjectGUID = GuidHelper.ObjectToGuid(Value(row, "WorkOrderProjectGUID"));
            Guid manager = GuidHelper.ObjectToGuid(Value(row, "ResourceManagerGUID"));
            approval.ResourceManagerGUID = manager == Guid.Empty ? (Guid?)null : manager;
            object reviewDate = Value(row, "Review_Date");
            approval.Review_Date = reviewDate == null ? (DateTime?)null : Convert.ToDateTime(reviewDate);
            // A missing or DBNull status becomes 0 through the ?? operator; 2 stays 2, while 300
            // makes Convert.ToByte throw OverflowException.
            approval.Approval_Status = Convert.ToByte(Value(row, "Approval_Status") ?? 0);
            approval.Notes = Value(row, "Notes") as string;
            approval.Insert();

            // A missing entry, one that is not a DataSet, or a DataSet with no tables simply adds
            // no associations.
            DataSet packages = p_modelState.HashTable["SecondaryDataset"] as DataSet;
            if (packages != null && packages.Tables.Count > 0)
            {
                foreach (DataRow package in packages.Tables[0].Rows)
                {
                    WorkProjectRMApprovalAssoc assoc = new WorkProjectRMApprovalAssoc();
                    assoc.WorkPackageGUID = GuidHelper.ObjectToGuid(package["GUID"]);
                    assoc.RMApprovalGUID = approval.GUID;
                    assoc.Insert();
                }
            }
            p_modelState.HashTable[NewApprovalKey] = approval.GUID;
        }

        /// <summary>
        /// The approval InsertNew saved, as the table's DTO (its status and project).
        /// </summary>
        public static Unique.DTO.Table.WorkProjectRMApproval.DTOBasic GetNewRMStatusDTO(ModelState p_modelState)
        {
            return CommonQuery<Unique.DTO.Table.WorkProjectRMApproval.DTOBasic>.Single(GuidHelper.ObjectToGuid(p_modelState.HashTable[NewApprovalKey]));
        }

        private static object Value(DataRow row, string column)
        {
            // Checking the column first avoids the ArgumentException that a missing name would
            // raise. DBNull is turned into null so that callers can test with == null and ??.
            if (!row.Table.Columns.Contains(column) || row[column] == DBNull.Value) return null;
            return row[column];
        }
    }
}
