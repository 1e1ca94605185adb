/*
 * Maps one row of the SPMenuManagement table: a byte key and seven nullable flags, each switching
 * one portal menu item on or off. Every setter stores the value and then passes its own column
 * name to MarkColumnModified, even when the value is unchanged, so the string in each setter must
 * stay equal to the name in its Column attribute. Because of ExplicitColumns, only members that
 * carry a Column attribute are mapped.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key is declared with AutoIncrement = false and the class has no constructor, so the
    /// caller must assign ID before an insert.
    /// </summary>
    [Serializable]
    [TableName("SPMenuManagement")]
    [PrimaryKey("ID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SPMenuManagement : CairsDBRecord<SPMenuManagement>
    {
        /// <summary>
        /// A byte key limits the table to 256 distinct IDs, 0 through 255.
        /// </summary>
        private byte _ID;
        [Column("ID")]
        public byte ID
        {
            get { return _ID; }
            set { _ID = value; MarkColumnModified("ID"); }
        }

        /// <summary>
        /// Each flag is bool?, so a row can hold null besides true and false; readers must decide
        /// how null is shown, since it is not the same as false.
        /// </summary>
        private bool? _Show_Billing_Menu_Item;
        [Column("Show_Billing_Menu_Item")]
        public bool? Show_Billing_Menu_Item
        {
            get { return _Show_Billing_Menu_Item; }
            set { _Show_Billing_Menu_Item = value; MarkColumnModified("Show_Billing_Menu_Item"); }
        }

        private bool? _Show_Phonebook;
        [Column("Show_Phonebook")]
        public bool? Show_Phonebook
        {
            get { return _Show_Phonebook; }
            set { _Show_Phonebook = value; MarkColumnModified("Show_Phonebook"); }
        }

        private bool? _Show_Service_Requests_Menu_Item;
        [Column("Show_Service_Requests_Menu_Item")]
        public bool? Show_Service_Requests_Menu_Item
        {
            get { return _Show_Service_Requests_Menu_Item; }
            set { _Show_Service_Requests_Menu_Item = value; MarkColumnModified("Show_Service_Requests_Menu_Item"); }
        }

        private bool? _Show_Troubles_Menu_Item;
        [Column("Show_Troubles_Menu_Item")]
        public bool? Show_Troubles_Menu_Item
        {
            get { return _Show_Troubles_Menu_Item; }
            set { _Show_Troubles_Menu_Item = value; MarkColumnModified("Show_Troubles_Menu_Item"); }
        }

        private bool? _Show_Control_Numbers_Menu_Item;
        [Column("Show_Control_Numbers_Menu_Item")]
        public bool? Show_Control_Numbers_Menu_Item
        {
            get { return _Show_Control_Numbers_Menu_Item; }
            set { _Show_Control_Numbers_Menu_Item = value; MarkColumnModified("Show_Control_Numbers_Menu_Item"); }
        }

        private bool? _Show_Call_Record_Search_Menu_Item;
        [Column("Show_Call_Record_Search_Menu_Item")]
        public bool? Show_Call_Record_Search_Menu_Item
        {
            get { return _Show_Call_Record_Search_Menu_Item; }
            set { _Show_Call_Record_Search_Menu_Item = value; MarkColumnModified("Show_Call_Record_Search_Menu_Item"); }
        }

        private bool? _Show_Inventory_Menu_Item;
        [Column("Show_Inventory_Menu_Item")]
        public bool? Show_Inventory_Menu_Item
        {
            get { return _Show_Inventory_Menu_Item; }
            set { _Show_Inventory_Menu_Item = value; MarkColumnModified("Show_Inventory_Menu_Item"); }
        }
    }
}
