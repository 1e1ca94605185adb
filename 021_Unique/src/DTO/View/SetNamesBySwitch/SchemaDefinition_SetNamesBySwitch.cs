/*
 * Describes the SetNamesBySwitch view three ways: SchemaDef holds its name and column names as
 * constants, and SchemaName returns the same names from methods that can add the view prefix.
 * DTOBasic holds one row, with each property tagged for two mapping layers, and Query binds
 * DTOBasic to the shared CommonQuery base.
 */
using System;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SetNamesBySwitch {
    #region Schema defined as flat admin.
    public class SchemaDef {
        public const string TableOrViewName = "SetNamesBySwitch";

        public const string FdGUID = "GUID";
        public const string FdSetTypeName = "Set_Type_Name";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SetNamesBySwitch"; }
        /// <summary>
        /// Returns "GUID", or "SetNamesBySwitch.GUID" when includeTableName is true, so the column
        /// can be named without ambiguity when more than one source has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            var voReturned = "GUID";
            if (includeTableName) {
                voReturned = "SetNamesBySwitch." + voReturned;
            }

            return voReturned;
        }
        public string FnSetTypeName(bool includeTableName = false) {
            var voReturned = "Set_Type_Name";
            if (includeTableName) {
                voReturned = "SetNamesBySwitch." + voReturned;
            }

            return voReturned;
        }
    }
    [Serializable]
    [TableOrView("SetNamesBySwitch")]
    [TableName("SetNamesBySwitch")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        public string SetTypeName { get; set; }
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Both properties are a Guid and a string, neither
        /// of which can be changed in place, so the copy shares nothing with the original that
        /// could be altered through it.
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
