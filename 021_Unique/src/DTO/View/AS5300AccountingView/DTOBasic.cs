/*
 * Maps one row of the AS5300AccountingView view onto a serializable object. Each property is bound
 * to a column by two attribute sets, one read by the NPoco mapper and one by the reflection
 * utility. Every column name comes from the SchemaDef constants in this namespace, so changing a
 * constant renames the column for both attribute sets and for the matching SchemaName helper. Copy
 * returns a detached duplicate of a row.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.AS5300AccountingView
{
    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry its Column attribute, so a new
    /// property added without one is skipped by that mapper.
    /// </summary>
    [Serializable()]
    [TableName(AS5300AccountingView.SchemaDef.TableOrViewName)]
    [TableOrView(AS5300AccountingView.SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is a non-nullable Guid and backs the GUIDField interface; every other column is a
        /// string or a nullable date.
        /// </summary>
        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdGUID)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdDirectoryNumber)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdDirectoryNumber)]
        public string DirectoryNumber { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdOrganizationName)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdOrganizationName)]
        public string OrganizationName { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdAccountNumber)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdAccountNumber)]
        public string AccountNumber { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdSite)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdSite)]
        public string Site { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdBillingStartDate)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdBillingStartDate)]
        public DateTime? BillingStartDate { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdBillingEndDate)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdBillingEndDate)]
        public DateTime? BillingEndDate { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdSwitchName)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdSwitchName)]
        public string SwitchName { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdDomain)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdDomain)]
        public string Domain { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdType)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdType)]
        public string Type { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdFirstName)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdFirstName)]
        public string FirstName { get; set; }

        [Unique.Lib.NPoco.Column(AS5300AccountingView.SchemaDef.FdLastName)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300AccountingView.SchemaDef.FdLastName)]
        public string LastName { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, but every field here is a string, a Guid or a
        /// nullable DateTime, so the copy shares no mutable state and editing one leaves the other
        /// unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
