/*
 * Maps the UserOrgAssociation table, which links a user to an organization. The table and column
 * names are written as string literals in the attributes, so renaming one means editing both
 * attributes of its pair and the table-level attributes. Copy, Compare.IsMatch and Query.GetHelper
 * handle single rows and typed queries.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using UserOrgAssociationSchemaName = Unique.DTO.Table.UserOrgAssociation.SchemaName;

namespace Unique.DTO.Table.UserOrgAssociation
{
    [Serializable]
    [DTOReflection.TableOrView("UserOrgAssociation")]
    [TableName("UserOrgAssociation")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// NPoco maps only these [Column]-marked properties, because the class has
        /// [ExplicitColumns].
        /// </summary>
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column("GUID")]
        [Column("GUID")]
        public System.Guid GUID { get; set; }

        [DTOReflection.Column("UserGUID")]
        [Column("UserGUID")]
        public System.Guid UserGUID { get; set; }

        [DTOReflection.Column("OrgGUID")]
        [Column("OrgGUID")]
        public System.Guid OrgGUID { get; set; }
    }

    public partial class DTOBasic
    {
        /// <summary>
        /// Shallow copy of three Guid values, so the copy is independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Compares GUID, UserGUID and OrgGUID and returns false at the first mismatch. A null
        /// argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.UserGUID != second.UserGUID)
                return false;
            if (first.OrgGUID != second.OrgGUID)
                return false;

            return true;
        }
    }

    public partial class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, UserOrgAssociationSchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, UserOrgAssociationSchemaName>();
        }
    }
}
