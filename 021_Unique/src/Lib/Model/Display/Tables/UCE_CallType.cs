/*
 * Maps one row of the UCE_CallTypes table to a UCE_CallType object. It holds a GUID key created in
 * the constructor, the call type text, an optional type of service GUID and an optional
 * Do_Not_Bill flag.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_CallTypes")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_CallType : CairsDBRecord<UCE_CallType>
    {
        public UCE_CallType()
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

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        /// <summary>
        /// Null means no type of service is linked.
        /// </summary>
        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        /// <summary>
        /// A nullable bool has three states, true, false and null, and this class does not treat
        /// null as false.
        /// </summary>
        private bool? _Do_Not_Bill;
        [Column("Do_Not_Bill")]
        public bool? Do_Not_Bill
        {
            get { return _Do_Not_Bill; }
            set { _Do_Not_Bill = value; MarkColumnModified("Do_Not_Bill"); }
        }
    }
}
