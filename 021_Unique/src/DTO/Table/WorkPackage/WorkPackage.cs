/*
 * Maps the WorkPackage table to a DTO keyed on a single GUID column and adds comparison and query
 * helpers. Apart from GUID and ProjectGUID, every Guid column is nullable, so a row fills only the
 * references it uses and leaves the rest null. Two nullable dates and one notes string complete
 * the row. Compare.IsMatch checks all eighteen properties in order. Copy makes a shallow clone,
 * and Query.GetHelper builds a query object typed by DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.WorkPackage
{
    using System;

    using Lib.NPoco;

    using Unique.Lib.NPoco;

    using Unique.Utilities.DTO.Reflection;


    #region MainDTO - Implements standard types per field. Excludes Primary/Foriegn Key Constraints.

    /// <summary>
    /// The key is the single GUID column, matching the PrimaryKey marker on the GUID property.
    /// GUIDField is implemented alongside IDTOBase.
    /// </summary>
    [System.Serializable]
    [TableOrView("WorkPackage")]
    [TableName("WorkPackage")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column(name: "GUID")]
        
        public System.Guid GUID { get; set; }

        /// <summary>
        /// ProjectGUID is the only non-key Guid that is not nullable, so an unset value is
        /// Guid.Empty, never null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ProjectGUID")]
        [Unique.Lib.NPoco.Column(name: "ProjectGUID")]
        
        public System.Guid ProjectGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("OrderGUID")]
        [Unique.Lib.NPoco.Column(name: "OrderGUID")]
        
        public System.Guid? OrderGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("PackageGUID")]
        [Unique.Lib.NPoco.Column(name: "PackageGUID")]
        
        public System.Guid? PackageGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SetMainGUID")]
        [Unique.Lib.NPoco.Column(name: "SetMainGUID")]
        
        public System.Guid? SetMainGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CircuitGUID")]
        [Unique.Lib.NPoco.Column(name: "CircuitGUID")]
        
        public System.Guid? CircuitGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column(name: "SubscriberGUID")]
        
        public System.Guid? SubscriberGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("AccountGUID")]
        [Unique.Lib.NPoco.Column(name: "AccountGUID")]
        
        public System.Guid? AccountGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("AuthCodeGUID")]
        [Unique.Lib.NPoco.Column(name: "AuthCodeGUID")]
        
        public System.Guid? AuthCodeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CellPhoneGUID")]
        [Unique.Lib.NPoco.Column(name: "CellPhoneGUID")]
        
        public System.Guid? CellPhoneGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("GeneralTaskGUID")]
        [Unique.Lib.NPoco.Column(name: "GeneralTaskGUID")]
        
        public System.Guid? GeneralTaskGUID { get; set; }

        /// <summary>
        /// Cancel_Date and Completion_Date map to nullable DateTime, where null means the column
        /// holds no value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Cancel_Date")]
        [Unique.Lib.NPoco.Column(name: "Cancel_Date")]
        
        public System.DateTime? CancelDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Completion_Date")]
        [Unique.Lib.NPoco.Column(name: "Completion_Date")]
        
        public System.DateTime? CompletionDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column(name: "SwitchGUID")]
        
        public System.Guid? SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        [Unique.Lib.NPoco.Column(name: "BuildingGUID")]
        
        public System.Guid? BuildingGUID { get; set; }

        /// <summary>
        /// Column Request_Notes maps to property RequestNotes; the database name keeps the
        /// underscore that the property drops.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Request_Notes")]
        [Unique.Lib.NPoco.Column(name: "Request_Notes")]
        
        public string RequestNotes { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("AS5300PhoneGUID")]
        [Unique.Lib.NPoco.Column(name: "AS5300PhoneGUID")]
        
        public System.Guid? AS5300PhoneGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CiscoPhoneGUID")]
        [Unique.Lib.NPoco.Column(name: "CiscoPhoneGUID")]
        
        public System.Guid? CiscoPhoneGUID { get; set; }

        #region Additional Implementation

        /// <summary>
        /// Copies the object.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Shallow clone. All fields are value types, nullable values or an immutable string,
            // so the copy is independent of the source.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion Additional Implementation
    }

    #endregion

    public class Compare
    {
        /// <summary>
        /// Checks if first and second are equal.
        /// </summary>
        /// <param name="first">First item.</param>
        /// <param name="second">Second item.</param>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Fields are checked in declaration order, returning false at the first difference. A
            // null argument throws NullReferenceException here.
            if (first.GUID != second.GUID) { return false; }

            if (first.ProjectGUID != second.ProjectGUID) { return false; }

            // Nullable Guid comparisons: two nulls are equal, and a null and a value are not.
            if (first.OrderGUID != second.OrderGUID) { return false; }

            if (first.PackageGUID != second.PackageGUID) { return false; }

            if (first.SetMainGUID != second.SetMainGUID) { return false; }

            if (first.CircuitGUID != second.CircuitGUID) { return false; }

            if (first.SubscriberGUID != second.SubscriberGUID) { return false; }

            if (first.AccountGUID != second.AccountGUID) { return false; }

            if (first.AuthCodeGUID != second.AuthCodeGUID) { return false; }

            if (first.CellPhoneGUID != second.CellPhoneGUID) { return false; }

            if (first.GeneralTaskGUID != second.GeneralTaskGUID) { return false; }

            // Nullable DateTime: null matches only null, and non-null values compare by ticks,
            // ignoring Kind.
            if (first.CancelDate != second.CancelDate) { return false; }

            if (first.CompletionDate != second.CompletionDate) { return false; }

            if (first.SwitchGUID != second.SwitchGUID) { return false; }

            if (first.BuildingGUID != second.BuildingGUID) { return false; }

            // Ordinal, case-sensitive comparison, in which null and an empty string differ.
            if (first.RequestNotes != second.RequestNotes) { return false; }

            if (first.AS5300PhoneGUID != second.AS5300PhoneGUID) { return false; }

            if (first.CiscoPhoneGUID != second.CiscoPhoneGUID) { return false; }

            return true;
        }
    }

    /// <summary>
    /// Inherits the common table-query behaviour for DTOBasic; GetHelper adds an instance form
    /// typed by SchemaName.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>
            GetHelper()
        {
            // Creates a new helper on every call; nothing is cached.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
