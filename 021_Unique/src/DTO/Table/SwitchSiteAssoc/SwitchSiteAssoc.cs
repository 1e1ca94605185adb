/*
 * Maps the SwitchSiteAssociation table, which links a switch to a site, and makes it available to
 * shared site-link code through IClsSiteAssociationSchema. The table name differs from the
 * namespace name, which ends in "Assoc". SchemaName returns column names at run time. SchemaDef
 * repeats them as constants for DTOBasic's attributes, so both must be edited together. Copy,
 * Compare.IsMatch and Query.GetHelper handle single rows and typed queries.
 */
using System;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using SchemaName = Unique.DTO.Table.SwitchSiteAssoc.SchemaName;
using SchemaDef = Unique.DTO.Table.SwitchSiteAssoc.SchemaDef;

namespace Unique.DTO.Table.SwitchSiteAssoc
{
    public partial class SchemaName : IClsSiteAssociationSchema
    {
        #region IClsSiteAssociationSchema

        /// <summary>
        /// Through the interface, the record column is SwitchGUID and the site column is SiteGUID.
        /// Interface callers always get unqualified names.
        /// </summary>
        String IClsSiteAssociationSchema.TableName => TableOrViewName();
        string IClsSiteAssociationSchema.RecordGuidFieldName => FnSwitchGUID();
        String IClsSiteAssociationSchema.SiteGuidFieldName => FnSiteGUID();

        #endregion

        public String TableOrViewName()
        {
            // "SwitchSiteAssociation" is the database name, not the namespace's "SwitchSiteAssoc".
            // SchemaDef.TableOrViewName must hold the same text.
            return "SwitchSiteAssociation";
        }

        /// <summary>
        /// FnGUID(true) gives "SwitchSiteAssociation.GUID". The prefix keeps the column unambiguous
        /// where joined tables also have a GUID column.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            String fieldName = "GUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public String FnSiteGUID(Boolean includeTableName = false)
        {
            String fieldName = "SiteGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// FnSwitchGUID(true) gives "SwitchSiteAssociation.SwitchGUID"; the interface uses the bare name.
        /// </summary>
        public String FnSwitchGUID(Boolean includeTableName = false)
        {
            String fieldName = "SwitchGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
    }

    public class SchemaDef
    {
        public const String TableOrViewName = "SwitchSiteAssociation";
        public const String FdGUID = "GUID";
        public const String FdSiteGUID = "SiteGUID";
        public const String FdSwitchGUID = "SwitchGUID";
    }


    [System.Serializable]
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Because of [ExplicitColumns], only [Column]-marked properties reach NPoco. The order of
        /// properties here has no effect on the mapping, which is by name.
        /// </summary>
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdSiteGUID)]
        [Column(SchemaDef.FdSiteGUID)]
        public System.Guid SiteGUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdSwitchGUID)]
        [Column(SchemaDef.FdSwitchGUID)]
        public System.Guid SwitchGUID { get; set; }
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
        /// Checks GUID, then SiteGUID, then SwitchGUID, and returns false at the first difference.
        /// A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;

            return true;
        }
    }

    public partial class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new InstanceTableQuery per call, typed with this DTOBasic and SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
