/*
 * Maps the SupervisingManagerSiteAssoc table, which links a supervising manager record to a site,
 * and makes it available to shared site-link code through IClsSiteAssociationSchema. SchemaName
 * returns column names at run time. SchemaDef repeats them as constants for DTOBasic's attributes,
 * so the two must change together. Copy, Compare.IsMatch and Query.GetHelper handle single rows
 * and typed queries.
 */
using System;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using SchemaName = Unique.DTO.Table.SupervisingManagerSiteAssoc.SchemaName;
using SchemaDef = Unique.DTO.Table.SupervisingManagerSiteAssoc.SchemaDef;

namespace Unique.DTO.Table.SupervisingManagerSiteAssoc
{
    public partial class SchemaName : IClsSiteAssociationSchema
    {
        #region IClsSiteAssociationSchema

        /// <summary>
        /// Through the interface, the record column is SupervisingManagerGUID and the site column
        /// is SiteGUID. Both are returned bare, because includeTableName defaults to false.
        /// </summary>
        String IClsSiteAssociationSchema.TableName => TableOrViewName();
        string IClsSiteAssociationSchema.RecordGuidFieldName => FnSupervisingManagerGUID();
        String IClsSiteAssociationSchema.SiteGuidFieldName => FnSiteGUID();

        #endregion

        public String TableOrViewName()
        {
            return "SupervisingManagerSiteAssoc";
        }

        public String FnGUID(Boolean includeTableName = false)
        {
            String fieldName = "GUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// FnSupervisingManagerGUID(true) gives
        /// "SupervisingManagerSiteAssoc.SupervisingManagerGUID", and the call without an argument
        /// gives just the column name.
        /// </summary>
        public String FnSupervisingManagerGUID(Boolean includeTableName = false)
        {
            String fieldName = "SupervisingManagerGUID";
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
        public const String TableOrViewName = "SupervisingManagerSiteAssoc";
        public const String FdGUID = "GUID";
        public const String FdSupervisingManagerGUID = "SupervisingManagerGUID";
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
        /// [ExplicitColumns] limits NPoco to properties carrying [Column], so each new column needs
        /// its attribute pair here and a matching constant in SchemaDef.
        /// </summary>
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdSupervisingManagerGUID)]
        [Column(SchemaDef.FdSupervisingManagerGUID)]
        public System.Guid SupervisingManagerGUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdSiteGUID)]
        [Column(SchemaDef.FdSiteGUID)]
        public System.Guid SiteGUID { get; set; }
    }

    public partial class DTOBasic
    {
        /// <summary>
        /// Shallow copy. The three Guid properties are values, so the copy does not share state
        /// with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Compares GUID, SupervisingManagerGUID and SiteGUID in turn and returns false at the
        /// first mismatch. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.SupervisingManagerGUID != second.SupervisingManagerGUID)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;

            return true;
        }
    }

    public partial class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery on every call, typed with this namespace's DTOBasic and
        /// SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
