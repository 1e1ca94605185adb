/*
 * Maps the SitePath view, which has three columns. SchemaDef holds the names as constants,
 * SchemaName returns them with an optional "SitePath." prefix, and DTOBasic holds one row. Query
 * is CommonQuery typed to DTOBasic.
 */
using System;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SitePath {
    #region Schema defined as flat admin.
    public class SchemaDef {
        public const string TableOrViewName = "SitePath";

        public const string FdGUID = "GUID";
        public const string FdSite = "Site";
        public const string FdSitePath = "Site_Path";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SitePath"; }
        public string FnGUID(bool includeTableName = false) {
            var voReturned = "GUID";
            if (includeTableName) {
                voReturned = "SitePath." + voReturned;
            }

            return voReturned;
        }
        public string FnSite(bool includeTableName = false) {
            var voReturned = "Site";
            if (includeTableName) {
                voReturned = "SitePath." + voReturned;
            }

            return voReturned;
        }
        public string FnSitePath(bool includeTableName = false) {
            var voReturned = "Site_Path";
            if (includeTableName) {
                voReturned = "SitePath." + voReturned;
            }

            return voReturned;
        }
    }
    /// <summary>
    /// Unlike most row types among these views, this DTOBasic implements only IDTOBase, not
    /// GUIDField, and its GUID is Nullable. A row's GUID may therefore be null, and code written
    /// against GUIDField cannot take these rows.
    /// </summary>
    [Serializable]
    [TableOrView("SitePath")]
    [TableName("SitePath")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Nullable<System.Guid> GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
        public string Site { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Site_Path")]
        [Unique.Lib.NPoco.Column("Site_Path")]
        public string SitePath { get; set; }
        /// <summary>
        /// MemberwiseClone makes a shallow copy. A nullable Guid and two strings cannot be changed
        /// in place, so the copy is independent of the original.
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
