namespace Unique.DTO.Table.WorkPackage
{
    using System;
    using Unique.DataAccess;
    using Unique.Utilities.DTO.Data.Result;
    using DirectCast = Unique.Utilities.ToolsAndUtilities.GenericToolsAndUtilities.Conversion.Direct;
    using Unique.DataAccess.Database.BasicServices;

    using Lib.NPoco;
    using Core;

    using Unique.Lib.NPoco;

    using Unique.Utilities.DTO.Reflection;

    using Unique.Utilities.ToolsAndUtilities.GenericToolsAndUtilities;

    #region MainDTO - Implements standard types per field. Excludes Primary/Foriegn Key Constraints.

    /// <summary>
    /// Maps the WorkPackage table, keyed by GUID alone. With ExplicitColumns only properties
    /// carrying a Column attribute are read or written, so a new property needs both attributes to
    /// reach the database.
    /// </summary>
    [System.Serializable]
    [TableOrView(name: "WorkPackage")]
    [TableName("WorkPackage")]
    [@PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [PrimaryKeyAttribute, @Column("GUID")]
        [ColumnAttribute(name: "GUID")]
        
        public System.Guid GUID { get; set; }

        /// <summary>
        /// ProjectGUID is the only non-nullable reference besides the key; every other link may be
        /// null.
        /// </summary>
        [@Column("ProjectGUID")]
        [ColumnAttribute(name: "ProjectGUID")]
        
        public System.Guid ProjectGUID { get; set; }

        [@Column("OrderGUID")]
        [ColumnAttribute(name: "OrderGUID")]
        
        public System.Guid? OrderGUID { get; set; }

        [@Column("PackageGUID")]
        [ColumnAttribute(name: "PackageGUID")]
        
        public System.Guid? PackageGUID { get; set; }

        [@Column("SetMainGUID")]
        [ColumnAttribute(name: "SetMainGUID")]
        
        public System.Guid? SetMainGUID { get; set; }

        [@Column("CircuitGUID")]
        [ColumnAttribute(name: "CircuitGUID")]
        
        public System.Guid? CircuitGUID { get; set; }

        [@Column("SubscriberGUID")]
        [ColumnAttribute(name: "SubscriberGUID")]
        
        public System.Guid? SubscriberGUID { get; set; }

        [@Column("AccountGUID")]
        [ColumnAttribute(name: "AccountGUID")]
        
        public System.Guid? AccountGUID { get; set; }

        [@Column("AuthCodeGUID")]
        [ColumnAttribute(name: "AuthCodeGUID")]
        
        public System.Guid? AuthCodeGUID { get; set; }

        [@Column("CellPhoneGUID")]
        [ColumnAttribute(name: "CellPhoneGUID")]
        
        public System.Guid? CellPhoneGUID { get; set; }

        [@Column("GeneralTaskGUID")]
        [ColumnAttribute(name: "GeneralTaskGUID")]
        
        public System.Guid? GeneralTaskGUID { get; set; }

        /// <summary>
        /// The column name differs from the property name. Mapping rests on the attribute string,
        /// so the property can be renamed but the string must match the table.
        /// </summary>
        [@Column("Cancel_Date")]
        [ColumnAttribute(name: "Cancel_Date")]
        
        public System.DateTime? CancelDate { get; set; }

        [@Column("Completion_Date")]
        [ColumnAttribute(name: "Completion_Date")]
        
        public System.DateTime? CompletionDate { get; set; }

        [@Column("SwitchGUID")]
        [ColumnAttribute(name: "SwitchGUID")]
        
        public System.Guid? SwitchGUID { get; set; }

        [@Column("BuildingGUID")]
        [ColumnAttribute(name: "BuildingGUID")]
        
        public System.Guid? BuildingGUID { get; set; }

        [@Column("Request_Notes")]
        [ColumnAttribute(name: "Request_Notes")]
        
        public string RequestNotes { get; set; }

        [@Column("AS5300PhoneGUID")]
        [ColumnAttribute(name: "AS5300PhoneGUID")]
        
        public System.Guid? AS5300PhoneGUID { get; set; }

        [@Column("CiscoPhoneGUID")]
        [ColumnAttribute(name: "CiscoPhoneGUID")]
        
        public System.Guid? CiscoPhoneGUID { get; set; }

        #region Additional Implementation

        /// <summary>
        /// Copies the object.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Shallow copy. Every field here is a value or an immutable string, so the copy can be
            // changed without touching the source.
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
            // Both arguments must be non-null; a null one throws on this first access. Nullable
            // fields compare as lifted values, so two nulls match and null never matches a value.
            if (first.GUID != second.GUID) { return false; }

            if (first.ProjectGUID != second.ProjectGUID) { return false; }

            if (first.OrderGUID != second.OrderGUID) { return false; }

            if (first.PackageGUID != second.PackageGUID) { return false; }

            if (first.SetMainGUID != second.SetMainGUID) { return false; }

            if (first.CircuitGUID != second.CircuitGUID) { return false; }

            if (first.SubscriberGUID != second.SubscriberGUID) { return false; }

            if (first.AccountGUID != second.AccountGUID) { return false; }

            if (first.AuthCodeGUID != second.AuthCodeGUID) { return false; }

            if (first.CellPhoneGUID != second.CellPhoneGUID) { return false; }

            if (first.GeneralTaskGUID != second.GeneralTaskGUID) { return false; }

            // DateTime comparison uses ticks only, so values with a different Kind but equal ticks
            // match.
            if (first.CancelDate != second.CancelDate) { return false; }

            if (first.CompletionDate != second.CompletionDate) { return false; }

            if (first.SwitchGUID != second.SwitchGUID) { return false; }

            if (first.BuildingGUID != second.BuildingGUID) { return false; }

            // Strings compare by ordinal value: case matters, and null does not match an empty
            // string.
            if (first.RequestNotes != second.RequestNotes) { return false; }

            if (first.AS5300PhoneGUID != second.AS5300PhoneGUID) { return false; }

            if (first.CiscoPhoneGUID != second.CiscoPhoneGUID) { return false; }

            return true;
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>
            GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
