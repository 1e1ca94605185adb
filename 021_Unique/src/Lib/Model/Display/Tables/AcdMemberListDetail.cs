/*
 * Maps rows of the AcdMemberListDetails source to one record per ACD group member, carrying the
 * group id, position, directory number, port, button number and primary flag. Each setter stores
 * its field and then calls MarkColumnModified with its column name. No key or constructor is
 * declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name is plural while the class name is singular, and the mapper queries the name
    /// in the attribute, not the class name.
    /// </summary>
    [Serializable]
    [TableName("AcdMemberListDetails")]
    [ExplicitColumns]
    [DisplayModel]
    public class AcdMemberListDetail : CairsDBRecord<AcdMemberListDetail>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _AcdGroupGUID;
        [Column("AcdGroupGUID")]
        public System.Guid AcdGroupGUID
        {
            get { return _AcdGroupGUID; }
            set { _AcdGroupGUID = value; MarkColumnModified("AcdGroupGUID"); }
        }

        /// <summary>
        /// Position is a nullable int, so a NULL position reads back as null rather than 0.
        /// </summary>
        private int? _Position;
        [Column("Position")]
        public int? Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        /// <summary>
        /// Button_Number is a byte, so it cannot hold values above 255.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private bool _Is_Primary;
        [Column("Is_Primary")]
        public bool Is_Primary
        {
            get { return _Is_Primary; }
            set { _Is_Primary = value; MarkColumnModified("Is_Primary"); }
        }
    }
}
