/*
 * Maps the SetTypeVirtualButtonList view. SchemaDef holds the view and column names as constants,
 * SchemaName hands back the same names with or without the view prefix, and DTOBasic carries one
 * row, tagged for both mapping layers. Query reuses CommonQuery for DTOBasic and adds nothing of
 * its own.
 */
using System;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SetTypeVirtualButtonList {
    #region Schema defined as flat admin.
    public class SchemaDef {
        public const string TableOrViewName = "SetTypeVirtualButtonList";

        public const string FdGUID = "GUID";
        public const string FdSwitchType = "SwitchType";
        public const string FdButtonType = "Button_Type";
        public const string FdVirtualButtonNumber = "Virtual_Button_Number";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SetTypeVirtualButtonList"; }
        public string FnGUID(bool includeTableName = false) {
            var voReturned = "GUID";
            if (includeTableName) {
                voReturned = "SetTypeVirtualButtonList." + voReturned;
            }

            return voReturned;
        }
        public string FnSwitchType(bool includeTableName = false) {
            var voReturned = "SwitchType";
            if (includeTableName) {
                voReturned = "SetTypeVirtualButtonList." + voReturned;
            }

            return voReturned;
        }
        /// <summary>
        /// The column text has an underscore, "Button_Type", while FnSwitchType's "SwitchType" has
        /// none. With includeTableName true, this returns "SetTypeVirtualButtonList.Button_Type".
        /// </summary>
        public string FnButtonType(bool includeTableName = false) {
            var voReturned = "Button_Type";
            if (includeTableName) {
                voReturned = "SetTypeVirtualButtonList." + voReturned;
            }

            return voReturned;
        }
        public string FnVirtualButtonNumber(bool includeTableName = false) {
            var voReturned = "Virtual_Button_Number";
            if (includeTableName) {
                voReturned = "SetTypeVirtualButtonList." + voReturned;
            }

            return voReturned;
        }
    }
    [Serializable]
    [TableOrView("SetTypeVirtualButtonList")]
    [TableName("SetTypeVirtualButtonList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SwitchType")]
        [Unique.Lib.NPoco.Column("SwitchType")]
        public byte SwitchType { get; set; }
        /// <summary>
        /// A byte, so ButtonType can only hold 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Button_Type")]
        [Unique.Lib.NPoco.Column("Button_Type")]
        public byte ButtonType { get; set; }
        /// <summary>
        /// A short holds -32768 to 32767, so a Virtual_Button_Number outside that range cannot be
        /// stored in this row type.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Virtual_Button_Number")]
        [Unique.Lib.NPoco.Column("Virtual_Button_Number")]
        public short VirtualButtonNumber { get; set; }
        /// <summary>
        /// Shallow copy through MemberwiseClone. All four properties are value types, so the copy
        /// is fully independent of the original.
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
