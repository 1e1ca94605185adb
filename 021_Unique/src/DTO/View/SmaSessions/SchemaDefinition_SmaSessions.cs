/*
 * Maps the SmaSessions view. SchemaName supplies its name and each column name, optionally
 * prefixed with "SmaSessions.". DTOBasic holds one row, with matching attributes for both mapping
 * layers, and Query is CommonQuery typed to DTOBasic. Column names for this view come from
 * SchemaName methods and the attributes on DTOBasic.
 */
using System;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SmaSessions {
    #region Schema defined as flat admin.

    public class SchemaName {
        public string TableOrViewName() { return "SmaSessions"; }
        /// <summary>
        /// Returns "SessionID", or "SmaSessions.SessionID" when includeTableName is true.
        /// </summary>
        public string FnSessionID(bool includeTableName = false) {
            var voReturned = "SessionID";
            if (includeTableName) {
                voReturned = "SmaSessions." + voReturned;
            }

            return voReturned;
        }
        public string FnSwitchGUID(bool includeTableName = false) {
            var voReturned = "SwitchGUID";
            if (includeTableName) {
                voReturned = "SmaSessions." + voReturned;
            }

            return voReturned;
        }
        public string FnUserGUID(bool includeTableName = false) {
            var voReturned = "UserGUID";
            if (includeTableName) {
                voReturned = "SmaSessions." + voReturned;
            }

            return voReturned;
        }
        public string FnDate(bool includeTableName = false) {
            var voReturned = "Date";
            if (includeTableName) {
                voReturned = "SmaSessions." + voReturned;
            }

            return voReturned;
        }
        public string FnStartTime(bool includeTableName = false) {
            var voReturned = "StartTime";
            if (includeTableName) {
                voReturned = "SmaSessions." + voReturned;
            }

            return voReturned;
        }
    }
    /// <summary>
    /// This row type has no GUID property and does not implement GUIDField; SessionID, SwitchGUID
    /// and UserGUID are plain Guids, so none of them can hold null.
    /// </summary>
    [Serializable]
    [TableOrView("SmaSessions")]
    [TableName("SmaSessions")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase {
        [Unique.Utilities.DTO.Reflection.Column("SessionID")]
        [Unique.Lib.NPoco.Column("SessionID")]
        public System.Guid SessionID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public System.Guid UserGUID { get; set; }
        /// <summary>
        /// Date and StartTime are held as text. This type does no parsing, so any conversion to a
        /// date or time is left to callers, and a badly formed value passes through unchanged.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Date")]
        [Unique.Lib.NPoco.Column("Date")]
        public string Date { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("StartTime")]
        [Unique.Lib.NPoco.Column("StartTime")]
        public string StartTime { get; set; }
        /// <summary>
        /// Shallow copy. Three Guids and two strings give the copy no changeable state shared with
        /// the original.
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
