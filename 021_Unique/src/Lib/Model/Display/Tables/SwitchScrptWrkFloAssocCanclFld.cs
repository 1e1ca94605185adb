/*
 * Maps the SwitchScriptWorkFlowAssociationCancelFld table under a shorter class name. It has the
 * same position, table and field columns as SwitchScriptWorkFlowAssocFld, but is keyed by
 * CancelScriptWorkFlowGUID instead, so each cancel link binds a given parameter position only
 * once.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The TableName attribute, not the class name, supplies the table name, so queries must use
    /// the long form. The key lists the GUID first, the reverse of the order in the sibling field
    /// table.
    /// </summary>
    [Serializable]
    [TableName("SwitchScriptWorkFlowAssociationCancelFld")]
    [PrimaryKey("CancelScriptWorkFlowGUID,Script_Parameter_SortPosition", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScrptWrkFloAssocCanclFld : CairsDBRecord<SwitchScrptWrkFloAssocCanclFld>
    {
        private System.Guid _CancelScriptWorkFlowGUID;
        [Column("CancelScriptWorkFlowGUID")]
        public System.Guid CancelScriptWorkFlowGUID
        {
            get { return _CancelScriptWorkFlowGUID; }
            set { _CancelScriptWorkFlowGUID = value; MarkColumnModified("CancelScriptWorkFlowGUID"); }
        }

        private int _Script_Parameter_SortPosition;
        [Column("Script_Parameter_SortPosition")]
        public int Script_Parameter_SortPosition
        {
            get { return _Script_Parameter_SortPosition; }
            set { _Script_Parameter_SortPosition = value; MarkColumnModified("Script_Parameter_SortPosition"); }
        }

        private string _CAIRS_Table_Name;
        [Column("CAIRS_Table_Name")]
        public string CAIRS_Table_Name
        {
            get { return _CAIRS_Table_Name; }
            set { _CAIRS_Table_Name = value; MarkColumnModified("CAIRS_Table_Name"); }
        }

        private string _CAIRS_Field_Name;
        [Column("CAIRS_Field_Name")]
        public string CAIRS_Field_Name
        {
            get { return _CAIRS_Field_Name; }
            set { _CAIRS_Field_Name = value; MarkColumnModified("CAIRS_Field_Name"); }
        }
    }
}
