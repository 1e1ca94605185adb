/*
 * Maps a SetMainScriptHistoryAssoc row holding two non-nullable Guid columns, SetMainGUID and
 * RequestGUID. Each setter stores its field and reports the matching column name to
 * MarkColumnModified; nothing here checks that either Guid refers to an existing row.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetMainScriptHistoryAssoc")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetMainScriptHistoryAssoc : CairsDBRecord<SetMainScriptHistoryAssoc>
    {
        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        private System.Guid _RequestGUID;
        [Column("RequestGUID")]
        public System.Guid RequestGUID
        {
            get { return _RequestGUID; }
            set { _RequestGUID = value; MarkColumnModified("RequestGUID"); }
        }
    }
}
