/*
 * Maps the AssignmentList table to rows of a GUID, an item number or name, an item type, a port
 * and a local circuit ID. It declares no primary key and no constructor, so GUID stays unset until
 * assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AssignmentList")]
    [ExplicitColumns]
    [DisplayModel]
    public class AssignmentList : CairsDBRecord<AssignmentList>
    {
        /// <summary>
        /// Non-nullable and not generated here, unlike Assignment, whose constructor creates its
        /// GUID.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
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

        /// <summary>
        /// Port and Local_Circuit_ID are free text. Null and empty strings are both possible and
        /// are not told apart here.
        /// </summary>
        private string _Port;
        [Column("Port")]
        public string Port
        {
            get { return _Port; }
            set { _Port = value; MarkColumnModified("Port"); }
        }

        private string _Local_Circuit_ID;
        [Column("Local_Circuit_ID")]
        public string Local_Circuit_ID
        {
            get { return _Local_Circuit_ID; }
            set { _Local_Circuit_ID = value; MarkColumnModified("Local_Circuit_ID"); }
        }
    }
}
