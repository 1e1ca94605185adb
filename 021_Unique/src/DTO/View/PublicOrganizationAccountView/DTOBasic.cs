/*
 * Maps a PublicOrganizationAccountView row: organization and site names, an account number and
 * charge type, a billing date range, and three related GUIDs. Each property carries two Column
 * attributes naming the same column, and ExplicitColumns restricts NPoco to those. GUIDField
 * exposes the row's GUID to code written against that interface.
 */
namespace Unique.DTO.View.PublicOrganizationAccountView {
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;


    /// <summary>
    /// PublicOrganizationAccountView
    /// </summary>
    [Serializable]
    [TableOrView("PublicOrganizationAccountView")]
    [TableName("PublicOrganizationAccountView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        /// <summary>
        /// GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID {
            // The row key is non-nullable, whereas the three GUIDs further down are Guid? and can
            // be null.
            get;
            set;
        }

        /// <summary>
        /// Public Organization
        /// </summary>
        [Unique.Lib.NPoco.Column("Public_Organization_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Public_Organization_Name")]
        public string PublicOrganizationName {
            // The summary says "Public Organization", but the bound column is
            // Public_Organization_Name; the attribute text is what the mapping uses.
            get;
            set;
        }

        /// <summary>
        /// Organization
        /// </summary>
        [Unique.Lib.NPoco.Column("Organization_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        public string OrganizationName {
            get;
            set;
        }

        /// <summary>
        /// Site
        /// </summary>
        [Unique.Lib.NPoco.Column("Site")]
        [Unique.Utilities.DTO.Reflection.Column("Site")]
        public string Site {
            // Site is the name as text. The related identifier is held separately in SiteGUID, and
            // this class does not check that the two agree.
            get;
            set;
        }

        /// <summary>
        /// Account Number
        /// </summary>
        [Unique.Lib.NPoco.Column("Account_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        public string AccountNumber {
            get;
            set;
        }

        /// <summary>
        /// Charge Type
        /// </summary>
        [Unique.Lib.NPoco.Column("Charge_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Charge_Type")]
        public byte ? ChargeType {
            // ChargeType is a nullable byte, so it holds 0 to 255 or null; the meaning of each
            // value is not defined here.
            get;
            set;
        }

        /// <summary>
        /// Billing Start Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        public System.DateTime ? BillingStartDate {
            // Both billing dates are nullable, and nothing here requires BillingStartDate to be
            // earlier than BillingEndDate.
            get;
            set;
        }

        /// <summary>
        /// Billing End Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_End_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        public System.DateTime ? BillingEndDate {
            get;
            set;
        }

        /// <summary>
        /// Site GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public System.Guid ? SiteGUID {
            // SiteGUID, OrganizationGUID and BillingAccountGUID are nullable; check HasValue
            // before reading Value to avoid an InvalidOperationException.
            get;
            set;
        }

        /// <summary>
        /// Organization GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        public System.Guid ? OrganizationGUID {
            get;
            set;
        }

        /// <summary>
        /// Billing Account GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        public System.Guid ? BillingAccountGUID {
            get;
            set;
        }

        #region 複製
        /// <summary>
        /// 複製
        /// </summary>
        public DTOBasic Copy() {
            // A shallow copy via MemberwiseClone; all fields are strings or value types, including
            // the nullable ones, so the copy stands alone.
            return (DTOBasic) MemberwiseClone();
        }
        #endregion
    }
}
