/*
 * Maps the AccountStatusConfiguration table to a record keyed on a GUID made on the client side.
 * It pairs status and type bytes with an optional workflow id, a work order description and an
 * override flag. The constructor sets a new GUID through its property, so that column is already
 * marked modified, and each setter marks its own column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AccountStatusConfiguration")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AccountStatusConfiguration : CairsDBRecord<AccountStatusConfiguration>
    {
        public AccountStatusConfiguration()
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

        /// <summary>
        /// Account_Status and Account_Type are raw bytes with no range check, so any value from 0
        /// to 255 is stored and a new instance holds 0 for both.
        /// </summary>
        private byte _Account_Status;
        [Column("Account_Status")]
        public byte Account_Status
        {
            get { return _Account_Status; }
            set { _Account_Status = value; MarkColumnModified("Account_Status"); }
        }

        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        private System.Guid? _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid? WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        private string _Work_Order_Description;
        [Column("Work_Order_Description")]
        public string Work_Order_Description
        {
            get { return _Work_Order_Description; }
            set { _Work_Order_Description = value; MarkColumnModified("Work_Order_Description"); }
        }

        /// <summary>
        /// A non-nullable bool, so it is false on a new instance until set.
        /// </summary>
        private bool _Override_Default_Actions;
        [Column("Override_Default_Actions")]
        public bool Override_Default_Actions
        {
            get { return _Override_Default_Actions; }
            set { _Override_Default_Actions = value; MarkColumnModified("Override_Default_Actions"); }
        }
    }
}
