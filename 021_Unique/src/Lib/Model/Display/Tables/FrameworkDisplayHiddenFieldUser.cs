/*
 * Maps a row of the FrameworkDisplayHiddenFieldUser table onto three properties. The declared key
 * is DisplayKey together with StandardFieldName. Each setter stores its value and then names its
 * column to the base record's MarkColumnModified. It does this without checking whether the value
 * changed.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FrameworkDisplayHiddenFieldUser")]
    [PrimaryKey("DisplayKey,StandardFieldName", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FrameworkDisplayHiddenFieldUser : CairsDBRecord<FrameworkDisplayHiddenFieldUser>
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

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            // UserGUID is not part of the declared key, so on its own it does not identify a row
            // under this mapping.
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }
    }
}
