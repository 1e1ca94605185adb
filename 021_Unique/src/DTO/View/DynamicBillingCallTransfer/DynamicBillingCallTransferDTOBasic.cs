/*
 * Maps a row of the DynamicBillingCallTransfer view to DTOBasic and declares Query as a
 * CommonQuery over that type. It carries the same from/to account, organization and amount columns
 * as the call charge transfer view, plus details of each call such as date, extension, called
 * number and duration. Each property has matching unaliased and Poco Column attributes.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Poco = Unique.Lib.NPoco;

namespace Unique.DTO.View.DynamicBillingCallTransfer
{
    [Serializable]
    [TableOrView("DynamicBillingCallTransfer")]
    [Poco.TableName("DynamicBillingCallTransfer")]
    [Poco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is a non-nullable Guid, so an instance that was never filled holds Guid.Empty.
        /// </summary>
        [Column("GUID")]
        [Poco.Column("GUID")]
        public Guid GUID { get; set; }

        [Column("Transfer_From_Account_Number")]
        [Poco.Column("Transfer_From_Account_Number")]
        public string TransferFromAccountNumber { get; set; }

        [Column("Transfer_From_Organization_Name")]
        [Poco.Column("Transfer_From_Organization_Name")]
        public string TransferFromOrganizationName { get; set; }

        [Column("Transfer_From_Total_Amount")]
        [Poco.Column("Transfer_From_Total_Amount")]
        public decimal TransferFromTotalAmount { get; set; }

        [Column("Transfer_To_Account_Number")]
        [Poco.Column("Transfer_To_Account_Number")]
        public string TransferToAccountNumber { get; set; }

        [Column("Transfer_To_Organization_Name")]
        [Poco.Column("Transfer_To_Organization_Name")]
        public string TransferToOrganizationName { get; set; }

        [Column("Transfer_To_Total_Amount")]
        [Poco.Column("Transfer_To_Total_Amount")]
        public decimal TransferToTotalAmount { get; set; }

        /// <summary>
        /// CallDate is a plain DateTime and defaults to DateTime.MinValue, while CallDuration below
        /// is long? and can stay null.
        /// </summary>
        [Column("Call_Date")]
        [Poco.Column("Call_Date")]
        public DateTime CallDate { get; set; }

        [Column("Extension")]
        [Poco.Column("Extension")]
        public string Extension { get; set; }

        [Column("Commercial_Number")]
        [Poco.Column("Commercial_Number")]
        public string CommercialNumber { get; set; }

        [Column("Called_Number")]
        [Poco.Column("Called_Number")]
        public string CalledNumber { get; set; }

        [Column("Vendor_Name")]
        [Poco.Column("Vendor_Name")]
        public string VendorName { get; set; }

        [Column("Invoice_Number")]
        [Poco.Column("Invoice_Number")]
        public string InvoiceNumber { get; set; }

        [Column("Call_Type")]
        [Poco.Column("Call_Type")]
        public string CallType { get; set; }

        /// <summary>
        /// This is the only nullable property in the class, so a missing duration is null rather
        /// than 0.
        /// </summary>
        [Column("Call_Duration")]
        [Poco.Column("Call_Duration")]
        public long? CallDuration { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy. The properties are only value types, a nullable
        /// long and strings, so nothing mutable is shared.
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
