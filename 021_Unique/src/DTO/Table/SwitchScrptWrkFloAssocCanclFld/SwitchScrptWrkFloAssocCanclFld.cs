/*
 * Maps rows of the SwitchScriptWorkFlowAssociationCancelFld table, the full name used in the
 * attributes, to an NPoco DTOBasic. Each row is keyed by CancelScriptWorkFlowGUID and a script
 * parameter sort position and carries a CAIRS table name and field name. It also defines a
 * field-by-field comparer and a query entry point.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchScrptWrkFloAssocCanclFld
{
    /// <summary>
    /// The key lists CancelScriptWorkFlowGUID first and then Script_Parameter_SortPosition.
    /// </summary>
    [Serializable()]
    [TableOrView("SwitchScriptWorkFlowAssociationCancelFld")]
    [NPoco.TableName("SwitchScriptWorkFlowAssociationCancelFld")]
    [NPoco.PrimaryKey("CancelScriptWorkFlowGUID,Script_Parameter_SortPosition")]
    [NPoco.ExplicitColumns]

    public class DTOBasic : IDTOBase
    {
        [PrimaryKey]
        [Column("CancelScriptWorkFlowGUID")]
        [NPoco.Column("CancelScriptWorkFlowGUID")]
        public System.Guid CancelScriptWorkFlowGUID { get; set; }
        [PrimaryKey]
        [Column("Script_Parameter_SortPosition")]
        [NPoco.Column("Script_Parameter_SortPosition")]
        public int ScriptParameterSortPosition { get; set; }
        [Column("CAIRS_Table_Name")]
        [NPoco.Column("CAIRS_Table_Name")]
        public string CAIRSTableName { get; set; }
        [Column("CAIRS_Field_Name")]
        [NPoco.Column("CAIRS_Field_Name")]
        public string CAIRSFieldName { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Compare
    {

        /// <summary>
        /// Returns false at the first of the four columns that differs. Strings are compared
        /// exactly, and a null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.CancelScriptWorkFlowGUID != second.CancelScriptWorkFlowGUID) return false;

            else if (first.ScriptParameterSortPosition != second.ScriptParameterSortPosition) return false;

            else if (first.CAIRSTableName != second.CAIRSTableName) return false;

            else if (first.CAIRSFieldName != second.CAIRSFieldName) return false;

            else return true;
        }
    }

    /// <summary>
    /// Each call returns a new InstanceTableQuery typed by DTOBasic and SchemaName.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
