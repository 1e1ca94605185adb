/*
 * Maps the SwitchSyncAdvancedDefault table to a row object. SchemaDef holds the table and column
 * names as constants, and SchemaName returns them as strings, bare or prefixed by the table name.
 * DTOBasic carries one row, and its mapping attributes read the same constants, so renaming a
 * column in SchemaDef changes both the attributes and the name helpers.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using System;
using Reflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchSyncAdvancedDefault
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSyncAdvancedDefault";
        public const string FdGUID = "GUID";
        public const string FdSwitchSyncProjectGUID = "SwitchSyncProjectGUID";
        /// <summary>
        /// The database spelling has underscores, but the property AdvancedSyncOption does not, so
        /// the Column attribute is what links the two.
        /// </summary>
        public const string FdAdvancedSyncOption = "Advanced_Sync_Option";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// When includeTableName is true, the result is table, dot, column. For example,
        /// FnGUID(true) gives "SwitchSyncAdvancedDefault.GUID". No quoting or brackets are added.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnSwitchSyncProjectGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdSwitchSyncProjectGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnAdvancedSyncOption(bool includeTableName = false)
        {
            string that = SchemaDef.FdAdvancedSyncOption;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }

    }
    [Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Reflection.PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [Reflection.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(SchemaDef.FdSwitchSyncProjectGUID)]
        [Reflection.Column(SchemaDef.FdSwitchSyncProjectGUID)]
        public Guid SwitchSyncProjectGUID { get; set; }

        [Column(SchemaDef.FdAdvancedSyncOption)]
        [Reflection.Column(SchemaDef.FdAdvancedSyncOption)]
        public string AdvancedSyncOption { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a Guid or an immutable
        /// string, so setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
