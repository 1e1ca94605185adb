/*
 * Exports one customer code's funding rows to an .xlsx workbook held in memory, with a single
 * sheet. It queries the funding view for rows whose GUID column equals the given GUID. It writes
 * the reader's column names as a header row and each record as a data row. It then returns the
 * saved workbook's bytes and rewrites the caller's file name.
 */
using System;
using System.Data;
using System.Data.Common;
using System.IO;
using Unique.DataFile.XLSX.Export;
using FundingSchema = Unique.DTO.View.CustomerCodeFunding.SchemaDef;

namespace Unique.Framework.Billing.Dynamic.Report
{
    /// <summary>
    /// The funding report a customer code's funding request carries (018 CustomerCodeNoticeMain): the
    /// code's funded programs and allotments (view CustomerCodeFunding) as one .xlsx sheet.
    /// </summary>
    public static class BuildExcelReport
    {
        /// <summary>The workbook's bytes; fileName gets the .xlsx extension.</summary>
        public static byte[] ExportDynamicFundingData(Unique.Framework.Security.Model.UserPrivileges p_user, Guid customerCodeGuid, ref string fileName)
        {
            var daoManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(null);
            var cb = daoManager.CreateCommandBuilder();
            // The view name is a schema constant. The caller's GUID goes in only as a typed
            // parameter through AddSQLExpression, which follows the raw "WHERE ".
            cb.AddRawSQLText("SELECT * FROM [" + FundingSchema.TableOrViewName + "] WHERE ");
            cb.AddSQLExpression(FundingSchema.FdGUID, "=", customerCodeGuid, DbType.Guid);
            var document = new Document();
            WorkSheet sheet = document.AddSheet("Funding", null);
            using (DbCommand cmd = cb.BuildDbCommand(true))
            using (DbDataReader reader = daoManager.ExecutionManager.ExecuteReader(cmd))
            {
                // The headers come from the reader, so the sheet's columns follow the view's
                // columns in the view's order.
                for (int i = 0; i < reader.FieldCount; i++) sheet.AddCell(reader.GetName(i), CellStyles.Header);
                sheet.FinishRow();
                while (reader.Read())
                {
                    for (int i = 0; i < reader.FieldCount; i++) sheet.AddCellValue(reader.GetValue(i), CellStyles.Data);
                    sheet.FinishRow();
                }
            }
            // A null or empty name becomes "Funding.xlsx", and any extension is replaced:
            // "Codes.csv" becomes "Codes.xlsx".
            fileName = Path.ChangeExtension(string.IsNullOrEmpty(fileName) ? "Funding" : fileName, ".xlsx");
            using (var stream = new MemoryStream())
            {
                document.Save(stream);
                return stream.ToArray();
            }
        }
    }
}
