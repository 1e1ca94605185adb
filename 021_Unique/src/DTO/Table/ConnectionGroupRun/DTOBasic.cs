/*
 * Maps one ConnectionGroupRun row to an object: a GUID key, a ConnectionGroupGUID column, an int
 * run number, a string identifier, and a start and end path number.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ConnectionGroupRun
{
    /// <summary>
    /// Four columns are underscored where their properties are not, for example Start_Path_Number
    /// for StartPathNumber. The three number properties are plain int and cannot hold null.
    /// </summary>
    [Serializable]
    [TableOrView("ConnectionGroupRun")]
    [TableName("ConnectionGroupRun")]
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
		[Utilities.DTO.Reflection.Column("ConnectionGroupGUID")]
		[Unique.Lib.NPoco.Column("ConnectionGroupGUID")]
		public Guid ConnectionGroupGUID { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Group_Run_Number")]
		[Unique.Lib.NPoco.Column("Connection_Group_Run_Number")]
		public int ConnectionGroupRunNumber { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Group_Run_Identifier")]
		[Unique.Lib.NPoco.Column("Connection_Group_Run_Identifier")]
		public string ConnectionGroupRunIdentifier { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Start_Path_Number")]
		[Unique.Lib.NPoco.Column("Start_Path_Number")]
		public int StartPathNumber { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("End_Path_Number")]
		[Unique.Lib.NPoco.Column("End_Path_Number")]
		public int EndPathNumber { get; set; }
		
        /// <summary>
        /// A shallow copy through MemberwiseClone. With only Guid, int and string properties,
        /// changes to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }
}
