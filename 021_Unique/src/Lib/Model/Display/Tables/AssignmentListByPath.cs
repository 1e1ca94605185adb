/*
 * Maps the AssignmentListByPath table to rows that pair a path key with an assignment key, plus
 * the item's number or name, type and port. No primary key or constructor is declared, so both
 * keys hold default(Guid) until assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AssignmentListByPath")]
    [ExplicitColumns]
    [DisplayModel]
    public class AssignmentListByPath : CairsDBRecord<AssignmentListByPath>
    {
        /// <summary>
        /// The two GUIDs together tie one assignment to one path. Neither is nullable, so an unset
        /// key is not null but default(Guid).
        /// </summary>
        private System.Guid _PathGUID;
        [Column("PathGUID")]
        public System.Guid PathGUID
        {
            get { return _PathGUID; }
            set { _PathGUID = value; MarkColumnModified("PathGUID"); }
        }

        private System.Guid _AssignmentGUID;
        [Column("AssignmentGUID")]
        public System.Guid AssignmentGUID
        {
            get { return _AssignmentGUID; }
            set { _AssignmentGUID = value; MarkColumnModified("AssignmentGUID"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private string _Item_Type;
        [Column("Item_Type")]
        public string Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        private string _Port;
        [Column("Port")]
        public string Port
        {
            get { return _Port; }
            set { _Port = value; MarkColumnModified("Port"); }
        }
    }
}
