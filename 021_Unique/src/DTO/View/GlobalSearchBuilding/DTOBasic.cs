/*
 * Maps the GlobalSearchBuilding view for the data layer. SchemaDef and SchemaName give its column
 * names, as constants and as methods that can add the view name as a prefix. DTOBasic holds one
 * row, and each property is tied to its column by attributes from both
 * Unique.Utilities.DTO.Reflection and Unique.Lib.NPoco. Query closes CommonQuery over DTOBasic and
 * adds nothing of its own. Each column string is written separately in all three places, so
 * renaming or adding a column means changing SchemaDef, SchemaName and the DTOBasic attributes
 * together.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.GlobalSearchBuilding
{
    /// <summary>
    /// Constants are inlined into calling code at compile time, so callers only see a changed value
    /// after they are rebuilt. Each holds the bare column name, matching the attribute text on the
    /// corresponding DTOBasic property.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "GlobalSearchBuilding";
        public const string FdGUID = "GUID";
        public const string FdSolrCategory = "SolrCategory";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdBuildingTypeGUID = "BuildingTypeGUID";
        /// <summary>
        /// Constant names drop the underscores that the view columns keep, so
        /// FdPrimarySearchFieldBuildingName holds PrimarySearchField_Building_Name.
        /// </summary>
        public const string FdPrimarySearchFieldBuildingName = "PrimarySearchField_Building_Name";
        public const string FdSecondarySearchFieldDirectoryBuildingName = "SecondarySearchField_Directory_Building_Name";
        public const string FdSecondarySearchFieldDescription = "SecondarySearchField_Description";
        public const string FdSecondarySearchFieldBuildingMisc1 = "SecondarySearchField_Building_Misc_1";
        public const string FdSecondarySearchFieldBuildingMisc2 = "SecondarySearchField_Building_Misc_2";
        public const string FdSecondarySearchFieldBuildingMisc3 = "SecondarySearchField_Building_Misc_3";
        public const string FdSecondarySearchFieldBuildingMisc4 = "SecondarySearchField_Building_Misc_4";
        public const string FdSecondarySearchFieldBuildingMisc5 = "SecondarySearchField_Building_Misc_5";
        public const string FdSecondarySearchFieldSite = "SecondarySearchField_Site";
        public const string FdSecondarySearchFieldBuildingType = "SecondarySearchField_Building_Type";
    }

    /// <summary>
    /// Holds no state: every method returns a literal, so one instance can serve any number of
    /// calls in any order.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "GlobalSearchBuilding";
        }
        /// <summary>
        /// With includeTableName false this returns the bare name. With true it prepends the view
        /// name and a dot, so FnGUID(true) gives GlobalSearchBuilding.GUID. Nothing is quoted or
        /// bracketed.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = "GUID";
            // The prefix literal is repeated in each method rather than taken from
            // TableOrViewName(), so every copy must be updated if the view name changes.
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnSolrCategory(bool includeTableName = false)
        {
            string fdName = "SolrCategory";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string fdName = "SiteGUID";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnBuildingTypeGUID(bool includeTableName = false)
        {
            string fdName = "BuildingTypeGUID";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnPrimarySearchFieldBuildingName(bool includeTableName = false)
        {
            string fdName = "PrimarySearchField_Building_Name";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnSecondarySearchFieldDirectoryBuildingName(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Directory_Building_Name";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnSecondarySearchFieldDescription(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Description";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        /// <summary>
        /// The five Misc methods differ only in their trailing digit;
        /// FnSecondarySearchFieldBuildingMisc1(true) returns
        /// GlobalSearchBuilding.SecondarySearchField_Building_Misc_1.
        /// </summary>
        public string FnSecondarySearchFieldBuildingMisc1(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Building_Misc_1";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnSecondarySearchFieldBuildingMisc2(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Building_Misc_2";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnSecondarySearchFieldBuildingMisc3(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Building_Misc_3";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnSecondarySearchFieldBuildingMisc4(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Building_Misc_4";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnSecondarySearchFieldBuildingMisc5(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Building_Misc_5";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnSecondarySearchFieldSite(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Site";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
        public string FnSecondarySearchFieldBuildingType(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Building_Type";
            if (includeTableName)
            {
                fdName = "GlobalSearchBuilding." + fdName;
            }
            return fdName;
        }
    }

    /// <summary>
    /// Serializable marks instances for the runtime serializers that require the attribute.
    /// TableName together with ExplicitColumns makes NPoco map only properties that carry its
    /// Column attribute, so NPoco ignores any property added without one.
    /// </summary>
    [Serializable]
    [TableOrView("GlobalSearchBuilding")]
    [TableName("GlobalSearchBuilding")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Column appears twice on each property, with full namespaces, because both imported
        /// namespaces define a Column attribute and the short name would be an ambiguous reference.
        /// The two strings on a property must name the same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SolrCategory")]
        [Unique.Lib.NPoco.Column("SolrCategory")]
        public string SolrCategory { get; set; }
        /// <summary>
        /// SiteGUID and BuildingTypeGUID are also plain Guid, so this class has no null state for
        /// either of them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("BuildingTypeGUID")]
        [Unique.Lib.NPoco.Column("BuildingTypeGUID")]
        public Guid BuildingTypeGUID { get; set; }
        /// <summary>
        /// Property names drop the underscores of the columns they map, so it is the attribute
        /// text, not the property name, that decides which column is read.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Building_Name")]
        [Unique.Lib.NPoco.Column("PrimarySearchField_Building_Name")]
        public string PrimarySearchFieldBuildingName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Building_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Directory_Building_Name")]
        public string SecondarySearchFieldDirectoryBuildingName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Description")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Description")]
        public string SecondarySearchFieldDescription { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Building_Misc_1")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Building_Misc_1")]
        public string SecondarySearchFieldBuildingMisc1 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Building_Misc_2")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Building_Misc_2")]
        public string SecondarySearchFieldBuildingMisc2 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Building_Misc_3")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Building_Misc_3")]
        public string SecondarySearchFieldBuildingMisc3 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Building_Misc_4")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Building_Misc_4")]
        public string SecondarySearchFieldBuildingMisc4 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Building_Misc_5")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Building_Misc_5")]
        public string SecondarySearchFieldBuildingMisc5 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Site")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Site")]
        public string SecondarySearchFieldSite { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Building_Type")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Building_Type")]
        public string SecondarySearchFieldBuildingType { get; set; }
        
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a Guid or an immutable
        /// string, so setting a property on the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
		}
    }
	
    /// <summary>
    /// Adds no members. It only fixes CommonQuery's type argument to this namespace's DTOBasic,
    /// which shares its name with the DTOBasic of the GlobalSearchCellPhone namespace.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
	}
}
