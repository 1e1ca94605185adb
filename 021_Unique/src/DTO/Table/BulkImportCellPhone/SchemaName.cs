/*
 * Supplies the column names of the BulkImportCellPhone table as strings for building query text.
 * SchemaName holds no state: each Fn method takes one constant from SchemaDef and, when
 * includeTableName is true, prefixes it with SchemaDef.TableOrViewName and a dot. For example,
 * FnSimNumber() gives "Sim_Number" and FnSimNumber(true) gives "BulkImportCellPhone.Sim_Number".
 * The constants repeat the names in DTOBasic's Column attributes, so renaming a column means
 * changing both places. Because nothing is written, the methods can be called in any order.
 */
using System;


using Unique.CAIRS.Common.Schema.Interfaces;


namespace Unique.DTO.Table.BulkImportCellPhone
{
    /// <summary>
    /// Implements IBulkImportRecordBillable, so callers can ask for columns through that interface
    /// without naming this table. Every member returns either a constant or a newly built string,
    /// and never null.
    /// </summary>
    [Serializable]
    public class SchemaName : IBulkImportRecordBillable
    {
        /// <summary>
        /// Returns the unqualified table name, the same value each Fn method uses as its prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        #region IBulkImportRecordBase

        /// <summary>
        /// With the default false the result is just "GUID". With true it is
        /// "BulkImportCellPhone.GUID", the form needed when a query joins another table that also
        /// has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdGUID;

            var s = fieldName;

