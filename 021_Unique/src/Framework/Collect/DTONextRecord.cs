/*
 * Maps a CollectRawRecord row to its block GUID, record sequence number and nullable GUID, which
 * MatchStreamSource reads to choose the block and sequence it streams from.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.Framework.Collect
{
    [Serializable]
    [TableOrView("CollectRawRecord")]
    public class DTONextRecord : IDTOBase
    {
        [Column("CollectBlockGUID")]
        public Guid CollectBlockGUID { get; set; }

        [Column("Record_Sequence_Number")]
        public long RecordSequenceNumber { get; set; }
        [Column("GUID", "CROSSCRITERIA")]
        public Guid? GUID { get; set; }
    }
}
