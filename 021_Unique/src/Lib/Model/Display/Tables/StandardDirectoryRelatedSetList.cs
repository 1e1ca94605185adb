/*
 * Maps rows of the StandardDirectoryRelatedSetList table: a set device identifier, button number,
 * set type and switch name, with an optional standard directory GUID. Every setter assigns the
 * backing field and then passes the column name to MarkColumnModified, inherited from
 * CairsDBRecord. There is no declared key or constructor, so GUID reads Guid.Empty until it is
 * set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardDirectoryRelatedSetList")]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardDirectoryRelatedSetList : CairsDBRecord<StandardDirectoryRelatedSetList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Set_Device_Identifier;
        [Column("Set_Device_Identifier")]
        public string Set_Device_Identifier
        {
            get { return _Set_Device_Identifier; }
            set { _Set_Device_Identifier = value; MarkColumnModified("Set_Device_Identifier"); }
        }

        /// <summary>
        /// This nullable short matches the type in StandardDirectoryCiscoSetList, so values can
        /// move between the two records without conversion.
        /// </summary>
        private short? _Button_Number;
        [Column("Button_Number")]
        public short? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _Set_Type_Name;
        [Column("Set_Type_Name")]
        public string Set_Type_Name
        {
            get { return _Set_Type_Name; }
            set { _Set_Type_Name = value; MarkColumnModified("Set_Type_Name"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        /// <summary>
        /// Null and Guid.Empty are distinct values here, so a check for one does not catch the
        /// other.
        /// </summary>
        private System.Guid? _StandardDirectoryGUID;
        [Column("StandardDirectoryGUID")]
        public System.Guid? StandardDirectoryGUID
        {
            get { return _StandardDirectoryGUID; }
            set { _StandardDirectoryGUID = value; MarkColumnModified("StandardDirectoryGUID"); }
        }
    }
}
