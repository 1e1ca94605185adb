/*
 * Maps the UFSummaryProjectSiteAssoc table, which links a UFSummaryProject record to a site, and
 * makes it available to shared site-link code through IClsSiteAssociationSchema. SchemaName
 * returns column names at run time. SchemaDef repeats them as constants for DTOBasic's attributes,
 * so both must change together. Copy, Compare.IsMatch and Query.GetHelper handle single rows and
 * typed queries.
 */
using System;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using SchemaName = Unique.DTO.Table.UFSummaryProjectSiteAssoc.SchemaName;
using SchemaDef = Unique.DTO.Table.UFSummaryProjectSiteAssoc.SchemaDef;

namespace Unique.DTO.Table.UFSummaryProjectSiteAssoc
{
    public partial class SchemaName : IClsSiteAssociationSchema
    {
        #region IClsSiteAssociationSchema

        /// <summary>
        /// Through the interface, the record column is UFSummaryProjectGUID and the site column is
        /// SiteGUID. Both names come back without the table prefix.
        /// </summary>
        String IClsSiteAssociationSchema.TableName => TableOrViewName();
        string IClsSiteAssociationSchema.RecordGuidFieldName => FnUFSummaryProjectGUID();
        String IClsSiteAssociationSchema.SiteGuidFieldName => FnSiteGUID();

        #endregion

        public String TableOrViewName()
        {
            return "UFSummaryProjectSiteAssoc";
        }

        public String FnGUID(Boolean includeTableName = false)
        {
            String fieldName = "GUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// FnUFSummaryProjectGUID(true) gives "UFSummaryProjectSiteAssoc.UFSummaryProjectGUID". The
        /// table name and the namespace name are the same here.
        /// </summary>
        public String FnUFSummaryProjectGUID(Boolean includeTableName = false)
        {
            String fieldName = "UFSummaryProjectGUID";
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
        public const String TableOrViewName = "UFSummaryProjectSiteAssoc";
        public const String FdGUID = "GUID";
        public const String FdUFSummaryProjectGUID = "UFSummaryProjectGUID";
        public const String FdSiteGUID = "SiteGUID";
    }


    [System.Serializable]
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// [ExplicitColumns] makes NPoco ignore any property without [Column]. Each property here
        /// carries one attribute for NPoco and one for DTOReflection.
        /// </summary>
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdUFSummaryProjectGUID)]
        [Column(SchemaDef.FdUFSummaryProjectGUID)]
        public System.Guid UFSummaryProjectGUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdSiteGUID)]
        [Column(SchemaDef.FdSiteGUID)]
        public System.Guid SiteGUID { get; set; }
    }

    public partial class DTOBasic
    {
        /// <summary>
        /// Shallow copy. The three Guid properties are values, so the copy is independent of the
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
        /// Checks GUID, UFSummaryProjectGUID and SiteGUID in turn and returns false at the first
        /// difference. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.UFSummaryProjectGUID != second.UFSummaryProjectGUID)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;

            return true;
        }
    }

    public partial class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery each call, typed with this namespace's DTOBasic and
        /// SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
