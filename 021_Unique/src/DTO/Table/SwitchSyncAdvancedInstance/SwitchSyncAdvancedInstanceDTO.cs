/*
 * Maps the SwitchSyncAdvancedInstance table, keyed by GUID, to a row object. Its columns are GUID,
 * SwitchSyncLogGUID and Advanced_Sync_Option. SchemaDef stores these names once. SchemaName hands
 * them out, with the table prefix if asked, and DTOBasic's attributes point at the same constants,
 * so the names stay consistent across mapping and lookups.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using System;
using Reflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchSyncAdvancedInstance
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSyncAdvancedInstance";
        public const string FdGUID = "GUID";
        public const string FdSwitchSyncLogGUID = "SwitchSyncLogGUID";
        public const string FdAdvancedSyncOption = "Advanced_Sync_Option";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        public string FnGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        /// <summary>
        /// For example, FnSwitchSyncLogGUID() returns "SwitchSyncLogGUID" and
        /// FnSwitchSyncLogGUID(true) returns "SwitchSyncAdvancedInstance.SwitchSyncLogGUID".
        /// </summary>
        public string FnSwitchSyncLogGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdSwitchSyncLogGUID;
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
    /// <summary>
    /// ExplicitColumns limits mapping to properties that carry a Column attribute, so a new
    /// property stays unmapped until it gets one.
    /// </summary>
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

        [Column(SchemaDef.FdSwitchSyncLogGUID)]
        [Reflection.Column(SchemaDef.FdSwitchSyncLogGUID)]
        public Guid SwitchSyncLogGUID { get; set; }

        [Column(SchemaDef.FdAdvancedSyncOption)]
        [Reflection.Column(SchemaDef.FdAdvancedSyncOption)]
        public string AdvancedSyncOption { get; set; }

        /// <summary>
        /// Returns a shallow copy. Because the properties are Guids and strings, the copy and the
        /// original share no state that could be changed through either one.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
