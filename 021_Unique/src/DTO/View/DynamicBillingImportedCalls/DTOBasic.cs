/*
 * Describes one row of DynamicBillingImportedCalls to two mappers at once. The
 * Unique.Utilities.DTO.Reflection attributes and the NPoco attributes each name the table or view
 * and every column, so both mappers use the same names. Copy returns a separate instance of a row.
 * Query plugs this row type into CommonQuery<DTOBasic> and adds no criteria of its own.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Poco = Unique.Lib.NPoco;

namespace Unique.DTO.View.DynamicBillingImportedCalls
{
    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry a Poco.Column attribute, so a new
    /// property needs both Column attributes to be read by both mappers. Unlike the subtotal and
    /// invoice discrepancy rows, this class has no GUID property and does not implement GUIDField.
    /// </summary>
    [Serializable]
    [TableOrView("DynamicBillingImportedCalls")]
    [Poco.TableName("DynamicBillingImportedCalls")]
    [Poco.ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// The attribute string, not the property name, is the database column name. Renaming
        /// CallDateandTime leaves the mapping intact, but editing the string changes which column
        /// is used.
        /// </summary>
        [Column("Call_Date_and_Time")]
        [Poco.Column("Call_Date_and_Time")] public DateTime CallDateandTime { get; set; }

        [Column("Extension")]
        [Poco.Column("Extension")] public string Extension { get; set; }

        [Column("Commercial_Number")]
        [Poco.Column("Commercial_Number")] public string CommercialNumber { get; set; }

        [Column("Account_Number")]
        [Poco.Column("Account_Number")] public string AccountNumber { get; set; }

        [Column("Funded_Program")]
        [Poco.Column("Funded_Program")] public string FundedProgram { get; set; }

        [Column("Customer_Code")]
        [Poco.Column("Customer_Code")] public string CustomerCode { get; set; }

        [Column("Organization_Name")]
        [Poco.Column("Organization_Name")] public string OrganizationName { get; set; }

        [Column("Vendor_Name")]
        [Poco.Column("Vendor_Name")] public string VendorName { get; set; }

        [Column("Invoice_Number")]
        [Poco.Column("Invoice_Number")] public string InvoiceNumber { get; set; }

        [Column("Call_Type")]
        [Poco.Column("Call_Type")] public string CallType { get; set; }

        [Column("Cost")]
        [Poco.Column("Cost")] public decimal Cost { get; set; }

        [Column("Foreign_Currency")]
        [Poco.Column("Foreign_Currency")] public decimal? ForeignCurrency { get; set; }

        [Column("Duration_In_Seconds")]
        [Poco.Column("Duration_In_Seconds")] public long? DurationInSeconds { get; set; }

        [Column("Is_Mission_Funded")]
        [Poco.Column("Is_Mission_Funded")] public bool IsMissionFunded { get; set; }

        [Column("Type_Of_Service_ID")]
        [Poco.Column("Type_Of_Service_ID")] public string TypeOfServiceID { get; set; }

        [Column("BillingRunGUID")]
        [Poco.Column("BillingRunGUID")] public Guid BillingRunGUID { get; set; }

        [Column("BillingPeriodGUID")]
        [Poco.Column("BillingPeriodGUID")] public Guid BillingPeriodGUID { get; set; }

        [Column("BillingAccountGUID")]
        [Poco.Column("BillingAccountGUID")] public Guid? BillingAccountGUID { get; set; }

        [Column("OrganizationGUID")]
        [Poco.Column("OrganizationGUID")] public Guid? OrganizationGUID { get; set; }

        [Column("SiteGUID")]
        [Poco.Column("SiteGUID")] public Guid? SiteGUID { get; set; }

        [Column("TypeOfServiceGUID")]
        [Poco.Column("TypeOfServiceGUID")] public Guid? TypeOfServiceGUID { get; set; }

        [Column("VendorGUID")]
        [Poco.Column("VendorGUID")] public Guid? VendorGUID { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value
        /// type or an immutable string, so changing the copy's properties never changes the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {

    }
}
