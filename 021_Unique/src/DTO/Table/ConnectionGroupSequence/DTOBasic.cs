/*
 * Maps one ConnectionGroupSequence row, keyed by GUID, with a ConnectionGroupTerminalRunGUID
 * column, an int Sequence_in_Run column, and optional site, building, terminal and coordinate
 * columns.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ConnectionGroupSequence
{
    /// <summary>
    /// Only GUID, ConnectionGroupTerminalRunGUID and SequenceinRun are non-nullable. The three
    /// Guid? and three double? properties can hold null, so code that reads Latitude, Longitude or
    /// Elevation must check HasValue or otherwise handle null.
    /// </summary>
    [Serializable]
    [TableOrView("ConnectionGroupSequence")]
    [TableName("ConnectionGroupSequence")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, CoreBase.DTO.GUIDField
    {
		/// <summary></summary>
		[Utilities.DTO.Reflection.PrimaryKey()]
		[Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("ConnectionGroupTerminalRunGUID")]
		[Unique.Lib.NPoco.Column("ConnectionGroupTerminalRunGUID")]
		public Guid ConnectionGroupTerminalRunGUID { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Sequence_in_Run")]
		[Unique.Lib.NPoco.Column("Sequence_in_Run")]
		public int SequenceinRun { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid? SiteGUID { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("BuildingGUID")]
		[Unique.Lib.NPoco.Column("BuildingGUID")]
		public Guid? BuildingGUID { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("TerminalGUID")]
		[Unique.Lib.NPoco.Column("TerminalGUID")]
		public Guid? TerminalGUID { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Latitude")]
		[Unique.Lib.NPoco.Column("Latitude")]
		public double? Latitude { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Longitude")]
		[Unique.Lib.NPoco.Column("Longitude")]
		public double? Longitude { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Elevation")]
		[Unique.Lib.NPoco.Column("Elevation")]
		public double? Elevation { get; set; }
		
        /// <summary>
        /// A shallow copy. The nullable value types and Guids are copied by value, so the clone is
        /// fully separate from the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }
}
