/*
 * Maps the StandardSetTemplate table, a named template bound to one set type, with a switch type,
 * a change-behavior code and a Disabled flag. Setters store the value and then pass the column
 * name to the inherited MarkColumnModified. The constructor assigns a fresh GUID key, since the
 * database does not generate one.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardSetTemplate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardSetTemplate : CairsDBRecord<StandardSetTemplate>
    {
        public StandardSetTemplate()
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

        private string _Set_Template_Name;
        [Column("Set_Template_Name")]
        public string Set_Template_Name
        {
            get { return _Set_Template_Name; }
            set { _Set_Template_Name = value; MarkColumnModified("Set_Template_Name"); }
        }

        /// <summary>
        /// Switch type and change behavior are byte codes ranging from 0 to 255 and reading 0 on a
        /// new object; this class does not define what each code means.
        /// </summary>
        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        /// <summary>
        /// The set type link is a non-nullable Guid, so it reads Guid.Empty until assigned.
        /// </summary>
        private System.Guid _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        private byte _Set_Change_Behavior;
        [Column("Set_Change_Behavior")]
        public byte Set_Change_Behavior
        {
            get { return _Set_Change_Behavior; }
            set { _Set_Change_Behavior = value; MarkColumnModified("Set_Change_Behavior"); }
        }

        /// <summary>
        /// Disabled is a plain bool, so a new template starts with Disabled set to false.
        /// </summary>
        private bool _Disabled;
        [Column("Disabled")]
        public bool Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }
    }
}
