/*
 * Maps a FrameworkDisplayHiddenFieldProfile row that consists only of a DisplayKey,
 * StandardFieldName and ProfileGUID triple.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key is composite: all three column names are given in one comma-separated string, so a
    /// row is identified only by the three values together. With AutoIncrement = false and no
    /// constructor, the caller must set every part, and ProfileGUID otherwise stays Guid.Empty.
    /// </summary>
    [Serializable]
    [TableName("FrameworkDisplayHiddenFieldProfile")]
    [PrimaryKey("DisplayKey,StandardFieldName,ProfileGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FrameworkDisplayHiddenFieldProfile : CairsDBRecord<FrameworkDisplayHiddenFieldProfile>
    {
        private string _DisplayKey;
        [Column("DisplayKey")]
        public string DisplayKey
        {
            get { return _DisplayKey; }
            set { _DisplayKey = value; MarkColumnModified("DisplayKey"); }
        }

        private string _StandardFieldName;
        [Column("StandardFieldName")]
        public string StandardFieldName
        {
            get { return _StandardFieldName; }
            set { _StandardFieldName = value; MarkColumnModified("StandardFieldName"); }
        }

        private System.Guid _ProfileGUID;
        [Column("ProfileGUID")]
        public System.Guid ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }
    }
}
