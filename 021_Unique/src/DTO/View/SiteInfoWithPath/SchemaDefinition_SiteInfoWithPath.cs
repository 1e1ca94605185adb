/*
 * Maps the SiteInfoWithPath view. SchemaDef holds the view name and six column names as constants,
 * SchemaName returns those names with an optional view prefix, and DTOBasic is one row of the
 * view. Each DTOBasic property carries a Column attribute for the Unique.Utilities.DTO.Reflection
 * layer and one for the Unique.Lib.NPoco layer, both naming the same column. Query gives
 * CommonQuery over DTOBasic and adds nothing.
 */
using System;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SiteInfoWithPath {
    #region Schema defined as flat admin.
    public class SchemaDef {
        public const string TableOrViewName = "SiteInfoWithPath";

        public const string FdGUID = "GUID";
        public const string FdSiteName = "Site_Name";
        public const string FdSitePath = "Site_Path";
        public const string FdSiteLevel = "Site_Level";
        public const string FdSiteCode = "Site_Code";
        public const string FdParentGUID = "ParentGUID";
    }
    /// <summary>
    /// Each Fn method returns the bare column name by default; passing true prepends the view name
    /// and a dot. For example, FnSiteCode(true) returns "SiteInfoWithPath.Site_Code".
    /// </summary>
    public class SchemaName {
        public string TableOrViewName() { return "SiteInfoWithPath"; }
        public string FnGUID(bool includeTableName = false) {
            var voReturned = "GUID";
            if (includeTableName) {
                voReturned = "SiteInfoWithPath." + voReturned;
            }

            return voReturned;
        }
        public string FnSiteName(bool includeTableName = false) {
            var voReturned = "Site_Name";
            if (includeTableName) {
                voReturned = "SiteInfoWithPath." + voReturned;
            }

            return voReturned;
        }
        public string FnSitePath(bool includeTableName = false) {
            var voReturned = "Site_Path";
            if (includeTableName) {
                voReturned = "SiteInfoWithPath." + voReturned;
            }

            return voReturned;
        }
        public string FnSiteLevel(bool includeTableName = false) {
            var voReturned = "Site_Level";
            if (includeTableName) {
                voReturned = "SiteInfoWithPath." + voReturned;
            }

            return voReturned;
        }
        public string FnSiteCode(bool includeTableName = false) {
            var voReturned = "Site_Code";
            if (includeTableName) {
                voReturned = "SiteInfoWithPath." + voReturned;
            }

            return voReturned;
        }
        public string FnParentGUID(bool includeTableName = false) {
            var voReturned = "ParentGUID";
            if (includeTableName) {
                voReturned = "SiteInfoWithPath." + voReturned;
            }

            return voReturned;
        }
    }
    [Serializable]
    [TableOrView("SiteInfoWithPath")]
    [TableName("SiteInfoWithPath")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Site_Name")]
        [Unique.Lib.NPoco.Column("Site_Name")]
        public string SiteName { get; set; }
        /// <summary>
        /// SitePath is held as plain text; this type does not split or check it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Site_Path")]
        [Unique.Lib.NPoco.Column("Site_Path")]
        public string SitePath { get; set; }
        /// <summary>
        /// A byte, so SiteLevel can only hold 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Site_Level")]
        [Unique.Lib.NPoco.Column("Site_Level")]
        public byte SiteLevel { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Site_Code")]
        [Unique.Lib.NPoco.Column("Site_Code")]
        public string SiteCode { get; set; }
        /// <summary>
        /// Nullable, so a NULL ParentGUID reads back as null. Code that walks ParentGUID values
        /// must handle null before using Value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ParentGUID")]
        [Unique.Lib.NPoco.Column("ParentGUID")]
        public Nullable<System.Guid> ParentGUID { get; set; }
        /// <summary>
        /// Shallow copy through MemberwiseClone. Every property is a value type or a string, which
        /// cannot be changed in place, so the copy is independent of the original.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    }
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {
        public Query() {
        }
    }
    #endregion
}
