/*
 * Maps a SwitchHuntGroup row holding a generated key, a Pilot_Member GUID, a SwitchGUID and five
 * string fields. The class has no logic beyond its properties. Each setter stores the value and
 * calls MarkColumnModified with the matching column name, and the constructor seeds GUID so a new
 * object already has a key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchHuntGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchHuntGroup : CairsDBRecord<SwitchHuntGroup>
    {
        /// <summary>
        /// The Guid is assigned through the property, so GUID is marked modified before any caller
        /// sets another field.
        /// </summary>
        public SwitchHuntGroup()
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
        /// Pilot_Member holds a non-nullable GUID, not a member's name.
        /// </summary>
        private System.Guid _Pilot_Member;
        [Column("Pilot_Member")]
        public System.Guid Pilot_Member
        {
            get { return _Pilot_Member; }
            set { _Pilot_Member = value; MarkColumnModified("Pilot_Member"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Hunt_Group_Name;
        [Column("Hunt_Group_Name")]
        public string Hunt_Group_Name
        {
            get { return _Hunt_Group_Name; }
            set { _Hunt_Group_Name = value; MarkColumnModified("Hunt_Group_Name"); }
        }

        /// <summary>
        /// Hunt_Group_Type and Ring_Type are plain strings, and nothing in this class limits them
        /// to a fixed set of values.
        /// </summary>
        private string _Hunt_Group_Type;
        [Column("Hunt_Group_Type")]
        public string Hunt_Group_Type
        {
            get { return _Hunt_Group_Type; }
            set { _Hunt_Group_Type = value; MarkColumnModified("Hunt_Group_Type"); }
        }

        /// <summary>
        /// Description and CXGroup also accept any string, including null, with no length check
        /// here.
        /// </summary>
        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _CXGroup;
        [Column("CXGroup")]
        public string CXGroup
        {
            get { return _CXGroup; }
            set { _CXGroup = value; MarkColumnModified("CXGroup"); }
        }

        private string _Ring_Type;
        [Column("Ring_Type")]
        public string Ring_Type
        {
            get { return _Ring_Type; }
            set { _Ring_Type = value; MarkColumnModified("Ring_Type"); }
        }
    }
}
