/*
 * Describes the EquipmentAndServicesByTotalAvailable view three ways. SchemaDef holds the view and
 * column names as constants. SchemaName returns the same names from methods and can prefix them
 * with the view name for SQL text. DTOBasic is the row object filled through its TableName and
 * Column attributes, and Query ties the shared CommonQuery base to that row type. Each name is
 * written out separately in all of these places, so a renamed column must be changed in every one
 * of them.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;



namespace Unique.DTO.View.EquipmentAndServicesByTotalAvailable
{
    /// <summary>
    /// These are constants rather than methods, so they can be used where C# needs a compile-time
    /// value, such as attribute arguments or case labels. C# copies constants into calling
    /// assemblies at build time, so callers elsewhere see a changed value only after they are
    /// rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must match the TableName and TableOrViewAttribute arguments on DTOBasic and the string
        /// from SchemaName.TableOrViewName. None of these is derived from another.
        /// </summary>
        public const string TableOrViewName = "EquipmentAndServicesByTotalAvailable";

        public const string FdGUID = "GUID";

        public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";

        public const string FdPartName = "Part_Name";

        public const string FdWarehouseName = "Warehouse_Name";

        public const string FdSite = "Site";

        /// <summary>
        /// SiteGUID maps to a Nullable&lt;Guid&gt; on DTOBasic, unlike GUID, so test HasValue
        /// first: reading .Value on an empty one throws InvalidOperationException.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";

        public const string FdMediumSafetyStockLevel = "Medium_Safety_Stock_Level";

        public const string FdLowSafetyStockLevel = "Low_Safety_Stock_Level";

        /// <summary>
        /// Total_Quantity_Available and both safety stock levels map to Nullable&lt;decimal&gt;. C#
        /// lifted comparisons are false when either side is null. With TotalQuantityAvailable 5 and
        /// LowSafetyStockLevel null, both 5 &lt; null and 5 &gt;= null are false, so a below-level
        /// check must handle the null case separately.
        /// </summary>
        public const string FdTotalQuantityAvailable = "Total_Quantity_Available";

        public const string FdIsServiceType = "Is_Service_Type";

        /// <summary>
        /// This name uses a capital Or, unlike the lowercase or in Equipment_or_Service_Name above.
        /// Copy the exact spelling when matching it against other views.
        /// </summary>
        public const string FdEquipmentOrServiceType = "Equipment_Or_Service_Type";

    }

    /// <summary>
    /// These methods keep no state, so any new SchemaName() serves. Each call rebuilds its string
    /// from its own literal rather than reading SchemaDef.
    /// </summary>
    public class SchemaName
    {    
        public string TableOrViewName()
        {
            return "EquipmentAndServicesByTotalAvailable";
        }

        /// <summary>
        /// Every Fn method follows this pattern. FnGUID() returns "GUID", and FnGUID(true) returns
        /// "EquipmentAndServicesByTotalAvailable.GUID". No brackets or quoting are added.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fnName = "GUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnEquipmentorServiceName(bool includeTableName = false)
        {
            string fnName = "Equipment_or_Service_Name";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnPartName(bool includeTableName = false)
        {
            string fnName = "Part_Name";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnWarehouseName(bool includeTableName = false)
        {
            string fnName = "Warehouse_Name";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnSite(bool includeTableName = false)
        {
            string fnName = "Site";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string fnName = "SiteGUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnMediumSafetyStockLevel(bool includeTableName = false)
        {
            string fnName = "Medium_Safety_Stock_Level";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnLowSafetyStockLevel(bool includeTableName = false)
        {
            string fnName = "Low_Safety_Stock_Level";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnTotalQuantityAvailable(bool includeTableName = false)
        {
            string fnName = "Total_Quantity_Available";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnIsServiceType(bool includeTableName = false)
        {
            string fnName = "Is_Service_Type";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnEquipmentOrServiceType(bool includeTableName = false)
        {
            string fnName = "Equipment_Or_Service_Type";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

    }

    /// <summary>
    /// ExplicitColumns makes the NPoco-style mapper use only members that carry its Column
    /// attribute. A new property therefore needs that attribute, plus the matching
    /// Utilities.DTO.Reflection.Column kept in step, or it is not mapped.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrViewAttribute("EquipmentAndServicesByTotalAvailable")]
	[TableName("EquipmentAndServicesByTotalAvailable")]
	[ExplicitColumns]
    public class DTOBasic:IDTOBase,GUIDField
    {        
        /// <summary>
        /// Gets or sets the GUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID{get;set;}

        /// <summary>
        /// Gets or sets the EquipmentorServiceName
        /// </summary>
        [Utilities.DTO.Reflection.Column("Equipment_or_Service_Name")]
        [Column("Equipment_or_Service_Name")]
        public string EquipmentorServiceName{get;set;}

        /// <summary>
        /// Gets or sets the PartName
        /// </summary>
        [Utilities.DTO.Reflection.Column("Part_Name")]
        [Column("Part_Name")]
        public string PartName{get;set;}

        /// <summary>
        /// Gets or sets the WarehouseName
        /// </summary>
        [Utilities.DTO.Reflection.Column("Warehouse_Name")]
        [Column("Warehouse_Name")]
        public string WarehouseName{get;set;}

        /// <summary>
        /// Gets or sets the Site
        /// </summary>
        [Utilities.DTO.Reflection.Column("Site")]
        [Column("Site")]
        public string Site{get;set;}

        /// <summary>
        /// Gets or sets the SiteGUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("SiteGUID")]
        [Column("SiteGUID")]
        public Nullable<Guid> SiteGUID{get;set;}

        /// <summary>
        /// Gets or sets the MediumSafetyStockLevel
        /// </summary>
        [Utilities.DTO.Reflection.Column("Medium_Safety_Stock_Level")]
        [Column("Medium_Safety_Stock_Level")]
        public Nullable<decimal> MediumSafetyStockLevel{get;set;}

        /// <summary>
        /// Gets or sets the LowSafetyStockLevel
        /// </summary>
        [Utilities.DTO.Reflection.Column("Low_Safety_Stock_Level")]
        [Column("Low_Safety_Stock_Level")]
        public Nullable<decimal> LowSafetyStockLevel{get;set;}

        /// <summary>
        /// Gets or sets the TotalQuantityAvailable
        /// </summary>
        [Utilities.DTO.Reflection.Column("Total_Quantity_Available")]
        [Column("Total_Quantity_Available")]
        public Nullable<decimal> TotalQuantityAvailable{get;set;}

        /// <summary>
        /// Gets or sets the IsServiceType
        /// </summary>
        [Utilities.DTO.Reflection.Column("Is_Service_Type")]
        [Column("Is_Service_Type")]
        public Boolean IsServiceType{get;set;}

        /// <summary>
        /// Gets or sets the EquipmentOrServiceType
        /// </summary>
        [Utilities.DTO.Reflection.Column("Equipment_Or_Service_Type")]
        [Column("Equipment_Or_Service_Type")]
        public string EquipmentOrServiceType{get;set;}
        
        /// <summary>
        /// MemberwiseClone makes a shallow copy. That is enough here because every property is a
        /// value type, a Nullable of one, or an immutable string, so setting PartName on the copy
        /// leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members. CommonQuery supplies all the behaviour, and this class only fixes its row
    /// type to this DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
