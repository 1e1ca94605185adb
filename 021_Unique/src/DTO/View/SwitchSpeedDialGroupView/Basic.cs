/*
 * Describes one row of the SwitchSpeedDialGroupView view. SchemaDef holds the view and column
 * names as constants, and SchemaName returns them, optionally prefixed with the view name.
 * DTOBasic ties each column to a property through two column attributes that read the same
 * constant, so a column rename is made in one place. Query binds CommonQuery to DTOBasic.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SwitchSpeedDialGroupView
{
    /// <summary>
    /// Kept as const because the DTOBasic attributes below use these as arguments, and attribute
    /// arguments must be compile-time constants.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSpeedDialGroupView";

        public const string FdSwitchSpeedDialGroupGUID = "SwitchSpeedDialGroupGUID";
        /// <summary>
        /// DTOBasic holds Begin_Range and End_Range as strings, so callers receive raw text and
        /// must parse it themselves before comparing the values as numbers.
        /// </summary>
        public const string FdBeginRange = "Begin_Range";
        public const string FdEndRange = "End_Range";
        public const string FdGUID = "GUID";
        public const string FdPosition = "Position";
        public const string FdNumber = "Number";
        public const string FdName = "Name";
    }

    /// <summary>
    /// Stateless helpers. By default each Fn method returns the bare column name; when
    /// includeTableName is true it returns the view name, a dot and the column name. For example,
    /// FnBeginRange(true) gives SwitchSpeedDialGroupView.Begin_Range.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnSwitchSpeedDialGroupGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdSwitchSpeedDialGroupGUID;
            // Pass true when a query names more than one source, since a bare column such as GUID
            // could then be ambiguous.
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnBeginRange(bool includeTableName = false)
        {
            var name = SchemaDef.FdBeginRange;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnEndRange(bool includeTableName = false)
        {
            var name = SchemaDef.FdEndRange;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdGUID;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnPosition(bool includeTableName = false)
        {
            var name = SchemaDef.FdPosition;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnNumber(bool includeTableName = false)
        {
            var name = SchemaDef.FdNumber;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnName(bool includeTableName = false)
        {
            var name = SchemaDef.FdName;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }
    }

    /// <summary>
    /// TableOrView takes a literal while TableName takes SchemaDef.TableOrViewName; both name the
    /// same view and must be kept equal by hand.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSpeedDialGroupView")]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSwitchSpeedDialGroupGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchSpeedDialGroupGUID)]
        public Guid SwitchSpeedDialGroupGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBeginRange)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBeginRange)]
        public string BeginRange { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdEndRange)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEndRange)]
        public string EndRange { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// A byte, so Position holds only 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPosition)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPosition)]
        public byte Position { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdNumber)]
        public string Number { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdName)]
        public string Name { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable
        /// string, so changing the copy's properties never alters the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members; it only closes CommonQuery over DTOBasic, giving callers a named query type
    /// for this view.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
