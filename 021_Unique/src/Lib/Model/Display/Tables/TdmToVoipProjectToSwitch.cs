/*
 * Maps a row of TdmToVoipProjectToSwitch holding a GUID, a project name, a from-switch and a
 * to-switch Guid, and two association set Guids named for new and existing. Each setter records
 * its column name through MarkColumnModified. No PrimaryKey attribute or constructor is declared,
 * so every Guid starts as Guid.Empty until assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TdmToVoipProjectToSwitch")]
    [ExplicitColumns]
    [DisplayModel]
    public class TdmToVoipProjectToSwitch : CairsDBRecord<TdmToVoipProjectToSwitch>
    {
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

        /// <summary>
        /// From_SwitchGuid and To_SwitchGuid are independent values; nothing here stops them from
        /// being equal or from both being Guid.Empty.
        /// </summary>
        private System.Guid _From_SwitchGuid;
        [Column("From_SwitchGuid")]
        public System.Guid From_SwitchGuid
        {
            get { return _From_SwitchGuid; }
            set { _From_SwitchGuid = value; MarkColumnModified("From_SwitchGuid"); }
        }

        private System.Guid _To_SwitchGuid;
        [Column("To_SwitchGuid")]
        public System.Guid To_SwitchGuid
        {
            get { return _To_SwitchGuid; }
            set { _To_SwitchGuid = value; MarkColumnModified("To_SwitchGuid"); }
        }

        private System.Guid _Association_Set_For_New;
        [Column("Association_Set_For_New")]
        public System.Guid Association_Set_For_New
        {
            get { return _Association_Set_For_New; }
            set { _Association_Set_For_New = value; MarkColumnModified("Association_Set_For_New"); }
        }

        private System.Guid _Association_Set_For_Existing;
        [Column("Association_Set_For_Existing")]
        public System.Guid Association_Set_For_Existing
        {
            get { return _Association_Set_For_Existing; }
            set { _Association_Set_For_Existing = value; MarkColumnModified("Association_Set_For_Existing"); }
        }
    }
}
