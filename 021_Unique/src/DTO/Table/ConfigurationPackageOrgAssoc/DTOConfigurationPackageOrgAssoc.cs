/*
 * Maps the ConfigurationPackageOrgAssoc table, where each row links one package GUID to one
 * organization GUID under its own GUID key. SchemaDef supplies the constant names used by the
 * DTOBasic attributes, and SchemaName returns the same names, optionally prefixed with the table
 * name. Compare checks all three GUIDs, and Query provides a helper typed on DTOBasic and
 * SchemaName.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using static Unique.DTO.Table.ConfigurationPackageOrgAssoc.SchemaDef;

namespace Unique.DTO.Table.ConfigurationPackageOrgAssoc
{
    /// <summary>
    /// Kept const for the attribute arguments; the literals in SchemaName must be edited alongside
    /// these.
    /// </summary>
    public class SchemaDef 
    {
        public const string TableOrViewName = "ConfigurationPackageOrgAssoc";
        public const string FdGUID = "GUID";
        public const string FdPackageGUID = "PackageGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConfigurationPackageOrgAssoc" ;
        }
        public string FnGUID(bool includeTableName = false)
        {
            var result = "GUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageOrgAssoc." + result;
            }

            return result;
        }
        public string FnPackageGUID(bool includeTableName = false)
        {
            var result = "PackageGUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageOrgAssoc." + result;
            }

            return result;
        }
        /// <summary>
        /// FnOrganizationGUID(true) gives ConfigurationPackageOrgAssoc.OrganizationGUID, and
        /// FnOrganizationGUID() gives OrganizationGUID.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            var result = "OrganizationGUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageOrgAssoc." + result;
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
        /// Both link columns are non-nullable Guids, so an unset link is Guid.Empty, not null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdPackageGUID)]
        [Unique.Lib.NPoco.Column(FdPackageGUID)]
        public Guid PackageGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(FdOrganizationGUID)]
        public Guid OrganizationGUID { get; set; }

        /// <summary>
        /// Create a Copy of the Current Instance.
        /// Exluding any foregin reference
        /// </summary>
        public DTOBasic Copy()
        {
            // Shallow copy of three Guids, so the copy is independent of the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// The row key is compared too, so two rows linking the same package and organization under
        /// different GUIDs do not match. Neither argument may be null.
        /// </summary>
        static public bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.PackageGUID != second.PackageGUID) return false;
			if (first.OrganizationGUID != second.OrganizationGUID) return false;
			return true;
		}

    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new InstanceTableQuery on each call.
        /// </summary>
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
