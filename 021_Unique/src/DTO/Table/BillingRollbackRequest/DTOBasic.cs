/*
 * Maps rows of the BillingRollbackRequest table to DTOBasic objects using both the project's
 * column attributes and NPoco's. Copy produces a shallow duplicate. Compare.IsMatch checks every
 * mapped column, seven in all, and reports whether two instances hold the same values.
 * Query.GetHelper returns a query object bound to this DTO and to the matching SchemaName class.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingRollbackRequest
{
    [Serializable]
    [TableOrView("BillingRollbackRequest"), NPoco.TableName("BillingRollbackRequest"), NPoco.PrimaryKey("GUID"), NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey, Column("GUID"), NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Column("Start_Date"), NPoco.Column("Start_Date")]
        public DateTime StartDate { get; set; }

        [Column("End_Date"), NPoco.Column("End_Date")]
        public DateTime EndDate { get; set; }

        /// <summary>
        /// AccountType is the only nullable column in this table. Every other column always holds a
        /// value.
        /// </summary>
        [Column("Account_Type"), NPoco.Column("Account_Type")]
        public byte? AccountType { get; set; }

        [Column("Status"), NPoco.Column("Status")]
        public byte Status { get; set; }

        [Column("Error_Message"), NPoco.Column("Error_Message")]
        public string ErrorMessage { get; set; }

        [Column("Rollback_Date"), NPoco.Column("Rollback_Date")]
        public DateTime RollbackDate { get; set; }

        /// <summary>
        /// Every field is a value type or a string, so this shallow MemberwiseClone leaves no
        /// shared mutable state between the copy and the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Checks all seven mapped columns and returns false at the first one that differs. A null
        /// argument throws a NullReferenceException. DateTime equality compares ticks only, so two
        /// equal times with different Kind values still match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.StartDate != second.StartDate) return false;
            if (first.EndDate != second.EndDate) return false;
            if (first.AccountType != second.AccountType) return false;
            if (first.Status != second.Status) return false;
            if (first.ErrorMessage != second.ErrorMessage) return false;
            if (first.RollbackDate != second.RollbackDate) return false;

            return true;
        }
    }

        public class Query : CommonTableQuery<DTOBasic>
        {
            public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
            {
                return new InstanceTableQuery<DTOBasic, SchemaName>();
            }
        }
}
