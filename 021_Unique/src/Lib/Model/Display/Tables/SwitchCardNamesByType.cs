/*
 * Maps rows of the table named "Switch Cards", with a space in the name, listing card names by
 * card type and switch type. There is no constructor, so unlike the other records nothing
 * generates GUID on creation. The primary key is the three columns Card_Name, Card_Type and
 * Switch_Type together.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Switch Cards")]
    [PrimaryKey("Card_Name,Card_Type,Switch_Type", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchCardNamesByType : CairsDBRecord<SwitchCardNamesByType>
    {
        /// <summary>
        /// GUID is mapped but is not part of the key. Two rows may share a card name and card type
        /// if their Switch_Type differs: for example, card "A" with card type 1 under switch type 2
        /// is a different row from card "A" with card type 1 under switch type 3.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        private byte _Card_Type;
        [Column("Card_Type")]
        public byte Card_Type
        {
            get { return _Card_Type; }
            set { _Card_Type = value; MarkColumnModified("Card_Type"); }
        }

        private string _Card_Name;
        [Column("Card_Name")]
        public string Card_Name
        {
            get { return _Card_Name; }
            set { _Card_Name = value; MarkColumnModified("Card_Name"); }
        }
    }
}
