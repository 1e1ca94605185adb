/*
 * Maps a link row between a DeleteRef GUID and a system data change GUID, keyed by both columns
 * together.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key has two columns and there is no constructor, so both GUIDs start as Guid.Empty and
    /// must be set before the row identifies anything. The key makes the pair unique, not either
    /// GUID alone.
    /// </summary>
    [Serializable]
    [TableName("DeleteRefDataChangeAssoc")]
    [PrimaryKey("DeleteRefGUID,SystemDataChangeGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DeleteRefDataChangeAssoc : CairsDBRecord<DeleteRefDataChangeAssoc>
    {
        private System.Guid _DeleteRefGUID;
        [Column("DeleteRefGUID")]
        public System.Guid DeleteRefGUID
        {
            get { return _DeleteRefGUID; }
            set { _DeleteRefGUID = value; MarkColumnModified("DeleteRefGUID"); }
        }

        private System.Guid _SystemDataChangeGUID;
        [Column("SystemDataChangeGUID")]
        public System.Guid SystemDataChangeGUID
        {
            get { return _SystemDataChangeGUID; }
            set { _SystemDataChangeGUID = value; MarkColumnModified("SystemDataChangeGUID"); }
        }
    }
}
