/*
 * Describes the CrossConnectSetView view through three classes: one of constants, one of methods
 * that return column names and can prefix the view name, and DTOBasic, the mapped row read through
 * Query. Column names are repeated as literals in all three, so they have to be edited together.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.CrossConnectSetView
{
    /// <summary>
    /// Each value matches the Column strings on the DTOBasic property of the same name.
    /// </summary>
    public class SchemaDef
    {
        public const String TableOrViewName = "CrossConnectSetView";
        public const String FdGUID = "GUID";
        public const String FdPortGUID = "PortGUID";
        public const String FdAssignmentGUID = "AssignmentGUID";
        public const String FdSetMainGUID = "SetMainGUID";
        public const String FdSetMainPortGUID = "SetMainPortGUID";
    }
    public class SchemaName
    {
        public String TableOrViewName()
        {
            return "CrossConnectSetView";
        }
        /// <summary>
        /// FnGUID(true) gives "CrossConnectSetView.GUID"; without the flag only "GUID" is returned.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "CrossConnectSetView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnPortGUID(Boolean includeTableName = false)
        {
            var fieldName = "PortGUID";
            if (includeTableName)
            {
                fieldName = "CrossConnectSetView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnAssignmentGUID(Boolean includeTableName = false)
        {
            var fieldName = "AssignmentGUID";
            if (includeTableName)
            {
                fieldName = "CrossConnectSetView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnSetMainGUID(Boolean includeTableName = false)
        {
            var fieldName = "SetMainGUID";
            if (includeTableName)
            {
                fieldName = "CrossConnectSetView" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The last of five methods, one per column, each repeating the same prefix rule.
        /// </summary>
        public String FnSetMainPortGUID(Boolean includeTableName = false)
        {
            var fieldName = "SetMainPortGUID";
            if (includeTableName)
            {
                fieldName = "CrossConnectSetView" + "." + fieldName;
            }
            return fieldName;
        }
    }
    /// <summary>
    /// ExplicitColumns means only properties carrying a Unique.Lib.NPoco Column attribute are
    /// mapped; the TableOrView and TableName attributes each give the view name.
    /// </summary>
    [Serializable]
    [TableOrView("CrossConnectSetView")]
    [TableName("CrossConnectSetView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Model
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// PortGUID and SetMainPortGUID are nullable, so they can be null; GUID, AssignmentGUID and
        /// SetMainGUID are not, and always carry a value.
        /// </summary>
        [Unique.Lib.NPoco.Column("PortGUID")]
        [Unique.Utilities.DTO.Reflection.Column("PortGUID")]
        public Guid? PortGUID { get; set; }
        [Unique.Lib.NPoco.Column("AssignmentGUID")]
        [Unique.Utilities.DTO.Reflection.Column("AssignmentGUID")]
        public Guid AssignmentGUID { get; set; }
        [Unique.Lib.NPoco.Column("SetMainGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SetMainGUID")]
        public Guid SetMainGUID { get; set; }
        [Unique.Lib.NPoco.Column("SetMainPortGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SetMainPortGUID")]
        public Guid? SetMainPortGUID { get; set; }
        #endregion Model
        #region Copy
        /// <summary>
        /// MemberwiseClone copies every property by value here, since all are Guid or Guid?, so the
        /// copy and its source are independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
        #endregion // Copy
    }
    /// <summary>
    /// Only fixes the CommonQuery type argument to this namespace's DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
