/*
 * Loads a custom report template and the data around one billing run into a model state, where the
 * report builder reads them later. LoadReportTemplate reads both GUIDs from the hash table and
 * stamps the template with this run's date and number. It then builds the section and element tree
 * and fills a DataSet with one table per source through AddTable. It also computes the run totals
 * and the user value, all through one database object, and stores the three results at the end.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Unique.Framework.Billing.Dynamic.Model;
using Unique.Lib.Model.Display;
using Unique.Utilities;
using ElementDTO = Unique.DTO.Table.DynamicBillingCustomReportElement.DTOBasic;
using FileInfoDTO = Unique.DTO.Table.DynamicBillingCustomReportFileInfo.DTOBasic;
using MainDTO = Unique.DTO.Table.DynamicBillingCustomReportMain.DTOBasic;
using SectionDTO = Unique.DTO.Table.DynamicBillingCustomReportSection.DTOBasic;

namespace Unique.Framework.Billing.Dynamic.Report
{
    /// <summary>
    /// The billing run report templates ("BillingRun.SELECT.ReportTemplate").
    /// </summary>
    public static class StandardActions
    {
        /// <summary>
        /// Loads the custom report template in DynamicBillingCustomReportMainGUID for the billing run
        /// in GUID and counts the run on the template (Last_Run_Number starts again at 1 each day).
        /// The model state then holds, for CustomReportModelStateHelper: "ReportModel" (the template's
        /// files, sections and elements by position), "DataSet" (the run's single-record sources: the
        /// template, fiscal year, billing period, billing run, its billed invoices, their currencies
        /// and vendors, each table under its own name) and "SpecialValues" (the run's totals and the
        /// current user's EDIPI, by data source name).
        /// </summary>
        public static void LoadReportTemplate(ModelState p_modelState)
        {
            // The template's GUID is read under the section schema's foreign-key field name and
            // the run's under "GUID", so the caller must set both keys.
            Guid reportGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable[Unique.DTO.Table.DynamicBillingCustomReportSection.SchemaDef.FdDynamicBillingCustomReportMainGUID]);
            Guid runGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable["GUID"]);
            var model = new CustomReportModel();
            var data = new DataSet("ReportTemplate");
            var special = new Dictionary<string, object>();

            using (var db = new CairsSqlServerDB())
            {
                MainDTO main = db.FirstOrDefault<MainDTO>("SELECT * FROM DynamicBillingCustomReportMain WHERE GUID = @0", reportGuid);
                if (main == null)
                    throw new UniqueException("The report template was not found.");
                DateTime now = DateTime.Now;
                // If the last run was today as number 3, this run is 4. If the last run was
                // yesterday, or there is no run date, this run is 1. A null number with today's
                // date also gives 1.
                int runNumber = main.LastRunDateandTime.HasValue && main.LastRunDateandTime.Value.Date == now.Date ? (main.LastRunNumber ?? 0) + 1 : 1;
                db.Execute("UPDATE DynamicBillingCustomReportMain SET Last_Run_Date_and_Time = @0, Last_Run_Number = @1 WHERE GUID = @2", now, runNumber, reportGuid);
                // This keeps the in-memory record in step with the row just updated.
                main.LastRunDateandTime = now;
                main.LastRunNumber = runNumber;
                model.Main = main;

                model.DTOFileList.AddRange(db.Fetch<FileInfoDTO>("SELECT * FROM DynamicBillingCustomReportFileInfo WHERE DynamicBillingCustomReportMainGUID = @0 ORDER BY Position", reportGuid));
                // The elements of every section come from one query ordered by position and are
                // then shared out, so each section keeps its elements in position order.
                List<ElementDTO> elements = db.Fetch<ElementDTO>("SELECT e.* FROM DynamicBillingCustomReportElement e INNER JOIN DynamicBillingCustomReportSection s ON s.GUID = e.DynamicBillingCustomReportSectionGUID WHERE s.DynamicBillingCustomReportMainGUID = @0 ORDER BY e.Position", reportGuid);
                foreach (SectionDTO dto in db.Fetch<SectionDTO>("SELECT * FROM DynamicBillingCustomReportSection WHERE DynamicBillingCustomReportMainGUID = @0 ORDER BY Position", reportGuid))
                {
                    var section = new CustomReportSection { Data = dto };
                    // Each section scans the whole element list. An element whose section GUID
                    // matches no loaded section is never added.
                    foreach (ElementDTO element in elements)
                        if (element.DynamicBillingCustomReportSectionGUID == dto.GUID)
                            section.Elements.Add(new CustomReportElement { Data = element });
                    model.Sections.Add(section);
                }

                // {0} is filled with an invoice column, giving a subquery of that column over the
                // run's invoices. It picks the currencies and vendors those invoices reference.
                const string invoices = "SELECT i.{0} FROM BillingPeriodInvoice i WHERE i.BillingRunGUID = @0";
                // Each table gets the name the data source items look it up by. This one is read
                // after the UPDATE, so it already carries this run's stamp and number.
                AddTable(db, data, "DynamicBillingCustomReportMain", "SELECT * FROM DynamicBillingCustomReportMain WHERE GUID = @0", reportGuid);
                AddTable(db, data, "BillingPeriodRun", "SELECT * FROM BillingPeriodRun WHERE GUID = @0", runGuid);
                AddTable(db, data, "BillingPeriod", "SELECT p.* FROM BillingPeriod p INNER JOIN BillingPeriodRun r ON r.BillingPeriodGUID = p.GUID WHERE r.GUID = @0", runGuid);
                AddTable(db, data, "BillingFiscalYear", "SELECT f.* FROM BillingFiscalYear f INNER JOIN BillingPeriod p ON p.FiscalYearGUID = f.GUID INNER JOIN BillingPeriodRun r ON r.BillingPeriodGUID = p.GUID WHERE r.GUID = @0", runGuid);
                AddTable(db, data, "BillingPeriodInvoice", "SELECT * FROM BillingPeriodInvoice WHERE BillingRunGUID = @0", runGuid);
                AddTable(db, data, "CurrencyExchangeRateMain", "SELECT * FROM CurrencyExchangeRateMain WHERE GUID IN (" + string.Format(invoices, "CurrencyExchangeRateMainGUID") + ")", runGuid);
                AddTable(db, data, "Vendor", "SELECT * FROM Vendor WHERE GUID IN (" + string.Format(invoices, "VendorGUID") + ")", runGuid);

                // SUM over no rows gives NULL, read as a null decimal and turned into 0, so every
                // total exists even for a run with no rows. The action type is passed as a byte.
                special["Totals: Cost Transfer Charge"] = db.ExecuteScalar<decimal?>("SELECT SUM(Total_Amount) FROM BillingPeriodAggregate WHERE BillingRunGUID = @0 AND Billing_Action_Type = @1", runGuid, (byte)Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.Cost_Transfer_Charge) ?? 0m;
                special["Totals: Cost Transfer Refund"] = db.ExecuteScalar<decimal?>("SELECT SUM(Total_Amount) FROM BillingPeriodAggregate WHERE BillingRunGUID = @0 AND Billing_Action_Type = @1", runGuid, (byte)Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.Cost_Transfer_Refund) ?? 0m;
                // Positive pending charges make the charge total and negative ones the refund
                // total. Zero amounts fall in neither.
                special["Totals: FV50 Charge"] = db.ExecuteScalar<decimal?>("SELECT SUM(Pending_Account_Charges) FROM BillingPeriodFV50 WHERE BillingRunGUID = @0 AND Pending_Account_Charges > 0", runGuid) ?? 0m;
                special["Totals: FV50 Refund"] = db.ExecuteScalar<decimal?>("SELECT SUM(Pending_Account_Charges) FROM BillingPeriodFV50 WHERE BillingRunGUID = @0 AND Pending_Account_Charges < 0", runGuid) ?? 0m;
                string userName = Unique.Framework.Security.Data.UserCache.CurrentUser?.UserName;
                // The value is null when there is no current user name; otherwise it is whatever
                // the scalar query returns for that user.
                special["Current User: EDIPI"] = string.IsNullOrEmpty(userName) ? null : db.ExecuteScalar<string>("SELECT EDIPI FROM UserCertificate WHERE UserName = @0", userName);
            }

            // These keys match what CustomReportModelStateHelper reads in its constructor, which
            // substitutes empty objects for any key that is missing.
            p_modelState.HashTable["ReportModel"] = model;
            p_modelState.HashTable["DataSet"] = data;
            p_modelState.HashTable["SpecialValues"] = special;
        }

        private static void AddTable(CairsSqlServerDB db, DataSet data, string tableName, string sql, params object[] args)
        {
            // The shared connection supplies db.Connection for the raw command. The finally block
            // closes it even when the query or the load throws.
            db.OpenSharedConnection();
            try
            {
                using (var command = db.CreateCommand(db.Connection, CommandType.Text, sql, args))
                using (IDataReader reader = command.ExecuteReader())
                {
                    var table = new DataTable(tableName);
                    // DataTable.Load takes its columns from the reader's schema, so each table has
                    // exactly the columns its query returns.
                    table.Load(reader);
                    data.Tables.Add(table);
                }
            }
            finally
            {
                db.CloseSharedConnection();
            }
        }
    }
}
