/*
 * Describes the ConnectivityTerminalList view. SchemaDef holds its six column names as constants,
 * SchemaName returns them from methods that can prefix the view name, and DTOBasic is the mapped
 * row that Query reads through the shared CommonQuery base. The three keep separate copies of
 * every name, so a column change has to be made in each of them.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.ConnectivityTerminalList
{
    /// <summary>
    /// Values must equal the Column attribute strings on DTOBasic. No column here has an
    /// underscore, so constant names and values differ only by the Fd prefix.
    /// </summary>
    public class SchemaDef
    {
        public const String TableOrViewName = "ConnectivityTerminalList";
        public const String FdGUID = "GUID";
        public const String FdCrossConnectGUID = "CrossConnectGUID";
        public const String FdPosition = "Position";
        public const String FdSiteGUID = "SiteGUID";
        public const String FdBuildingGUID = "BuildingGUID";
        public const String FdTerminalGUID = "TerminalGUID";
    }
    /// <summary>
    /// Has no fields, so results depend only on the flag passed.
    /// </summary>
    public class SchemaName
    {
        public String TableOrViewName()
        {
            return "ConnectivityTerminalList";
        }
        /// <summary>
        /// FnGUID(true) returns "ConnectivityTerminalList.GUID"; the default false returns "GUID"
        /// alone.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "ConnectivityTerminalList" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnCrossConnectGUID(Boolean includeTableName = false)
        {
            var fieldName = "CrossConnectGUID";
            if (includeTableName)
            {
                fieldName = "ConnectivityTerminalList" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnPosition(Boolean includeTableName = false)
        {
            var fieldName = "Position";
            if (includeTableName)
            {
                fieldName = "ConnectivityTerminalList" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnSiteGUID(Boolean includeTableName = false)
        {
            var fieldName = "SiteGUID";
            if (includeTableName)
            {
                fieldName = "ConnectivityTerminalList" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnBuildingGUID(Boolean includeTableName = false)
        {
            var fieldName = "BuildingGUID";
            if (includeTableName)
            {
                fieldName = "ConnectivityTerminalList" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnTerminalGUID(Boolean includeTableName = false)
        {
            var fieldName = "TerminalGUID";
            if (includeTableName)
            {
                fieldName = "ConnectivityTerminalList" + "." + fieldName;
            }
            return fieldName;
        }
    }
    /// <summary>
    /// ExplicitColumns limits mapping to properties with a Unique.Lib.NPoco Column attribute. Every
    /// property here is a non-nullable value type, so none can hold null.
    /// </summary>
    [Serializable]
    [TableOrView("ConnectivityTerminalList")]
    [TableName("ConnectivityTerminalList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Model
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// CrossConnectGUID, like the other GUID properties here, has no ? and so always carries a
        /// value.
        /// </summary>
        [Unique.Lib.NPoco.Column("CrossConnectGUID")]
        [Unique.Utilities.DTO.Reflection.Column("CrossConnectGUID")]
        public Guid CrossConnectGUID { get; set; }
        /// <summary>
        /// Position is an Int16 that is 0 until set, with a range of -32768 to 32767.
        /// </summary>
        [Unique.Lib.NPoco.Column("Position")]
        [Unique.Utilities.DTO.Reflection.Column("Position")]
        public Int16 Position { get; set; }
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        public Guid BuildingGUID { get; set; }
        [Unique.Lib.NPoco.Column("TerminalGUID")]
        [Unique.Utilities.DTO.Reflection.Column("TerminalGUID")]
        public Guid TerminalGUID { get; set; }
        #endregion Model
        #region Copy
        /// <summary>
        /// A shallow MemberwiseClone is a full copy here, because all six properties are value
        /// types.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
        #endregion // Copy
    }
    /// <summary>
    /// Binds CommonQuery to this namespace's DTOBasic and adds nothing else.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
