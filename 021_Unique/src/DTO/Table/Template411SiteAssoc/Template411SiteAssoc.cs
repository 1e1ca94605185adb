/*
 * Maps the Template411_SiteAssoc table, which links an Interface411 record to a site, and makes it
 * available to shared site-link code through IClsSiteAssociationSchema. SchemaName returns column
 * names at run time. SchemaDef repeats them as constants, which DTOBasic's attributes reach
 * through the Template411SiteAssocSchemaDef alias. The two must be kept equal. Copy,
 * Compare.IsMatch and Query.GetHelper handle single rows and typed queries.
 */
using System;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using Template411SiteAssocSchemaName = Unique.DTO.Table.Template411SiteAssoc.SchemaName;
using Template411SiteAssocSchemaDef = Unique.DTO.Table.Template411SiteAssoc.SchemaDef;

namespace Unique.DTO.Table.Template411SiteAssoc
{
    public partial class SchemaName : IClsSiteAssociationSchema
    {
        #region IClsSiteAssociationSchema

        /// <summary>
        /// Through the interface, the record column is Interface411GUID and the site column is
        /// SiteGUID. Both are returned unqualified.
        /// </summary>
        String IClsSiteAssociationSchema.TableName => TableOrViewName();
        string IClsSiteAssociationSchema.RecordGuidFieldName => FnInterface411GUID();
        String IClsSiteAssociationSchema.SiteGuidFieldName => FnSiteGUID();

        #endregion

        public String TableOrViewName()
        {
            // The table name contains an underscore that the namespace lacks. FnSiteGUID(true)
            // therefore gives "Template411_SiteAssoc.SiteGUID".
            return "Template411_SiteAssoc";
        }

        public String FnGUID(Boolean includeTableName = false)
        {
            String fieldName = "GUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// FnInterface411GUID(true) gives "Template411_SiteAssoc.Interface411GUID". The method
        /// without an argument returns the bare column name used by the interface.
        /// </summary>
        public String FnInterface411GUID(Boolean includeTableName = false)
        {
            String fieldName = "Interface411GUID";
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
    }

    public class SchemaDef
    {
        public const String TableOrViewName = "Template411_SiteAssoc";
        public const String FdGUID = "GUID";
        public const String FdInterface411GUID = "Interface411GUID";
        public const String FdSiteGUID = "SiteGUID";
    }


    [System.Serializable]
    [DTOReflection.TableOrView(Template411SiteAssocSchemaDef.TableOrViewName)]
    [TableName(Template411SiteAssocSchemaDef.TableOrViewName)]
    [PrimaryKey(Template411SiteAssocSchemaDef.FdGUID)]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The attributes name columns through the Template411SiteAssocSchemaDef alias, which
        /// refers to this namespace's SchemaDef. With [ExplicitColumns], NPoco maps only these
        /// marked properties.
        /// </summary>
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(Template411SiteAssocSchemaDef.FdGUID)]
        [Column(Template411SiteAssocSchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DTOReflection.Column(Template411SiteAssocSchemaDef.FdInterface411GUID)]
        [Column(Template411SiteAssocSchemaDef.FdInterface411GUID)]
        public System.Guid Interface411GUID { get; set; }

        [DTOReflection.Column(Template411SiteAssocSchemaDef.FdSiteGUID)]
        [Column(Template411SiteAssocSchemaDef.FdSiteGUID)]
        public System.Guid SiteGUID { get; set; }
    }

    public partial class DTOBasic
    {
        /// <summary>
        /// Shallow copy. All three properties are Guid values, so nothing is shared with the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Compares GUID, Interface411GUID and SiteGUID in order and returns false at the first
        /// mismatch. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.Interface411GUID != second.Interface411GUID)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;

            return true;
        }
    }

    public partial class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// The unqualified SchemaName here resolves to this namespace's class, the same one the
        /// alias names. Each call returns a new helper.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
