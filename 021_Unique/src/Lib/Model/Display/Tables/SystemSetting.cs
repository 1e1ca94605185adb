/*
 * Maps one row of the SystemSettings table (the table name is plural, the class name is not). Each
 * row holds a named setting: its value as a string, a category, a description, a Data_Type code
 * and integer minimum and maximum bounds. The constructor assigns a fresh GUID key through the
 * setter.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemSettings")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemSetting : CairsDBRecord<SystemSetting>
    {
        public SystemSetting()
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

        private string _Setting_Name;
        [Column("Setting_Name")]
        public string Setting_Name
        {
            get { return _Setting_Name; }
            set { _Setting_Name = value; MarkColumnModified("Setting_Name"); }
        }

        /// <summary>
        /// The value is stored as text whatever Data_Type says. This class does no conversion.
        /// </summary>
        private string _Setting_Value;
        [Column("Setting_Value")]
        public string Setting_Value
        {
            get { return _Setting_Value; }
            set { _Setting_Value = value; MarkColumnModified("Setting_Value"); }
        }

        private string _Category;
        [Column("Category")]
        public string Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        private string _System_Setting_Description;
        [Column("System_Setting_Description")]
        public string System_Setting_Description
        {
            get { return _System_Setting_Description; }
            set { _System_Setting_Description = value; MarkColumnModified("System_Setting_Description"); }
        }

        /// <summary>
        /// This is an int code whose meanings are not defined in this class.
        /// </summary>
        private int _Data_Type;
        [Column("Data_Type")]
        public int Data_Type
        {
            get { return _Data_Type; }
            set { _Data_Type = value; MarkColumnModified("Data_Type"); }
        }

        /// <summary>
        /// Min_Number_Value and Max_Number_Value are non-nullable ints, so an unset bound is 0.
        /// Nothing here checks that the value lies between them or that the minimum is not above
        /// the maximum.
        /// </summary>
        private int _Min_Number_Value;
        [Column("Min_Number_Value")]
        public int Min_Number_Value
        {
            get { return _Min_Number_Value; }
            set { _Min_Number_Value = value; MarkColumnModified("Min_Number_Value"); }
        }

        private int _Max_Number_Value;
        [Column("Max_Number_Value")]
        public int Max_Number_Value
        {
            get { return _Max_Number_Value; }
            set { _Max_Number_Value = value; MarkColumnModified("Max_Number_Value"); }
        }
    }
}