            // The prefix is joined with a plain dot and no brackets or quotes. This works because
            // the table name and every column name here are single words made of letters, digits
            // and underscores.
            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Same pattern as FnGUID: it returns "Import_Status" or
        /// "BulkImportCellPhone.Import_Status".
        /// </summary>
        public string FnImportStatus(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdImportStatus;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// The column is Import_Process_Notes while the DTOBasic property is ImportProcessNotes, so
        /// query text must use this method's result and not the property name; most columns here
        /// differ from their properties in the same way.
        /// </summary>
        public string FnImportProcessNotes(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdImportProcessNotes;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        #endregion IBulkImportRecordBase

        #region IBulkImportRecordBillable

        /// <summary>
        /// Returns "Telephone_Number", or "BulkImportCellPhone.Telephone_Number" when qualified.
        /// </summary>
        public string FnTelephoneNumber(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdTelephoneNumber;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        #region IBulkImportRecordBillableAddress

        /// <summary>
        /// SiteGUID has no underscores, so here the column and the DTOBasic property share one
        /// name.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdSiteGUID;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        #endregion IBulkImportRecordBillableAddress

        #region IBulkImportRecordBillableCarrier

        /// <summary>
        /// CellPhoneTypeGUID is also spelled the same as its property.
        /// </summary>
        public string FnCellPhoneTypeGUID(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellPhoneTypeGUID;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }


        /// <summary>
        /// Sim_Number backs DTOBasic.SimNumber.
        /// </summary>
        public string FnSimNumber(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdSimNumber;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// PIN_Number keeps PIN in upper case, as in the property DTOBasic.PINNumber.
        /// </summary>
        public string FnPINNumber(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdPINNumber;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// The Vendor column holds a nullable Guid in DTOBasic, so conditions built on this name
        /// compare against a GUID value, not text.
        /// </summary>
        public string FnVendor(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdVendor;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Service_Provider is likewise a nullable Guid column.
        /// </summary>
        public string FnServiceProvider(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdServiceProvider;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }
        #endregion IBulkImportRecordBillableCarrier

        /// <summary>
        /// Publishing_Option maps to a nullable byte in DTOBasic.
        /// </summary>
        public string FnPublishingOption(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdPublishingOption;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        #region IBulkImportRecordBillableEndUser

        #region IBulkImportRecordBillableBillable

        #region IBulkImportRecordBillableBillableHierarchy

        /// <summary>
        /// First of four hierarchy GUID columns (organization, subscriber, customer code, account),
        /// all nullable in DTOBasic.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdOrganizationGUID;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdSubscriberGUID;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCustomerCodeGUID(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCustomerCodeGUID;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Last of the hierarchy group; FnAccountGUID(true) gives
        /// "BulkImportCellPhone.AccountGUID".
        /// </summary>
        public string FnAccountGUID(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdAccountGUID;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }


        #endregion IBulkImportRecordBillableBillableHierarchy

        /// <summary>
        /// The Billing_Start_Date column may be NULL even though DTOBasic's IDateRange.StartDate
        /// never is, because that getter turns null into DateTime.MinValue. To find rows with no
        /// start, a query on this column has to test for NULL rather than compare with the minimum
        /// date.
        /// </summary>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdBillingStartDate;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Billing_End_Date is NULL when no end is set, and DTOBasic passes that null through its
        /// range view unchanged.
        /// </summary>
        public string FnBillingEndDate(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdBillingEndDate;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        #endregion IBulkImportRecordBillableBillable



        /// <summary>
        /// End_User maps to a text property in DTOBasic.
        /// </summary>
        public string FnEndUser(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdEndUser;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Job_Title is text as well.
        /// </summary>
        public string FnJobTitle(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdJobTitle;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        #endregion IBulkImportRecordBillableEndUser
        #region IBulkImportRecordBillableCarrier

        /// <summary>
        /// Order_Number and the next four methods cover the order and purchase columns. All of them
        /// are text except Cell_Phone_Install_Date.
        /// </summary>
        public string FnOrderNumber(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdOrderNumber;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnPurchaseOrderNumber(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdPurchaseOrderNumber;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Cell_Phone_Install_Date is the only date in this group; DTOBasic holds it as a nullable
        /// DateTime.
        /// </summary>
        public string FnCellPhoneInstallDate(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellPhoneInstallDate;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnPurchaseTrackingNumber(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdPurchaseTrackingNumber;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Tariff has no underscore or GUID suffix, so column and property names match exactly.
        /// </summary>
        public string FnTariff(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdTariff;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }
        #endregion IBulkImportRecordBillableCarrier

        #region IBulkImportRecordBillableMisc


        /// <summary>
        /// The fifteen Cell_Misc_N methods differ only in N; for example, FnCellMisc12(true)
        /// returns "BulkImportCellPhone.Cell_Misc_12". No method takes N as an argument, so each
        /// slot has its own member.
        /// </summary>
        public string FnCellMisc1(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc1;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc2(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc2;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc3(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc3;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc4(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc4;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc5(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc5;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc6(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc6;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc7(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc7;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc8(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc8;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc9(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc9;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Two-digit slots keep the same pattern, as in Cell_Misc_10, and single-digit ones have no
        /// zero padding, as in Cell_Misc_1.
        /// </summary>
        public string FnCellMisc10(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc10;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc11(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc11;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc12(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc12;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc13(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc13;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellMisc14(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc14;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Cell_Misc_15 is the highest text slot; SchemaDef has no sixteenth constant.
        /// </summary>
        public string FnCellMisc15(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellMisc15;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Cell_Date_1 to Cell_Date_5 name nullable date columns in DTOBasic and use the same
        /// numbering as the text slots.
        /// </summary>
        public string FnCellDate1(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellDate1;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellDate2(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellDate2;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellDate3(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellDate3;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        public string FnCellDate4(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellDate4;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// Cell_Date_5 is the last date slot.
        /// </summary>
        public string FnCellDate5(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdCellDate5;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        #endregion IBulkImportRecordBillableMisc

        #endregion IBulkImportRecordBillable



        /// <summary>
        /// DTOBasic declares the matching property as a non-nullable Guid, unlike the file GUID and
        /// imported-record GUID returned next.
        /// </summary>
        public string FnBulkImportProjectGUID(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdBulkImportProjectGUID;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// BulkImportFileGUID maps to a nullable Guid.
        /// </summary>
        public string FnBulkImportFileGUID(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdBulkImportFileGUID;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }

        /// <summary>
        /// ImportedRecordGUID is also nullable in DTOBasic.
        /// </summary>
        public string FnImportedRecordGUID(bool includeTableName = false)
        {
            const string fieldName = SchemaDef.FdImportedRecordGUID;

            var s = fieldName;

            if (includeTableName)
                s = $"{SchemaDef.TableOrViewName}.{s}";

            return s;
        }
    }

    /// <summary>
    /// Holds the names as const fields. C# copies const values into each compiled caller, so after
    /// one is changed, every assembly that uses it must be rebuilt to pick up the new name.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must equal the name in DTOBasic's TableOrView and NPoco.TableName attributes, because
        /// both the prefix here and NPoco's own queries rely on that name.
        /// </summary>
        public const string TableOrViewName = "BulkImportCellPhone";


        /// <summary>
        /// Matches the NPoco.PrimaryKey column named on DTOBasic.
        /// </summary>
        public const string FdGUID = "GUID";

        public const string FdImportStatus = "Import_Status";
        public const string FdImportProcessNotes = "Import_Process_Notes";
        public const string FdTelephoneNumber = "Telephone_Number";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdCellPhoneTypeGUID = "CellPhoneTypeGUID";
        public const string FdSimNumber = "Sim_Number";
        public const string FdPINNumber = "PIN_Number";
        public const string FdVendor = "Vendor";
        public const string FdServiceProvider = "Service_Provider";
        public const string FdPublishingOption = "Publishing_Option";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdAccountGUID = "AccountGUID";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
        public const string FdEndUser = "End_User";
        public const string FdJobTitle = "Job_Title";
        public const string FdOrderNumber = "Order_Number";
        public const string FdPurchaseOrderNumber = "Purchase_Order_Number";
        public const string FdCellPhoneInstallDate = "Cell_Phone_Install_Date";
        public const string FdPurchaseTrackingNumber = "Purchase_Tracking_Number";
        public const string FdTariff = "Tariff";
        public const string FdCellMisc1 = "Cell_Misc_1";
        public const string FdCellMisc2 = "Cell_Misc_2";
        public const string FdCellMisc3 = "Cell_Misc_3";
        public const string FdCellMisc4 = "Cell_Misc_4";
        public const string FdCellMisc5 = "Cell_Misc_5";
        public const string FdCellMisc6 = "Cell_Misc_6";
        public const string FdCellMisc7 = "Cell_Misc_7";
        public const string FdCellMisc8 = "Cell_Misc_8";
        public const string FdCellMisc9 = "Cell_Misc_9";
        public const string FdCellMisc10 = "Cell_Misc_10";
        public const string FdCellMisc11 = "Cell_Misc_11";
        public const string FdCellMisc12 = "Cell_Misc_12";
        public const string FdCellMisc13 = "Cell_Misc_13";
        public const string FdCellMisc14 = "Cell_Misc_14";
        public const string FdCellMisc15 = "Cell_Misc_15";
        public const string FdCellDate1 = "Cell_Date_1";
        public const string FdCellDate2 = "Cell_Date_2";
        public const string FdCellDate3 = "Cell_Date_3";
        public const string FdCellDate4 = "Cell_Date_4";
        public const string FdCellDate5 = "Cell_Date_5";
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
        public const string FdBulkImportFileGUID = "BulkImportFileGUID";
        public const string FdImportedRecordGUID = "ImportedRecordGUID";
    }
}
