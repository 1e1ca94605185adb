/*
 * Maps the NumberPlanSiteAssociation link table, whose rows pair a NumberPlanGUID with a SiteGUID
 * under their own GUID key. SchemaName gives the names as strings and also fills
 * IClsSiteAssociationSchema by passing on its own method results. SchemaDef repeats the names as
 * constants. DTOBasic is the row with both attribute sets, Compare checks equality over its three
 * Guids, and Query returns a helper typed with DTOBasic and SchemaName.
 */
using Unique.CAIRS.Common.Schema.Interfaces;
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using System.Web;
using System.Collections.Generic;
using HtmlAgilityPack;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI;

namespace Unique.DTO.Table.NumberPlanSiteAssociation
{
    public class SchemaName : IClsSiteAssociationSchema
    {
        
        
        #region IClsSiteAssociationSchema Members

        
        /// <summary>
        /// Explicit interface members can be reached only through an IClsSiteAssociationSchema
        /// reference. They call the public methods, so the values they return follow any change
        /// there.
        /// </summary>
        string IClsSiteAssociationSchema.TableName
        {
            get { return TableOrViewName(); }
        }

        
        /// <summary>
        /// Maps the record side of the association to NumberPlanGUID. The bare name comes back
        /// because the parameter is left at its default of false.
        /// </summary>
        string IClsSiteAssociationSchema.RecordGuidFieldName
        {
            get { return FnNumberPlanGUID(); }
        }

        
        /// <summary>
        /// The bare name "SiteGUID", not table-qualified.
        /// </summary>
        string IClsSiteAssociationSchema.SiteGuidFieldName
        {
            get { return FnSiteGUID(); }
        }
        
        #endregion

        #region FieldNames & Database Schema.

        public string TableOrViewName()
        {
            return "NumberPlanSiteAssociation";
        }

        /// <summary>
        /// With true, for example FnSiteGUID(true) gives "NumberPlanSiteAssociation.SiteGUID". The
        /// prefix is a repeated literal, not a call to TableOrViewName.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName) { fieldName = "NumberPlanSiteAssociation." + fieldName;}
            return fieldName;
        }

        public string FnNumberPlanGUID(bool includeTableName = false)
        {
            string fieldName = "NumberPlanGUID";
            if (includeTableName) { fieldName = "NumberPlanSiteAssociation." + fieldName;}
            return fieldName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string fieldName = "SiteGUID";
            if (includeTableName) { fieldName = "NumberPlanSiteAssociation." + fieldName;}
            return fieldName;
        }

        
        #endregion FieldNames & Database Schema.

    }

    #region Schema of the Table

    public class SchemaDef
    {
        public const string TableOrViewName = "NumberPlanSiteAssociation";

        public const string FdGUID = "GUID";

        public const string FdNumberPlanGUID = "NumberPlanGUID";

        public const string FdSiteGUID = "SiteGUID";
    }
    #endregion

    #region DTO & Comparer
    /// <summary>
    /// All three columns are Guid, and a new instance holds Guid.Empty in each until it is set.
    /// </summary>
    [Serializable]
    [TableOrView("NumberPlanSiteAssociation")]
    [NPoco.TableName("NumberPlanSiteAssociation")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {


        [PrimaryKey, Column("GUID")]
        [NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Column("NumberPlanGUID")]
        [NPoco.Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID { get; set; }

        [Column("SiteGUID")]
        [NPoco.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }

        /// <summary>
        /// Shallow copy. All three properties are value-type Guids, so the copy is fully
        /// independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) base.MemberwiseClone();
        }  
    }

    public class Compare
    {
        /// <summary>
        /// Compares the three Guids by value and stops at the first mismatch. A null argument
        /// throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID!=second.GUID){return false;};
            if (first.NumberPlanGUID!=second.NumberPlanGUID){return false;};
            if (first.SiteGUID!=second.SiteGUID){return false;};
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    
    #endregion
}
