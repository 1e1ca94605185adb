/*
 * Maps the TDMToVoipProjectMain table, keyed on GUID, to a project name and two Guid columns. The
 * constructor gives each new instance its own key through the GUID setter. Each setter records its
 * column via MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipProjectMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipProjectMain : CairsDBRecord<TDMToVoipProjectMain>
    {
        public TDMToVoipProjectMain()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Project_Name;
        [Column("Project_Name")]
        public string Project_Name
        {
            get { return _Project_Name; }
            set { _Project_Name = value; MarkColumnModified("Project_Name"); }
        }

        private System.Guid _Association_Set_for_New;
        /// <summary>
        /// Both association set columns are Guids here, whereas Association_Set in
        /// TDMToVoipAssociationMain is a string. Neither column can be null.
        /// </summary>
        [Column("Association_Set_for_New")]
        public System.Guid Association_Set_for_New
        {
            get { return _Association_Set_for_New; }
            set { _Association_Set_for_New = value; MarkColumnModified("Association_Set_for_New"); }
        }

        private System.Guid _Association_Set_for_Existing;
        [Column("Association_Set_for_Existing")]
        public System.Guid Association_Set_for_Existing
        {
            get { return _Association_Set_for_Existing; }
            set { _Association_Set_for_Existing = value; MarkColumnModified("Association_Set_for_Existing"); }
        }
    }
}
