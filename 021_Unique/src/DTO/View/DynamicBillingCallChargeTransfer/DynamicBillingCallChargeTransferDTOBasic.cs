/*
 * Maps a row of the DynamicBillingCallChargeTransfer view to DTOBasic and declares Query as a
 * CommonQuery over that type. The view pairs a from account and a to account with their
 * organization names and total amounts. Each property carries both the unaliased Column attribute
 * and the Poco one, with the same column name.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Poco = Unique.Lib.NPoco;

namespace Unique.DTO.View.DynamicBillingCallChargeTransfer
{
    [Serializable]
    [TableOrView("DynamicBillingCallChargeTransfer")]
    [Poco.TableName("DynamicBillingCallChargeTransfer")]
    [Poco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is a non-nullable Guid, so an instance that was never filled carries Guid.Empty.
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

        /// <summary>
        /// The amounts are non-nullable decimals and default to 0 when unset, so a 0 cannot be told
        /// apart from a value that was never assigned.
        /// </summary>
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

        [Column("Directory_Number")]
        [Poco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        [Column("Commercial_Number")]
        [Poco.Column("Commercial_Number")]
        public string CommercialNumber { get; set; }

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
        /// Makes a shallow copy through MemberwiseClone. Every property is a value type or an
        /// immutable string, so changing the copy leaves the original as it was.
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
