/*
 * Maps the SetNamesBySwitch table to two columns, a non-nullable GUID and a Set_Type_Name string,
 * each marked modified whenever it is assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetNamesBySwitch")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetNamesBySwitch : CairsDBRecord<SetNamesBySwitch>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Set_Type_Name is free text with no length or null check.
        /// </summary>
        private string _Set_Type_Name;
        [Column("Set_Type_Name")]
        public string Set_Type_Name
        {
            get { return _Set_Type_Name; }
            set { _Set_Type_Name = value; MarkColumnModified("Set_Type_Name"); }
        }
    }
}
