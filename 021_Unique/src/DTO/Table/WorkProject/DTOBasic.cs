/*
 * Maps a row of the WorkProject table to a serializable object and offers comparison and query
 * helpers for it. DTOBasic carries two parallel sets of mapping attributes: the project's own
 * reflection attributes (TableOrView, DTOColumn, DTOPrimaryKey) and NPoco's (TableName,
 * PrimaryKey, Column, ExplicitColumns). Each set names the same table and columns, so both mappers
 * agree. Compare.IsMatch checks two instances property by property, Copy clones one, and
 * Query.GetHelper hands out a new InstanceTableQuery typed to DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Lib.NPoco;
using Unique.Utilities;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DTOColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using DTOPrimaryKey = Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute;

namespace Unique.DTO.Table.WorkProject
{
    /// <summary>
    /// The key is the composite General_Order_Number plus SiteGUID. NPoco gets it as one
    /// comma-separated string, and the reflection mapper gets it through the DTOPrimaryKey marks on
    /// both properties; GUID is not part of the key. ExplicitColumns makes NPoco map only
    /// properties that carry [Column], so a new property without it is ignored by NPoco.
    /// </summary>
    [Serializable]
    [TableOrView("WorkProject")]
    [TableName("WorkProject")]
    [PrimaryKey("General_Order_Number,SiteGUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
        , GUIDField
    {
        /// <summary>
        /// A plain Guid, so an unset instance holds Guid.Empty rather than null. It is mapped as a
        /// column but is not the primary key.
        /// </summary>
        [DTOColumn("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Key column together with SiteGUID; these two DTOPrimaryKey marks must stay in step with
        /// the PrimaryKey string on the class.
        /// </summary>
        [DTOPrimaryKey]
        [DTOColumn("General_Order_Number")]
        [Column("General_Order_Number")]
        public string GeneralOrderNumber { get; set; }

        [DTOPrimaryKey]
        [DTOColumn("SiteGUID")]
        [Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        [DTOColumn("Description")]
        [Column("Description")]
        public string Description { get; set; }

        /// <summary>
        /// Nullable, unlike GUID and SiteGUID. The column is named CreatedByUserGUID without
        /// underscores, whereas Work_Order_Main spells its column Created_By_User_GUID.
        /// </summary>
        [DTOColumn("CreatedByUserGUID")]
        [Column("CreatedByUserGUID")]
        public Guid? CreatedByUserGUID { get; set; }

        [DTOColumn("BuildingGUID")]
        [Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        [DTOColumn("SwitchGUID")]
        [Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        [DTOColumn("OrganizationGUID")]
        [Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [DTOColumn("SubscriberGUID")]
        [Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }
        
        [DTOColumn("TCOGuid")]
        [Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }

        [DTOColumn("AccountGUID")]
        [Column("AccountGUID")]
        public Guid? AccountGUID { get; set; }

        [DTOColumn("Alternate_Project_Name")]
        [Column("Alternate_Project_Name")]
        public string AlternateProjectName { get; set; }

        [DTOColumn("Contact_Name")]
        [Column("Contact_Name")]
        public string ContactName { get; set; }

        [DTOColumn("Contact_Phone")]
        [Column("Contact_Phone")]
        public string ContactPhone { get; set; }

        [DTOColumn("Notes")]
        [Column("Notes")]
        public string Notes { get; set; }

        /// <summary>
        /// A non-nullable DateTime, so an unset instance holds DateTime.MinValue; the close date
        /// below is nullable.
        /// </summary>
        [DTOColumn("Project_Open_Date")]
        [Column("Project_Open_Date")]
        public DateTime ProjectOpenDate { get; set; }

        [DTOColumn("Project_Close_Date")]
        [Column("Project_Close_Date")]
        public DateTime? ProjectCloseDate { get; set; }

        [DTOColumn("Package_Name")]
        [Column("Package_Name")]
        public string PackageName { get; set; }

        [DTOColumn("Package_Action")]
        [Column("Package_Action")]
        public string PackageAction { get; set; }

        [DTOColumn("Package_Type")]
        [Column("Package_Type")]
        public string PackageType { get; set; }

        [DTOColumn("Component_Name")]
        [Column("Component_Name")]
        public string ComponentName { get; set; }

        /// <summary>
        /// Ten free-text General_Order_Miscellaneous_N columns and five nullable
        /// General_Order_Date_N columns follow, numbered without zero padding.
        /// </summary>
        [DTOColumn("General_Order_Miscellaneous_1")]
        [Column("General_Order_Miscellaneous_1")]
        public string GeneralOrderMiscellaneous1 { get; set; }

        [DTOColumn("General_Order_Miscellaneous_2")]
        [Column("General_Order_Miscellaneous_2")]
        public string GeneralOrderMiscellaneous2 { get; set; }

        [DTOColumn("General_Order_Miscellaneous_3")]
        [Column("General_Order_Miscellaneous_3")]
        public string GeneralOrderMiscellaneous3 { get; set; }

        [DTOColumn("General_Order_Miscellaneous_4")]
        [Column("General_Order_Miscellaneous_4")]
        public string GeneralOrderMiscellaneous4 { get; set; }

        [DTOColumn("General_Order_Miscellaneous_5")]
        [Column("General_Order_Miscellaneous_5")]
        public string GeneralOrderMiscellaneous5 { get; set; }

        [DTOColumn("General_Order_Miscellaneous_6")]
        [Column("General_Order_Miscellaneous_6")]
        public string GeneralOrderMiscellaneous6 { get; set; }

        [DTOColumn("General_Order_Miscellaneous_7")]
        [Column("General_Order_Miscellaneous_7")]
        public string GeneralOrderMiscellaneous7 { get; set; }

        [DTOColumn("General_Order_Miscellaneous_8")]
        [Column("General_Order_Miscellaneous_8")]
        public string GeneralOrderMiscellaneous8 { get; set; }

        [DTOColumn("General_Order_Miscellaneous_9")]
        [Column("General_Order_Miscellaneous_9")]
        public string GeneralOrderMiscellaneous9 { get; set; }

        [DTOColumn("General_Order_Miscellaneous_10")]
        [Column("General_Order_Miscellaneous_10")]
        public string GeneralOrderMiscellaneous10 { get; set; }

        [DTOColumn("General_Order_Date_1")]
        [Column("General_Order_Date_1")]
        public DateTime? GeneralOrderDate1 { get; set; }

        [DTOColumn("General_Order_Date_2")]
        [Column("General_Order_Date_2")]
        public DateTime? GeneralOrderDate2 { get; set; }

        [DTOColumn("General_Order_Date_3")]
        [Column("General_Order_Date_3")]
        public DateTime? GeneralOrderDate3 { get; set; }

        [DTOColumn("General_Order_Date_4")]
        [Column("General_Order_Date_4")]
        public DateTime? GeneralOrderDate4 { get; set; }

        [DTOColumn("General_Order_Date_5")]
        [Column("General_Order_Date_5")]
        public DateTime? GeneralOrderDate5 { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a string, Guid, DateTime or a
        /// nullable form of these, so the copy shares no mutable state with the original and can be
        /// edited independently.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }


    }

    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null; a null one throws NullReferenceException at the first
        /// property read. Strings compare by ordinal value, so "A" and "a" differ and null equals
        /// only null. Nullable properties treat two nulls as equal and a null against a value as
        /// unequal. DateTime equality compares ticks only, so dates with the same ticks but a
        /// different Kind still match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Returns false at the first differing property; the order only affects how soon it
            // stops, not the result. A property added to DTOBasic must also be added here, or
            // differences in it go unnoticed.
            if(first.GUID != second.GUID) return false;
            if(first.GeneralOrderNumber != second.GeneralOrderNumber) return false;
            if(first.SiteGUID != second.SiteGUID) return false;
            if(first.Description != second.Description) return false;
            if(first.CreatedByUserGUID != second.CreatedByUserGUID) return false;
            if(first.BuildingGUID != second.BuildingGUID) return false;
            if(first.SwitchGUID != second.SwitchGUID) return false;
            if(first.OrganizationGUID != second.OrganizationGUID) return false;
            if(first.SubscriberGUID != second.SubscriberGUID) return false;
            if(first.TCOGuid != second.TCOGuid) return false;
            if(first.AccountGUID != second.AccountGUID) return false;
            if(first.AlternateProjectName != second.AlternateProjectName) return false;
            if(first.ContactName != second.ContactName) return false;
            if(first.ContactPhone != second.ContactPhone) return false;
            if(first.Notes != second.Notes) return false;
            if(first.ProjectOpenDate != second.ProjectOpenDate) return false;
            if(first.ProjectCloseDate != second.ProjectCloseDate) return false;
            if(first.PackageName != second.PackageName) return false;
            if(first.PackageAction != second.PackageAction) return false;
            if(first.PackageType != second.PackageType) return false;
            if(first.ComponentName != second.ComponentName) return false;
            if(first.GeneralOrderMiscellaneous1 != second.GeneralOrderMiscellaneous1) return false;
            if(first.GeneralOrderMiscellaneous2 != second.GeneralOrderMiscellaneous2) return false;
            if(first.GeneralOrderMiscellaneous3 != second.GeneralOrderMiscellaneous3) return false;
            if(first.GeneralOrderMiscellaneous4 != second.GeneralOrderMiscellaneous4) return false;
            if(first.GeneralOrderMiscellaneous5 != second.GeneralOrderMiscellaneous5) return false;
            if(first.GeneralOrderMiscellaneous6 != second.GeneralOrderMiscellaneous6) return false;
            if(first.GeneralOrderMiscellaneous7 != second.GeneralOrderMiscellaneous7) return false;
            if(first.GeneralOrderMiscellaneous8 != second.GeneralOrderMiscellaneous8) return false;
            if(first.GeneralOrderMiscellaneous9 != second.GeneralOrderMiscellaneous9) return false;
            if(first.GeneralOrderMiscellaneous10 != second.GeneralOrderMiscellaneous10) return false;
            if(first.GeneralOrderDate1 != second.GeneralOrderDate1) return false;
            if(first.GeneralOrderDate2 != second.GeneralOrderDate2) return false;
            if(first.GeneralOrderDate3 != second.GeneralOrderDate3) return false;
            if(first.GeneralOrderDate4 != second.GeneralOrderDate4) return false;
            if(first.GeneralOrderDate5 != second.GeneralOrderDate5) return false;
            // Reached only when all 36 properties match.
            return true;
        }

    }

    /// <summary>
    /// Exposes this table's query helper on top of CommonTableQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>

    {
        /// <summary>
        /// The new modifier hides an inherited GetHelper. Because this one is static, the call is
        /// bound at compile time: Query.GetHelper() reaches this version, while a call written
        /// against the base type reaches the base one. Each call builds a fresh InstanceTableQuery.
        /// </summary>
        public new static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
