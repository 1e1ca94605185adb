/*
 * Maps the TDMToVoipProjectItems table, whose rows hold a GUID key, two Guid columns, a text
 * column, a byte column and six bool flags. SchemaDef names the columns, and SchemaName returns
 * those names bare or prefixed with the table name. DTOBasic binds each property to its column
 * through a reflection Column attribute and an NPoco.Column attribute. Compare.IsMatch checks two
 * rows field by field, Copy gives a shallow clone, and Query.GetHelper returns a fresh
 * InstanceTableQuery typed over DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
////////////////////////////////////////////////////////////////////////////////
//** Table DTO Class definition for TDMToVoipProjectItems
namespace Unique.DTO.Table.TDMToVoipProjectItems
{
    public class SchemaDef
    {
        public const string TableOrViewName = "TDMToVoipProjectItems";
        public const string FdGUID = "GUID";
        public const string FdProjectGuid = "ProjectGuid";
        public const string FdSetMainGuid = "SetMainGuid";
        public const string FdSelected = "Selected";
        /// <summary>
        /// Several names contain underscores and differ from their properties, e.g. VoIP_Number
        /// backs VoIPNumber and Delete_TDM_Record backs DeleteTDMRecord, so SQL must use these
        /// names, not property names.
        /// </summary>
        public const string FdVoIPNumber = "VoIP_Number";
        public const string FdConversionStatus = "Conversion_Status";
        public const string FdConvertToExistingVoIPNumber = "Convert_To_Existing_VoIP_Number";
        public const string FdCopyFacilities = "Copy_Facilities";
        public const string FdCopyAccounting = "Copy_Accounting";
        public const string FdMoveEquipment = "Move_Equipment";
        public const string FdDeleteTDMRecord = "Delete_TDM_Record";
    }
    //// Schema name helper
    public class SchemaName
    {
        public string TableOrViewName() => SchemaDef.TableOrViewName;
        /// <summary>
        /// With includeTableName true, FnGUID gives "TDMToVoipProjectItems.GUID". The qualified
        /// form keeps the name distinct when a query also reads one of the other TDMToVoip tables,
        /// each of which has its own GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID) : SchemaDef.FdGUID;
        public string FnProjectGuid(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdProjectGuid) : SchemaDef.FdProjectGuid;
        public string FnSetMainGuid(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdSetMainGuid) : SchemaDef.FdSetMainGuid;
        public string FnSelected(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdSelected) : SchemaDef.FdSelected;
        public string FnVoIPNumber(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdVoIPNumber) : SchemaDef.FdVoIPNumber;
        public string FnConversionStatus(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdConversionStatus) : SchemaDef.FdConversionStatus;
        /// <summary>
        /// FnConvertToExistingVoIPNumber(false) returns "Convert_To_Existing_VoIP_Number", the
        /// underscored database name, not the property name ConvertToExistingVoIPNumber.
        /// </summary>
        public string FnConvertToExistingVoIPNumber(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdConvertToExistingVoIPNumber) : SchemaDef.FdConvertToExistingVoIPNumber;
        public string FnCopyFacilities(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdCopyFacilities) : SchemaDef.FdCopyFacilities;
        public string FnCopyAccounting(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdCopyAccounting) : SchemaDef.FdCopyAccounting;
        public string FnMoveEquipment(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdMoveEquipment) : SchemaDef.FdMoveEquipment;
        public string FnDeleteTDMRecord(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdDeleteTDMRecord) : SchemaDef.FdDeleteTDMRecord;
    }
    /// <summary>
    /// Serializable covers every backing field. Under NPoco.ExplicitColumns, a property added
    /// without an NPoco.Column attribute is skipped by NPoco, while the reflection layer goes by
    /// its own Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The Bravovo Column takes the SchemaDef constant, but the NPoco Column repeats the name
        /// as a literal. Changing a constant without its literal makes the two mappings point at
        /// different columns.
        /// </summary>
        [PrimaryKey][Column(SchemaDef.FdGUID)][NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Column(SchemaDef.FdProjectGuid)][NPoco.Column("ProjectGuid")]
        public Guid ProjectGuid { get; set; }
        [Column(SchemaDef.FdSetMainGuid)][NPoco.Column("SetMainGuid")]
        public Guid SetMainGuid { get; set; }
        /// <summary>
        /// The bool flags default to false on a new DTOBasic, so an unset Selected cannot be told
        /// apart from an explicit false.
        /// </summary>
        [Column(SchemaDef.FdSelected)][NPoco.Column("Selected")]
        public bool Selected { get; set; }
        [Column(SchemaDef.FdVoIPNumber)][NPoco.Column("VoIP_Number")]
        public string VoIPNumber { get; set; }
        /// <summary>
        /// ConversionStatus is a byte, so it holds 0 to 255. Code assigning an int must cast, and
        /// an unchecked cast wraps, e.g. 256 becomes 0.
        /// </summary>
        [Column(SchemaDef.FdConversionStatus)][NPoco.Column("Conversion_Status")]
        public byte ConversionStatus { get; set; }
        [Column(SchemaDef.FdConvertToExistingVoIPNumber)][NPoco.Column("Convert_To_Existing_VoIP_Number")]
        public bool ConvertToExistingVoIPNumber { get; set; }
        [Column(SchemaDef.FdCopyFacilities)][NPoco.Column("Copy_Facilities")]
        public bool CopyFacilities { get; set; }
        [Column(SchemaDef.FdCopyAccounting)][NPoco.Column("Copy_Accounting")]
        public bool CopyAccounting { get; set; }
        [Column(SchemaDef.FdMoveEquipment)][NPoco.Column("Move_Equipment")]
        public bool MoveEquipment { get; set; }
        [Column(SchemaDef.FdDeleteTDMRecord)][NPoco.Column("Delete_TDM_Record")]
        public bool DeleteTDMRecord { get; set; }

        //// Clone
        public DTOBasic Copy() => (DTOBasic)MemberwiseClone();
    }
    //// Implements Compare
    public class Compare
    {
        //// Is match
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Eleven fields are compared in declaration order, returning false at the first
            // difference. VoIPNumber is the only string and compares ordinally, with null equal
            // only to null; the other fields are value types. A null argument throws
            // NullReferenceException on this line.
            if (first.GUID != second.GUID) return false;
            else if (first.ProjectGuid != second.ProjectGuid) return false;
            else if (first.SetMainGuid != second.SetMainGuid) return false;
            else if (first.Selected != second.Selected) return false;
            else if (first.VoIPNumber != second.VoIPNumber) return false;
            else if (first.ConversionStatus != second.ConversionStatus) return false;
            else if (first.ConvertToExistingVoIPNumber != second.ConvertToExistingVoIPNumber) return false;
            else if (first.CopyFacilities != second.CopyFacilities) return false;
            else if (first.CopyAccounting != second.CopyAccounting) return false;
            else if (first.MoveEquipment != second.MoveEquipment) return false;
            else if (first.DeleteTDMRecord != second.DeleteTDMRecord) return false;
            else return true;
        }
    }
    /// Database Query Helpers
    //// Implements DAODataCommand
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        //// Get query helper
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call allocates a new helper. The type arguments bind it to this namespace's
            // DTOBasic and SchemaName, not to the like-named classes of the other tables.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
