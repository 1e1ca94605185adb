/*
 * Maps the StandardSetToSetMainAssoc link table, whose rows each pair one StandardSetGUID with one
 * SetMainGUID under their own GUID key. SchemaDef, SchemaName, DTOBasic, Compare and Query follow
 * the same pattern as the other table files: constant names, qualified names, row class, field
 * comparison and query helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.StandardSetToSetMainAssoc
{
    public class SchemaDef
    {
        /// <summary>
        /// Used in attribute arguments, so these must remain compile-time constants.
        /// </summary>
        public const string TableOrViewName = "StandardSetToSetMainAssoc";
        public const string FdGUID = "GUID";
        public const string FdStandardSetGUID = "StandardSetGUID";
        public const string FdSetMainGUID = "SetMainGUID";
    }
    
    public class SchemaName
    {
        public string TableOrViewName() { return "StandardSetToSetMainAssoc"; }
        /// <summary>
        /// FnSetMainGUID(true) returns "StandardSetToSetMainAssoc.SetMainGUID"; without the
        /// argument it returns just "SetMainGUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { var name = "GUID"; if (includeTableName) { name = "StandardSetToSetMainAssoc." + name; } return name; }
        public string FnStandardSetGUID(bool includeTableName = false) { var name = "StandardSetGUID"; if (includeTableName) { name = "StandardSetToSetMainAssoc." + name; } return name; }
        public string FnSetMainGUID(bool includeTableName = false) { var name = "SetMainGUID"; if (includeTableName) { name = "StandardSetToSetMainAssoc." + name; } return name; }       
    }

    /// <summary>
    /// This table has no version column, so DTOBasic has only the three Guid properties.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("StandardSetToSetMainAssoc")]
    [TableName("StandardSetToSetMainAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardSetGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStandardSetGUID)]
        public Guid StandardSetGUID
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMainGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetMainGUID)]
        public Guid SetMainGUID
        {
            get;
            set;
        }

        
        /// <summary>
        /// Every field is a Guid, so this shallow copy is fully independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Compares all three Guids, so two links to the same pair with different GUID keys do not
        /// match. Null arguments throw.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.StandardSetGUID != second.StandardSetGUID) return false;
            if (first.SetMainGUID != second.SetMainGUID) return false;
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A fresh helper is built on each call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
