/*
 * Maps rows of the SwitchSyncHuntGroupList view onto DTOBasic. Column names live once in
 * SchemaDef, and SchemaName hands them out bare or prefixed with the view name. Both column
 * attributes on each DTOBasic property point at the same constant. Query is an empty CommonQuery
 * over DTOBasic, and Copy gives a detached shallow copy of a row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SwitchSyncHuntGroupList
{
    /// <summary>
    /// Constants rather than fields, since they are also used as attribute arguments below.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSyncHuntGroupList";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDirectoryHuntGroupGUID = "DirectoryHuntGroupGUID";
        /// <summary>
        /// Several column names contain underscores that the matching property names drop; for
        /// example, Hunt_Group_Name maps to HuntGroupName. The attribute, not the property name,
        /// decides which column is read.
        /// </summary>
        public const string FdHuntGroupName = "Hunt_Group_Name";
        public const string FdPosition = "Position";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdPortName = "Port_Name";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdGUID;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdSwitchGUID;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnDirectoryHuntGroupGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdDirectoryHuntGroupGUID;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnHuntGroupName(bool includeTableName = false)
        {
            var name = SchemaDef.FdHuntGroupName;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnPosition(bool includeTableName = false)
        {
            var name = SchemaDef.FdPosition;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnDirectoryNumber(bool includeTableName = false)
        {
            var name = SchemaDef.FdDirectoryNumber;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnPortName(bool includeTableName = false)
        {
            var name = SchemaDef.FdPortName;
            // For example, FnPortName(true) returns SwitchSyncHuntGroupList.Port_Name; with the
            // default false only Port_Name comes back.
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }
    }

    /// <summary>
    /// Both TableOrView and TableName must name the same view; the first is a literal and would not
    /// follow a change to SchemaDef.TableOrViewName.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSyncHuntGroupList")]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// SwitchGUID is nullable, so a row may carry no switch and callers must check HasValue
        /// before using it; DirectoryHuntGroupGUID below is not nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid? SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDirectoryHuntGroupGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryHuntGroupGUID)]
        public Guid DirectoryHuntGroupGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdHuntGroupName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHuntGroupName)]
        public string HuntGroupName { get; set; }

        /// <summary>
        /// Position is an int here, unlike the byte Position in the speed-dial group view.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPosition)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPosition)]
        public int Position { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDirectoryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]
        public string DirectoryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPortName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPortName)]
        public string PortName { get; set; }

        /// <summary>
        /// Shallow copy. All members are value types, nullable value types or immutable strings, so
        /// the clone shares nothing that can be changed in place.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Empty subclass that fixes CommonQuery's type argument to this view's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
