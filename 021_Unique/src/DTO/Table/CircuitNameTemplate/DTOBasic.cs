/*
 * Row type for CircuitNameTemplate, keyed on Circuit_Name rather than GUID. It stores a prefix, a
 * suffix, a starting and an ending number, and the last number used, all mapped through parallel
 * NPoco and Unique.Utilities.DTO.Reflection attributes.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CircuitNameTemplate
{
    ///<summary>
    ///Table DAO : <c>CircuitNameTemplate</c>
    ///</summary>
    [Serializable]
	[TableOrView(nameof(CircuitNameTemplate))]
	[TableName(nameof(CircuitNameTemplate))]
	[Unique.Lib.NPoco.PrimaryKey("Circuit_Name")]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// Not a key column here; the class-level NPoco key names only Circuit_Name.
		/// </summary>
		[Unique.Lib.NPoco.Column(nameof(GUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(GUID))]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column("Circuit_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Circuit_Name")]
		public string CircuitName { get; set; }

		[Unique.Lib.NPoco.Column("Circuit_Name_Prefix")]
		[Unique.Utilities.DTO.Reflection.Column("Circuit_Name_Prefix")]
		public string CircuitNamePrefix { get; set; }

		/// <summary>
		/// Non-nullable int; nothing in this class checks that it is at most
		/// CircuitNameEndingNumber.
		/// </summary>
		[Unique.Lib.NPoco.Column("Circuit_Name_Starting_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Circuit_Name_Starting_Number")]
		public int CircuitNameStartingNumber { get; set; }

		[Unique.Lib.NPoco.Column("Circuit_Name_Ending_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Circuit_Name_Ending_Number")]
		public int CircuitNameEndingNumber { get; set; }

		[Unique.Lib.NPoco.Column("Circuit_Name_Suffix")]
		[Unique.Utilities.DTO.Reflection.Column("Circuit_Name_Suffix")]
		public string CircuitNameSuffix { get; set; }

		/// <summary>
		/// Nullable, so a template can have no last number recorded; IsMatch compares it with
		/// lifted int? equality.
		/// </summary>
		[Unique.Lib.NPoco.Column("Circuit_Name_Last_Number_Used")]
		[Unique.Utilities.DTO.Reflection.Column("Circuit_Name_Last_Number_Used")]
		public int? CircuitNameLastNumberUsed { get; set; }

		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
