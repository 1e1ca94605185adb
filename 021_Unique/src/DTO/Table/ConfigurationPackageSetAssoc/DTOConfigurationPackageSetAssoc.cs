/*
 * Maps the ConfigurationPackageSetAssoc table, where each row links one package GUID to one set
 * template GUID under its own GUID key. SchemaDef holds constant names for the DTOBasic
 * attributes, and SchemaName returns the same names, optionally table-qualified. Compare tests all
 * three GUIDs for equality, and Query provides a helper typed on DTOBasic and SchemaName.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using static Unique.DTO.Table.ConfigurationPackageSetAssoc.SchemaDef;

namespace Unique.DTO.Table.ConfigurationPackageSetAssoc
{
    /// <summary>
    /// Kept const so the attributes can take them; SchemaName repeats each literal, and the two
    /// must match.
    /// </summary>
    public class SchemaDef 
    {
        public const string TableOrViewName = "ConfigurationPackageSetAssoc";
        public const string FdGUID = "GUID";
        public const string FdPackageGUID = "PackageGUID";
        public const string FdSetTemplateGUID = "SetTemplateGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConfigurationPackageSetAssoc" ;
        }
        public string FnGUID(bool includeTableName = false)
        {
            var result = "GUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageSetAssoc." + result;
            }

            return result;
        }
        public string FnPackageGUID(bool includeTableName = false)
        {
            var result = "PackageGUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageSetAssoc." + result;
            }

            return result;
        }
        /// <summary>
        /// FnSetTemplateGUID(true) returns ConfigurationPackageSetAssoc.SetTemplateGUID and
        /// FnSetTemplateGUID() returns SetTemplateGUID.
        /// </summary>
        public string FnSetTemplateGUID(bool includeTableName = false)
        {
            var result = "SetTemplateGUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageSetAssoc." + result;
            }

            return result;
        }
    }

    /// <summary>
    /// This is a Basic Class will all Basic column
    /// </summary>
    [Serializable]
    [TableOrView(TableOrViewName)]
    [TableName(TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(FdGUID)]
        [Unique.Lib.NPoco.Column(FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// Non-nullable link columns, so an unset link reads as Guid.Empty rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdPackageGUID)]
        [Unique.Lib.NPoco.Column(FdPackageGUID)]
        public Guid PackageGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdSetTemplateGUID)]
        [Unique.Lib.NPoco.Column(FdSetTemplateGUID)]
        public Guid SetTemplateGUID { get; set; }

        /// <summary>
        /// Create a Copy of the Current Instance.
        /// Exluding any foregin reference
        /// </summary>
        public DTOBasic Copy()
        {
            // Shallow copy; the three Guid properties are value types, so the copy is fully
            // separate.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Includes the row GUID, so two rows with the same package and template but different keys
        /// are not a match. Null arguments throw.
        /// </summary>
        static public bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.PackageGUID != second.PackageGUID) return false;
			if (first.SetTemplateGUID != second.SetTemplateGUID) return false;
			return true;
		}

    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a fresh InstanceTableQuery on every call.
        /// </summary>
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
