/*
 * Maps one row of the SwitchMemory table to an object. Each property setter stores its value and
 * then passes that column's name to MarkColumnModified, so every assignment is reported column by
 * column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key spans Category, Data and SwitchGUID and is declared with AutoIncrement off, so all
    /// three values come from the object. There is no constructor, so SwitchGUID starts as
    /// Guid.Empty until it is assigned.
    /// </summary>
    [Serializable]
    [TableName("SwitchMemory")]
    [PrimaryKey("Category,Data,SwitchGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchMemory : CairsDBRecord<SwitchMemory>
    {
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Data;
        [Column("Data")]
        public string Data
        {
            get { return _Data; }
            set { _Data = value; MarkColumnModified("Data"); }
        }

        private string _Category;
        [Column("Category")]
        public string Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        private System.Guid? _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid? OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// DateToForget is non-nullable, so an unset value stays DateTime.MinValue rather than
        /// null.
        /// </summary>
        private System.DateTime _DateToForget;
        [Column("DateToForget")]
        public System.DateTime DateToForget
        {
            get { return _DateToForget; }
            set { _DateToForget = value; MarkColumnModified("DateToForget"); }
        }
    }
}
