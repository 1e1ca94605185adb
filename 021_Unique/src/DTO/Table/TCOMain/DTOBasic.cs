/*
 * Maps one TCOMain row onto DTOBasic for both the Utilities reflection layer and NPoco: a GUID
 * key, two text columns, an optional GUID link, an optional quantity and several flags. Property
 * names drop the underscores of the column names, so the Column attributes carry the real names.
 * Compare.IsMatch checks every column in declaration order, Copy duplicates a row, and
 * Query.GetHelper pairs the type with TCOMain.SchemaName.
 */
using System;

namespace Unique.DTO.Table.TCOMain {
    /// <summary>
    /// Represents the TCOMain table in the database.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrView("TCOMain")]
    [Lib.NPoco.TableName("TCOMain"), Lib.NPoco.PrimaryKey("GUID"), Lib.NPoco.ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase
        , CoreBase.DTO.GUIDField
    {
        [Utilities.DTO.Reflection.PrimaryKey]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column("Telephone_Control_Officer_Group")]
        [Lib.NPoco.Column("Telephone_Control_Officer_Group")]
        public String TelephoneControlOfficerGroup { get; set; }
        [Utilities.DTO.Reflection.Column("Job_Title")]
        [Lib.NPoco.Column("Job_Title")]
        public String JobTitle { get; set; }
        /// <summary>
        /// A nullable Guid, so a row may have no commanding officer link; null and Guid.Empty are
        /// distinct values here.
        /// </summary>
        [Utilities.DTO.Reflection.Column("CommandingOfficerGUID")]
        [Lib.NPoco.Column("CommandingOfficerGUID")]
        public System.Guid? CommandingOfficerGUID { get; set; }
        [Utilities.DTO.Reflection.Column("Control_Number_Qty_Requested")]
        [Lib.NPoco.Column("Control_Number_Qty_Requested")]
        public int? ControlNumberQtyRequested { get; set; }
        /// <summary>
        /// The three plain bool flags always hold true or false, while VIPTCO and
        /// LimitByCustomerCode below are Boolean? and may be null.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Limit_By_Organization")]
        [Lib.NPoco.Column("Limit_By_Organization")]
        public bool LimitByOrganization { get; set; }
        [Utilities.DTO.Reflection.Column("Limit_Billing_Detail_By_Organization")]
        [Lib.NPoco.Column("Limit_Billing_Detail_By_Organization")]
        public bool LimitBillingDetailByOrganization { get; set; }
        [Utilities.DTO.Reflection.Column("Limit_By_Account")]
        [Lib.NPoco.Column("Limit_By_Account")]
        public bool LimitByAccount { get; set; }
        [Utilities.DTO.Reflection.Column("VIP_TCO")]
        [Lib.NPoco.Column("VIP_TCO")]
        public Boolean? VIPTCO { get; set; }
        [Utilities.DTO.Reflection.Column("Limit_By_CustomerCode")]
        [Lib.NPoco.Column("Limit_By_CustomerCode")]
        public Boolean? LimitByCustomerCode { get; set; }

        /// <summary>
        /// A shallow copy: the String properties share references with the original, which does no
        /// harm because strings are immutable; all other properties are value types or nullable
        /// value types.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare {

        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            // String != compares by value, ordinally and case-sensitively, so "Clerk" and "clerk"
            // differ; two nulls count as equal.
            if (first.TelephoneControlOfficerGroup != second.TelephoneControlOfficerGroup) return false;
            if (first.JobTitle != second.JobTitle) return false;
            if (first.CommandingOfficerGUID != second.CommandingOfficerGUID) return false;
            if (first.ControlNumberQtyRequested != second.ControlNumberQtyRequested) return false;
            if (first.LimitByOrganization != second.LimitByOrganization) return false;
            if (first.LimitBillingDetailByOrganization != second.LimitBillingDetailByOrganization) return false;
            if (first.LimitByAccount != second.LimitByAccount) return false;
            // This is a lifted comparison on Boolean?: null against false counts as a difference,
            // so a row with VIPTCO null never matches one with false.
            if (first.VIPTCO != second.VIPTCO) return false;
            if (first.LimitByCustomerCode != second.LimitByCustomerCode) return false;
            return true;
        }

    }

    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TCOMain.SchemaName> GetHelper() { return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TCOMain.SchemaName>(); }
    }
}
