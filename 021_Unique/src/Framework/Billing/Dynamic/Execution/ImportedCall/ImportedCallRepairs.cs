/*
 * Two CES repairs on imported billing data. Each runs inside one database transaction and then
 * logs its counts. The first groups the imported calls and inserts one imported charge per group.
 * It then inserts one transfer per call pointing at that charge and deletes the call. The second
 * fixes transfers whose OriginalChargeGUID matches no charge, either by relinking them or by
 * deleting them. It then gives each charge left without a transfer a transfer built from the
 * charge itself.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.CESService;
using Unique.Lib.Model.Display;
using CallDTO = Unique.DTO.Table.BillingPeriodImportedCalls.DTOBasic;
using ChargeDTO = Unique.DTO.Table.BillingPeriodImportedCharges.DTOBasic;
using NotificationLevel = Unique.DTO.Table.ServiceManagerLogging.NotificationLevel;

namespace Unique.Framework.Billing.Dynamic.Execution.ImportedCall
{
    /// <summary>
    /// The CES repair "Summarize Calls and Move to Charge and Transfer tables": the imported calls of
    /// each number (per billing run, vendor invoice and import file) become one imported charge of
    /// the number, costing the sum of the calls, and one imported transfer per call that keeps the
    /// call's detail and points at that charge (OriginalChargeGUID); the calls moved are deleted.
    /// </summary>
    public class ConvertImportCallsToImportChargeAndTransfer
    {
        public static void Convert(ServiceLogHelper log)
        {
            // These counts are used only in the closing log message.
            int charges = 0, transfers = 0;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            using (var transaction = db.GetTransaction())
            {
                // All calls are loaded at once, oldest first. GroupBy keeps that order within each
                // group, so the group's First is its earliest call.
                List<CallDTO> calls = db.Fetch<CallDTO>("SELECT * FROM BillingPeriodImportedCalls ORDER BY Call_Date_and_Time");
                // All six key fields must match for calls to share a charge. For example, calls of
                // the same extension but a different customer code or billing account produce
                // separate charges.
                foreach (var number in calls.GroupBy(c => new { c.BillingRunGUID, c.VendorInvoiceGUID, c.VendorImportFileGUID, c.Extension, c.CustomerCodeGUID, c.BillingAccountGUID }))
                {
                    CallDTO first = number.First();
                    Guid chargeGuid = Guid.NewGuid();
                    // Call_Type is kept only when every call in the group agrees. A mix such as
                    // "Local" and "LD" gives null.
                    string callType = number.All(c => c.CallType == first.CallType) ? first.CallType : null;
                    // Missing foreign costs count as 0 once any call has one: 2.00, null and 3.00
                    // give 5.00. When no call has a foreign cost the charge gets null, not 0.
                    decimal? foreignCost = number.Any(c => c.ForeignCurrencyCost.HasValue) ? number.Sum(c => c.ForeignCurrencyCost ?? 0) : (decimal?)null;
                    // The charge copies the descriptive fields of the group's first call and takes
                    // Item_Number_or_Name from its Extension. Cost is the sum of the calls and
                    // Quantity is their count, e.g. calls of 1.50, 2.00 and 0.25 give Cost 3.75
                    // and Quantity 3. The @n parameters are positional, so a column added to the
                    // list needs its argument at the same position.
                    db.Execute("INSERT INTO BillingPeriodImportedCharges (GUID, BillingRunGUID, VendorInvoiceGUID, VendorImportFileGUID, OriginalCallChargeGUID, " +
                        "Item_Number_or_Name, Item_Type, ChargeType, BillingActionType, Call_Type, Cost, Foreign_Currency_Cost, Quantity, Charge_Date_and_Time, " +
                        "Account_Number, BillingAccountGUID, Customer_Code, CustomerCodeGUID, Customer_Number, Commercial_Number, Invoice_Number, Invoice_Date, " +
                        "Vendor_Name, VendorGUID, Organization_Name, OrganizationGUID, Organization_Path, Site, SiteGUID, Subscriber_Name, SubscriberGUID, " +
                        "Funded_Program, BillingFundedProgramGUID, FundedAccountAssocGUID, Is_Mission_Funded, Tariff, Type_Of_Service_ID, TypeOfServiceGUID, " +
                        "Billing_Currency, Exchange_Rate, Exchange_Rate_Type, ExchangeRateTypeGUID, CurrencyExchangeRateMainGUID, CurrencyExchangeRateDetailGUID, " +
                        "Transaction_Number, RebilledBillingRunGUID) VALUES (@0, @1, @2, @3, @4, @5, @6, @7, @8, @9, @10, @11, @12, @13, @14, @15, @16, @17, @18, " +
                        "@19, @20, @21, @22, @23, @24, @25, @26, @27, @28, @29, @30, @31, @32, @33, @34, @35, @36, @37, @38, @39, @40, @41, @42, @43, @44, @45)",
                        chargeGuid, first.BillingRunGUID, first.VendorInvoiceGUID, first.VendorImportFileGUID, first.OriginalCallRecordGUID,
                        first.Extension, first.ItemType, first.ChargeType, first.BillingActionType, callType, number.Sum(c => c.Cost), foreignCost, (decimal)number.Count(), first.CallDateandTime,
                        first.AccountNumber, first.BillingAccountGUID, first.CustomerCode, first.CustomerCodeGUID, first.CustomerNumber, first.CommercialNumber, first.InvoiceNumber, first.InvoiceDate,
                        first.VendorName, first.VendorGUID, first.OrganizationName, first.OrganizationGUID, first.OrganizationPath, first.Site, first.SiteGUID, first.SubscriberName, first.SubscriberGUID,
                        first.FundedProgram, first.FundedProgramGUID, first.FundedAccountAssocGUID, first.IsMissionFunded, first.Tariff, first.TypeofServiceID, first.TypeOfServiceGUID,
                        first.BillingCurrency, first.ExchangeRate, first.ExchangeRateType, first.ExchangeRateTypeGUID, first.CurrencyExchangeRateMainGUID, first.CurrencyExchangeRateDetailGUID,
                        first.TransactionNumber, first.RebilledBillingRunGUID);
                    charges++;

                    foreach (CallDTO call in number)
                    {
                        // Each transfer points at the new charge through chargeGuid and keeps the
                        // call's own detail. The call's miscellaneous values 1 to 10 go into the
                        // Vendor_Charge_Miscellaneous columns.
                        db.Execute("INSERT INTO BillingPeriodImportedTransfer (GUID, BillingRunGUID, OriginalChargeGUID, Item_Number_or_Name, Call_Type, Cost, " +
                            "Foreign_Currency_Cost, Charge_Date_and_Time, Called_Number, Auth_Code, Country, State, City, Duration_In_Seconds, Data_Usage_In_KB, " +
                            "Vendor_Charge_Miscellaneous_1, Vendor_Charge_Miscellaneous_2, Vendor_Charge_Miscellaneous_3, Vendor_Charge_Miscellaneous_4, " +
                            "Vendor_Charge_Miscellaneous_5, Vendor_Charge_Miscellaneous_6, Vendor_Charge_Miscellaneous_7, Vendor_Charge_Miscellaneous_8, " +
                            "Vendor_Charge_Miscellaneous_9, Vendor_Charge_Miscellaneous_10) VALUES (@0, @1, @2, @3, @4, @5, @6, @7, @8, @9, @10, @11, @12, @13, " +
                            "@14, @15, @16, @17, @18, @19, @20, @21, @22, @23, @24)",
                            Guid.NewGuid(), call.BillingRunGUID, chargeGuid, call.Extension, call.CallType, call.Cost,
                            call.ForeignCurrencyCost, call.CallDateandTime, call.CalledNumber, call.AuthCode, call.Country, call.State, call.City, call.DurationInSeconds, call.DataUsageInKB,
                            call.VendorCallMiscellaneous1, call.VendorCallMiscellaneous2, call.VendorCallMiscellaneous3, call.VendorCallMiscellaneous4,
                            call.VendorCallMiscellaneous5, call.VendorCallMiscellaneous6, call.VendorCallMiscellaneous7, call.VendorCallMiscellaneous8,
                            call.VendorCallMiscellaneous9, call.VendorCallMiscellaneous10);
                        // A call is deleted right after its transfer is inserted, so the calls
                        // removed are exactly those that were moved.
                        db.Execute("DELETE FROM BillingPeriodImportedCalls WHERE GUID = @0", call.GUID);
                        // One transfer is made per call, so this count is also the number of calls
                        // moved.
                        transfers++;
                    }
                }
                // Reached only after every group is moved; an exception before this point leaves
                // the transaction uncompleted.
                transaction.Complete();
            }
            // Logged after the using block, once the transaction and connection are disposed.
            log.UpdateMessage(transfers + " imported calls summarized into " + charges + " imported charges and moved to the transfer table.", NotificationLevel.Standard);
        }
    }
}

namespace Unique.Framework.Billing.Dynamic.Execution.ImportedCallCharges
{
    /// <summary>
    /// The CES repair that recreates the BillingPeriodImportedTransfer records: a transfer whose
    /// OriginalChargeGUID names no imported charge is linked again to the imported charge of its
    /// billing run and item number or name (or, with actionsBeforeRepair, deleted: the data loss
    /// option); then each imported charge left with no transfer gets one made from the charge.
    /// </summary>
    public class RelinkToOriginalChargeRecord : IDisposable
    {
        public RelinkToOriginalChargeRecord(ServiceLogHelper log)
        {
            Log = log;
        }

        public ServiceLogHelper Log { get; private set; }

        public void CreateMissingOriginalChargeGUID(bool actionsBeforeRepair)
        {
            // This tail is shared by the DELETE and the SELECT below. A transfer with a null
            // OriginalChargeGUID matches no charge in SQL, so it counts as unlinked as well.
            const string orphan = " FROM BillingPeriodImportedTransfer WHERE NOT EXISTS (SELECT 1 FROM BillingPeriodImportedCharges c WHERE c.GUID = BillingPeriodImportedTransfer.OriginalChargeGUID)";
            int fixedCount = 0, created = 0;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            using (var transaction = db.GetTransaction())
            {
                if (actionsBeforeRepair)
                {
                    // Execute returns the number of rows affected, so fixedCount holds the count
                    // of transfers deleted.
                    fixedCount = db.Execute("DELETE" + orphan);
                }
                else
                {
                    // All unlinked transfers are fetched before any update runs.
                    foreach (var transfer in db.Fetch<TransferKey>("SELECT GUID, BillingRunGUID, Item_Number_or_Name" + orphan))
                    {
                        // When several charges share the billing run and item, the one with the
                        // earliest Charge_Date_and_Time is chosen.
                        Guid? chargeGuid = db.FirstOrDefault<Guid?>("SELECT GUID FROM BillingPeriodImportedCharges WHERE BillingRunGUID = @0 AND Item_Number_or_Name = @1 ORDER BY Charge_Date_and_Time",
                            transfer.BillingRunGUID, transfer.Item_Number_or_Name);
                        // A transfer with no matching charge stays unlinked and is not counted.
                        if (chargeGuid == null) continue;
                        fixedCount += db.Execute("UPDATE BillingPeriodImportedTransfer SET OriginalChargeGUID = @0 WHERE GUID = @1", chargeGuid.Value, transfer.GUID);
                    }
                }

                // This step runs after the relinking, on the same transaction, so a charge that
                // just received a relinked transfer is skipped.
                foreach (ChargeDTO charge in db.Fetch<ChargeDTO>("SELECT * FROM BillingPeriodImportedCharges WHERE NOT EXISTS (SELECT 1 FROM BillingPeriodImportedTransfer t WHERE t.OriginalChargeGUID = BillingPeriodImportedCharges.GUID)"))
                {
                    // The new transfer takes its cost, date and miscellaneous values from the
                    // charge. Call detail columns such as Called_Number and Duration_In_Seconds
                    // are not set.
                    db.Execute("INSERT INTO BillingPeriodImportedTransfer (GUID, BillingRunGUID, OriginalChargeGUID, Item_Number_or_Name, Call_Type, Cost, " +
                        "Foreign_Currency_Cost, Charge_Date_and_Time, Vendor_Charge_Miscellaneous_1, Vendor_Charge_Miscellaneous_2, Vendor_Charge_Miscellaneous_3, " +
                        "Vendor_Charge_Miscellaneous_4, Vendor_Charge_Miscellaneous_5, Vendor_Charge_Miscellaneous_6, Vendor_Charge_Miscellaneous_7, " +
                        "Vendor_Charge_Miscellaneous_8, Vendor_Charge_Miscellaneous_9, Vendor_Charge_Miscellaneous_10) VALUES (@0, @1, @2, @3, @4, @5, @6, @7, " +
                        "@8, @9, @10, @11, @12, @13, @14, @15, @16, @17)",
                        Guid.NewGuid(), charge.BillingRunGUID, charge.GUID, charge.ItemNumberorName, charge.CallType, charge.Cost,
                        charge.ForeignCurrencyCost, charge.ChargeDateandTime, charge.VendorChargeMiscellaneous1, charge.VendorChargeMiscellaneous2, charge.VendorChargeMiscellaneous3,
                        charge.VendorChargeMiscellaneous4, charge.VendorChargeMiscellaneous5, charge.VendorChargeMiscellaneous6, charge.VendorChargeMiscellaneous7,
                        charge.VendorChargeMiscellaneous8, charge.VendorChargeMiscellaneous9, charge.VendorChargeMiscellaneous10);
                    created++;
                }
                transaction.Complete();
            }
            // The null check lets the repair run after Dispose has cleared Log; it then logs
            // nothing.
            Log?.UpdateMessage((actionsBeforeRepair ? fixedCount + " unlinked imported transfers deleted, " : fixedCount + " imported transfers relinked, ")
                + created + " created for the imported charges that had none.", NotificationLevel.Standard);
        }

        public void Dispose()
        {
            // Dispose only drops the log reference, because no database resource is held between
            // calls.
            Log = null;
        }

        /// <summary>
        /// The properties are named exactly as the selected columns, so the fetch can fill them by
        /// name.
        /// </summary>
        internal class TransferKey
        {
            public Guid GUID { get; set; }
            public Guid BillingRunGUID { get; set; }
            public string Item_Number_or_Name { get; set; }
        }
    }
}
