/*
 * Maps the SwitchSyncFieldAssociation table to a C# row class and supplies the helpers around it.
 * SchemaDef holds the table and column names as constants. Those same constants feed both the
 * project's own Column/TableOrView attributes and the NPoco attributes on DTOBasic, so one edit
 * renames a column for both mappers. SchemaName returns the names at run time, optionally
 * qualified by the table name. Query.GetHelper pairs DTOBasic with SchemaName in an
 * InstanceTableQuery, and Compare.IsMatch checks two rows field by field.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;

using NPoco = Unique.Lib.NPoco;
namespace Unique.DTO.Table.SwitchSyncFieldAssociation
{
    public class SchemaDef 
    {
        public const string TableOrViewName = "SwitchSyncFieldAssociation";
        public const string FdGUID = "GUID";
        public const string FdSwitchSyncProjectGUID = "SwitchSyncProjectGUID";
        public const string FdInternalColumnName = "InternalColumnName";
        public const string FdInternalTableName = "InternalTableName";
        public const string FdExternalColumnName = "ExternalColumnName";
        public const string FdDefaultValue = "DefaultValue";

    }

    /// <summary>
    /// SchemaName is passed as the second type argument of InstanceTableQuery in GetHelper. Its
    /// strings match SchemaDef but are written out separately, so a renamed column must be changed
    /// in both classes.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSyncFieldAssociation";
        }
        public string FnGUID(bool includeTableName = false)
        {
          string ret = "GUID";
            if (includeTableName)
            {
              ret = "SwitchSyncFieldAssociation." + ret;
            }
            return ret;
        }
        public string FnSwitchSyncProjectGUID(bool includeTableName = false)
        {
          string ret = "SwitchSyncProjectGUID";
            if (includeTableName)
            {
              ret = "SwitchSyncFieldAssociation." + ret;
            }
            return ret;
        }
        public string FnInternalColumnName(bool includeTableName = false)
        {
          string ret = "InternalColumnName";
            if (includeTableName)
            {
              ret = "SwitchSyncFieldAssociation." + ret;
            }
            return ret;
        }
        public string FnInternalTableName(bool includeTableName = false)
        {
          string ret = "InternalTableName";
            if (includeTableName)
            {
              ret = "SwitchSyncFieldAssociation." + ret;
            }
            return ret;
        }
        public string FnExternalColumnName(bool includeTableName = false)
        {
          string ret = "ExternalColumnName";
            if (includeTableName)
            {
              ret = "SwitchSyncFieldAssociation." + ret;
            }
            return ret;
        }
        public string FnDefaultValue(bool includeTableName = false)
        {
          string ret = "DefaultValue";
            if (includeTableName)
            {
              ret = "SwitchSyncFieldAssociation." + ret;
            }
            return ret;
        }

    }

    /// <summary>
    /// Under NPoco's ExplicitColumns only properties carrying NPoco.Column are mapped. GUID is
    /// named as the primary key in both attribute sets.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]          //TableOrViewName
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID {get; set;}
        [Column(SchemaDef.FdSwitchSyncProjectGUID)]
        [NPoco.Column(SchemaDef.FdSwitchSyncProjectGUID)]
        public Guid SwitchSyncProjectGUID {get; set;}
        [Column(SchemaDef.FdInternalColumnName)]
        [NPoco.Column(SchemaDef.FdInternalColumnName)]
        public string InternalColumnName {get; set;}
        [Column(SchemaDef.FdInternalTableName)]
        [NPoco.Column(SchemaDef.FdInternalTableName)]
        public string InternalTableName {get; set;}
        [Column(SchemaDef.FdExternalColumnName)]
        [NPoco.Column(SchemaDef.FdExternalColumnName)]
        public string ExternalColumnName {get; set;}
        [Column(SchemaDef.FdDefaultValue)]
        [NPoco.Column(SchemaDef.FdDefaultValue)]
        public string DefaultValue {get; set;}

        /// <summary>
        /// MemberwiseClone gives a shallow copy. Every member here is a Guid or an immutable
        /// string, so changes made to the copy's properties do not reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
          return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, since their members are read without a check. Strings
        /// compare by content and are case-sensitive, and two null strings count as equal, so
        /// DefaultValue null on both rows still matches. The check stops at the first differing
        /// field.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchSyncProjectGUID != second.SwitchSyncProjectGUID) return false;
            if (first.InternalColumnName != second.InternalColumnName) return false;
            if (first.InternalTableName != second.InternalTableName) return false;
            if (first.ExternalColumnName != second.ExternalColumnName) return false;
            if (first.DefaultValue != second.DefaultValue) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery on every call; nothing is cached between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
