/*
 * Maps a UserSettings row that holds one named setting for one user: a value string with its
 * category, description, integer data type, and integer minimum and maximum. The key is the pair
 * Setting_Name and UserGUID, so a user has at most one row per setting name. The GUID column is
 * not part of that key and, with no constructor, stays Guid.Empty until assigned. Every setter
 * stores the value and calls MarkColumnModified with its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserSettings")]
    [PrimaryKey("Setting_Name,UserGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserSetting : CairsDBRecord<UserSetting>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private string _Setting_Name;
        [Column("Setting_Name")]
        public string Setting_Name
        {
            get { return _Setting_Name; }
            set { _Setting_Name = value; MarkColumnModified("Setting_Name"); }
        }

        /// <summary>
        /// The value is kept as text whatever Data_Type holds. Nothing in this class converts it or
        /// compares it with Min_Number_Value and Max_Number_Value.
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

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private int _Data_Type;
        [Column("Data_Type")]
        public int Data_Type
        {
            get { return _Data_Type; }
            set { _Data_Type = value; MarkColumnModified("Data_Type"); }
        }

        /// <summary>
        /// Both bounds default to 0 when unset, so an unset pair reads as the range 0 to 0.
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
