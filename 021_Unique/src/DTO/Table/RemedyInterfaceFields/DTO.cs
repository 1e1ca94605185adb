/*
 * Maps rows of the RemedyInterfaceFields table onto DTOBasic. Each row pairs a RemedyFieldName
 * with a CairsFieldName under an InterfaceGUID, alongside custom field, static value and lookup
 * list strings. Compare.IsMatch compares two objects on all seven fields, and Query.GetHelper
 * returns a helper typed with this table's SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using SchemaName = Unique.DTO.Table.RemedyInterfaceFields.SchemaName;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.RemedyInterfaceFields
{
    #region DTO

    [global::System.Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("RemedyInterfaceFields")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(SchemaDef.FdInterfaceGUID)]
        [NPoco.Column(SchemaDef.FdInterfaceGUID)]
        public Guid InterfaceGUID { get; set; }

        [Column(SchemaDef.FdRemedyFieldName)]
        [NPoco.Column(SchemaDef.FdRemedyFieldName)]
        public String RemedyFieldName { get; set; }

        [Column(SchemaDef.FdCairsFieldName)]
        [NPoco.Column(SchemaDef.FdCairsFieldName)]
        public String CairsFieldName { get; set; }

        [Column(SchemaDef.FdWorkFlowCustomField)]
        [NPoco.Column(SchemaDef.FdWorkFlowCustomField)]
        public String WorkFlowCustomField { get; set; }

        [Column(SchemaDef.FdStaticValue)]
        [NPoco.Column(SchemaDef.FdStaticValue)]
        public String StaticValue { get; set; }

        [Column(SchemaDef.FdLookupList)]
        [NPoco.Column(SchemaDef.FdLookupList)]
        public String LookupList { get; set; }

        public DTOBasic Copy()
        {
            // A shallow clone; all properties are Guids or immutable strings, so changing the copy
            // leaves the source unchanged.
            return (DTOBasic)MemberwiseClone();
        }
    }

    #endregion

    
    #region DataCompare

    public class Compare
    {
        /// <summary>
        /// Five of the seven fields are strings compared ordinally, so "Status" and "status" differ
        /// and a null never equals an empty string. Returns false at the first differing field.
        /// Both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.InterfaceGUID != second.InterfaceGUID) return false;
            if (first.RemedyFieldName != second.RemedyFieldName) return false;
            if (first.CairsFieldName != second.CairsFieldName) return false;
            if (first.WorkFlowCustomField != second.WorkFlowCustomField) return false;
            if (first.StaticValue != second.StaticValue) return false;
            if (first.LookupList != second.LookupList) return false;
            return true;
        }

    }
    #endregion

    #region DAO

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Returns a new helper per call, with nothing shared between calls.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion

}
